''' <summary>
''' Exercises the main form opened for a license by OpenMain on a fresh test database. The tests
''' cover the license header and mice counter, the counter colours and warnings by mice left, and
''' what choosing a subproject or procedure loads. They also cover auto-ID search in the alive and
''' dead lists, loading scores and procedures by clicking a row, and switching to another license.
''' </summary>
Public Class MainFormTests
    Inherits FormTest

    <Fact>
    Public Sub J2_LicenceOverview()
        NewDb()
        Dim main = OpenMain()
        Assert.Equal("L-1", main.TxtBChosenLicense.Text)
        Assert.EndsWith("user: Anna", main.Text)
        Assert.Equal({"SP-A", "SP-B"}, Names(main.cmbSubprojects.Items, "subproject"))
        Assert.Equal("20", main.TxtBMaxMiceNumber.Text)
        Assert.Equal("3", main.TextBMiceNumberAssigned.Text)
        Assert.Equal("", main.LblWarningMiceLeft.Text)
    End Sub

    <Fact>
    Public Sub J2_MiceLeftColourAndWarningFollowTheCount()
        ' Subprojects of max 10 filled with 4, 6, 8, 9 and 10 mice: 6, 4, 2, 1 and 0 left.
        NewDb(BaseRows & "
INSERT INTO subproject VALUES (11,'F4',10,1),(12,'F6',10,1),(13,'F8',10,1),(14,'F9',10,1),(15,'F10',10,1);
INSERT INTO proceduresInSubprojects VALUES (2,11),(2,12),(2,13),(2,14),(2,15);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i+1 FROM n WHERE i<10), f(sp,cnt) AS (VALUES (11,4),(12,6),(13,8),(14,9),(15,10))
INSERT INTO mouse (mouseAutoID, genotype_id, subproject_id) SELECT sp*100+i, 1, sp FROM f JOIN n ON i<=cnt;")
        Dim main = OpenMain()
        ' Six left keeps the default colour, four turns yellow, two and one turn orange with a
        ' warning, and zero turns red; one and zero both use the word mouse.
        Dim expected = {(SystemColors.Control, ""), (Color.Yellow, ""), (Color.Orange, "Warning! 2 mice left."), (Color.Orange, "Warning! 1 mouse left."), (Color.Red, "Warning! 0 mouse left.")}
        For i = 0 To 4
            ' The five added subprojects follow the two base ones in the combo, hence the offset
            ' of 2.
            main.cmbSubprojects.SelectedIndex = i + 2
            Assert.Equal(expected(i).Item1, main.TextBMiceNumberAssigned.BackColor)
            Assert.Equal(expected(i).Item2, main.LblWarningMiceLeft.Text)
        Next
    End Sub

    <Fact>
    Public Sub J3_ChoosingASubprojectLoadsItsProceduresGenotypesAndMice()
        NewDb()
        Dim main = OpenMain()
        ' Subproject mode is set first so that choosing a subproject also lists its mice in the
        ' grid.
        main.RadioButtonSearchMiceSubproject.Checked = True
        main.cmbSubprojects.SelectedIndex = 1
        Assert.Equal({"Injection"}, Names(main.ListBoxAvailableProcedures.Items, "procedure"))
        Assert.Equal({"Thy1-GFP"}, Names(main.cmbGenotype.Items, "genotype"))
        Assert.Equal("10", main.TxtBMaxMiceNumber.Text)
        Assert.Equal("1", main.TextBMiceNumberAssigned.Text)
        Assert.Equal({"104"}, Column(main.gridDBMouseList, "mouseAutoID"))
        main.cmbSubprojects.SelectedIndex = 0
        Assert.Equal({"101", "102"}, Column(main.gridDBMouseList, "mouseAutoID"))
    End Sub

    <Fact>
    Public Sub J4_ChoosingAProcedureShowsAnaesthesiaAnalgesiaAndAntagonist()
        NewDb()
        Dim main = OpenMain()
        main.ListBoxAvailableProcedures.SelectedIndex = 0
        Assert.Equal("MMF", main.txtbAvailableAnasthesia.Text)
        Assert.Equal("Carprofen", main.txtbAvailableAnalgesia.Text)
        Assert.Equal("AFN", main.txtbAntagonist.Text)
        main.ListBoxAvailableProcedures.SelectedIndex = 1
        Assert.Equal("Isoflurane", main.txtbAvailableAnasthesia.Text)
        Assert.Equal("Buprenorphine", main.txtbAvailableAnalgesia.Text)
        Assert.Equal("-none-", main.txtbAntagonist.Text)
    End Sub

    <Fact>
    Public Sub J5_MouseFinderByAutoIDActiveAndPassive()
        NewDb(BaseRows & "INSERT INTO mouseScore VALUES (1,102,'2026-03-01',30,1,0,0,'');
INSERT INTO procedure VALUES (1,102,1,'2026-03-02','first','AFN');")
        Dim main = OpenMain()
        ' Setting Text raises TextChanged, which rebuilds searchMouseCMD before the click. With
        ' the default settings 102 matches one auto ID, so the score and procedure grids fill as
        ' well.
        main.txtBSearchMouse.Text = "102"
        main.btnSearchMouse.PerformClick()
        Assert.Equal({"102"}, Column(main.gridDBMouseList, "mouseAutoID"))
        Assert.Equal({"1"}, Column(main.gridDBMouseScores, "id"))
        Assert.Equal({"Craniotomy"}, Column(main.gridDBProcedures, "procedure"))

        main.txtBSearchMouse.Text = "999"
        main.btnSearchMouse.PerformClick()
        Assert.Equal(0, main.gridDBMouseList.Rows.Count)

        ' Empty text in the dead list returns every mouse with a termination row, here only 103.
        main.txtBSearchMouse.Text = ""
        main.CheckBoxPassiveMouse.Checked = True
        main.btnSearchMouse.PerformClick()
        Assert.Equal({"103"}, Column(main.gridDBMouseList, "mouseAutoID"))
        Assert.Equal({"2026-06-01"}, Column(main.gridDBMouseList, "dateOfDeath"))
        Assert.Equal({"End of experiment"}, Column(main.gridDBMouseList, "termination"))
    End Sub

    <Fact>
    Public Sub J6_LeftClickOnAMouseLoadsItsScoresAndProcedures()
        NewDb(BaseRows & "INSERT INTO mouseScore VALUES (1,102,'2026-03-01',30,1,0,0,''),(2,101,'2026-03-01',25,0,0,0,'');
INSERT INTO procedure VALUES (1,102,1,'2026-03-02','first','AFN');")
        Dim main = OpenMain()
        main.btnSearchMouse.PerformClick()
        ClickRow(main.gridDBMouseList, 1, MouseButtons.Left)
        Assert.Equal({"1"}, Column(main.gridDBMouseScores, "id"))
        Assert.Equal({"1"}, Column(main.gridDBProcedures, "id"))
        ClickRow(main.gridDBMouseList, 2, MouseButtons.Left)
        Assert.Equal("104", main.gridDBMouseList.CurrentRow.Cells("mouseAutoID").Value.ToString())
        ' A mouse without scores or procedures gets a one-column Information table, which the
        ' weight check recognises by its column count.
        Assert.Equal({"There is no such mouse or selected mouse had no mouse scores yet."}, Column(main.gridDBMouseScores, "Information"))
        Assert.Equal({"There is no such mouse or selected mouse had no procedures yet."}, Column(main.gridDBProcedures, "Information"))
    End Sub

    <Fact>
    Public Sub J19_ChangeLicenceReturnsToChoosingLicenseAndOpensTheOther()
        NewDb()
        Dim first = OpenMain()
        ' Changing the license disposes this form and shows the choosing form again; OpenMain(1)
        ' then picks the second license.
        first.BtnChangeLicense.PerformClick()
        Assert.True(first.IsDisposed)
        Assert.True(mouselistv1.My.MyProject.Forms.ChoosingLicense.Visible)
        Dim second = OpenMain(1)
        Assert.NotSame(first, second)
        Assert.Equal("L-2", second.TxtBChosenLicense.Text)
        Assert.Equal({"SP-C"}, Names(second.cmbSubprojects.Items, "subproject"))
        Assert.Equal("5", second.TxtBMaxMiceNumber.Text)
    End Sub
End Class
