''' <summary>
''' Drives the license-choosing form against a fresh database from NewDb. One test picks the second
''' license and user and expects the main form to open for that license while the choosing form is
''' disposed. The other expects a cancelled file dialog, or a file with no license table, to fill no
''' list and keep the load-license button disabled.
''' </summary>
Public Class ChoosingLicenseTests
    Inherits FormTest

    <Fact>
    Public Sub J1_LoadDatabaseChooseUserAndLicenseOpensMainForm()
        NewDb()
        Dim cl = mouselistv1.My.MyProject.Forms.ChoosingLicense
        cl.Show()
        ' Answer performs the click and replies to the dialog it raises with the given value. The
        ' path label then shows the connection string built from that path.
        Answer(Sub() cl.BtnLoadDB.PerformClick(), Db)
        Assert.Equal("Data Source=" & Db, cl.LblDBPath.Text)
        Assert.Equal({"Anna", "Ben"}, Names(cl.cmbChooseUser.Items, "name"))
        Assert.Equal({"L-1", "L-2"}, Names(cl.cmbChooseLicense.Items, "licenseNumber"))
        ' Index 1 picks the second license and user, so the main form must show L-2 and only its
        ' subproject.
        cl.cmbChooseLicense.SelectedIndex = 1
        cl.cmbChooseUser.SelectedIndex = 1
        cl.BtnLoadLicense.PerformClick()

        Dim main = mouselistv1.My.MyProject.Forms.mouseListForm
        Assert.True(main.Visible)
        Assert.True(cl.IsDisposed)
        Assert.Equal("L-2", main.TxtBChosenLicense.Text)
        Assert.EndsWith("user: Ben", main.Text)
        Assert.Equal({"SP-C"}, Names(main.cmbSubprojects.Items, "subproject"))
    End Sub

    <Fact>
    Public Sub J1_CancelledFileDialogOrFileWithoutLicenseTableLeavesListsEmptyAndLoadLicenseDisabled()
        NewDb()
        Dim cl = mouselistv1.My.MyProject.Forms.ChoosingLicense
        cl.Show()
        Answer(Sub() cl.BtnLoadDB.PerformClick(), "Cancel")
        Assert.Equal(0, cl.cmbChooseUser.Items.Count)
        Assert.Equal(0, cl.cmbChooseLicense.Items.Count)
        Assert.False(cl.BtnLoadLicense.Enabled)

        ' An empty file: its one message is shown, no list is filled.
        IO.File.WriteAllText(Db, "")
        Dim seen = Answer(Sub() cl.BtnLoadDB.PerformClick(), Db)
        Assert.Equal(2, seen.Count)
        Assert.EndsWith("no such table: license", seen(1))
        Assert.Equal(0, cl.cmbChooseUser.Items.Count)
        Assert.False(cl.BtnLoadLicense.Enabled)
    End Sub
End Class
