''' <summary>
''' Drives the mouse list form through its real controls against a fresh temporary database,
''' checking that new, edited, terminated and deleted mice land in the mouse table and the grid.
''' Each test builds the database with NewDb before OpenMain, whose licence and user indices set the
''' working context. Clicks that raise dialogs run inside Answer, which replies to each dialog and
''' returns its caption and message. A grid row is picked with a right click before a context menu
''' item acts on it, and stored values are read back by position through MouseRow.
''' </summary>
Public Class MouseTests
    Inherits FormTest

    ''' <summary>
    ''' The column order here fixes the positions the tests compare: genotype_id is the fifth value,
    ''' dateOfDeath the eighth and termination_id the ninth, so Take(6) and Skip(7) cut the row at
    ''' those points.
    ''' </summary>
    Private Const MouseRow As String = "SELECT mouseNumber, experiment, dateOfBirth, genModified, genotype_id, subproject_id, user_id, dateOfDeath, termination_id FROM mouse WHERE mouseAutoID = "

    <Fact>
    Public Sub J7_NewMouseIsStoredAndListed()
        NewDb()
        Dim main = OpenMain(0, 1)
        main.txtbMouseAutoID.Text = "200"
        main.txtbMouseNumber.Text = "M9"
        main.TxtBExperiment.Text = "E9"
        main.DateOfBirth.Value = New Date(2026, 4, 1)
        main.cmbGenotype.SelectedIndex = main.cmbGenotype.FindStringExact("APP/PS1")
        Assert.True(main.CmbGMO.Enabled)
        main.CmbGMO.SelectedIndex = main.CmbGMO.FindStringExact("KI")
        ' The single "Yes" confirms the one dialog the store raises; Assert.Single then proves no
        ' further dialog appeared.
        Dim seen = Answer(Sub() main.btnNewMouse.PerformClick(), "Yes")
        Assert.Single(seen)
        ' genotype_id 2 is APP/PS1 in BaseRows, and the two trailing empty strings are the NULL
        ' death date and termination, since DBNull reads as empty text.
        Assert.Equal({"M9", "E9", "2026-04-01", "KI", "2", "1", "2", "", ""}, Row(MouseRow & "200"))
        Assert.Contains("200", Column(main.gridDBMouseList, "mouseAutoID"))
        ' A cleared auto ID field shows the form reset after storing.
        Assert.Equal("", main.txtbMouseAutoID.Text)
    End Sub

    <Fact>
    Public Sub J7_GenotypePresetsTheGMO()
        NewDb()
        Dim main = OpenMain()
        main.cmbSubprojects.SelectedIndex = 1
        main.cmbGenotype.SelectedIndex = 0
        ' With subproject index 1 and genotype index 0, the GMO box is expected to hold "TG" and
        ' be locked.
        Assert.Equal("TG", main.CmbGMO.Text)
        Assert.False(main.CmbGMO.Enabled)
        main.cmbSubprojects.SelectedIndex = 0
        ' Tau has 0 in the third genotype column of BaseRows, and the box is expected to be free
        ' again.
        main.cmbGenotype.SelectedIndex = main.cmbGenotype.FindStringExact("Tau")
        Assert.True(main.CmbGMO.Enabled)
    End Sub

    <Fact>
    Public Sub J7_RequiredChecksStoreNothing()
        ' Subproject 16 already holds mouse 300, and its third value is 1. Subproject 17 has a
        ' procedure but no genotypeForSubproject row, so it offers no genotype.
        NewDb(BaseRows & "INSERT INTO subproject VALUES (16,'Full',1,1); INSERT INTO proceduresInSubprojects VALUES (2,16);
INSERT INTO genotypeForSubproject VALUES (16,1); INSERT INTO mouse (mouseAutoID, genotype_id, subproject_id) VALUES (300,1,16);
INSERT INTO subproject VALUES (17,'NoGenotype',10,1); INSERT INTO proceduresInSubprojects VALUES (2,17);")
        Dim main = OpenMain()
        ' With no answers given, each dialog is closed with "OK" if it has that button, else with
        ' "No".
        Dim seen = Answer(Sub() main.btnNewMouse.PerformClick())
        Assert.Equal({"Failed: Mouse auto ID has not been filled."}, seen)

        main.txtbMouseAutoID.Text = "101"
        seen = Answer(Sub() Leave(main.txtbMouseAutoID))
        ' 101 is already in BaseRows, so leaving the field rejects it and empties it.
        Assert.Equal({"Choose another ID.: Mouse ID already exists!"}, seen)
        Assert.Equal("", main.txtbMouseAutoID.Text)

        main.cmbSubprojects.SelectedIndex = 2
        main.txtbMouseAutoID.Text = "201"
        seen = Answer(Sub() main.btnNewMouse.PerformClick())
        ' Index 2 is expected to select the "Full" subproject, whose one allowed mouse is already
        ' taken.
        Assert.Equal({"Warning: Max number of mice already assigned!"}, seen)

        main.cmbSubprojects.SelectedIndex = 3
        seen = Answer(Sub() main.btnNewMouse.PerformClick())
        Assert.Equal({": Please specify a genotype."}, seen)
        ' Four BaseRows mice plus mouse 300 make 5, so none of the three attempts stored a row.
        Assert.Equal("5", Scalar("SELECT count(*) FROM mouse"))
    End Sub

    <Fact>
    Public Sub J8_EditMouseStoresChangesAndKeepsItsOwnGMO()
        NewDb()
        Dim main = OpenMain()
        main.btnSearchMouse.PerformClick()
        ' Among active mice the grid lists 101, 102 and 104, so row 1 is mouse 102.
        ClickRow(main.gridDBMouseList, 1, MouseButtons.Right)
        main.EditToolStripMenuItem.PerformClick()
        Assert.Equal("102", main.txtbMouseAutoID.Text)
        Assert.Equal("M2", main.txtbMouseNumber.Text)
        Assert.Equal("APP/PS1", main.cmbGenotype.Text)
        Assert.Equal("KO", main.CmbGMO.Text)
        main.txtbMouseNumber.Text = "M2b"
        main.TxtBExperiment.Text = "E2b"
        main.cmbGenotype.SelectedIndex = main.cmbGenotype.FindStringExact("Tau")
        Answer(Sub() main.btnEditMouse.PerformClick(), "Yes")
        ' The genotype moves to Tau (id 4) while the stored GMO stays "KO", and the birth date is
        ' untouched.
        Assert.Equal({"M2b", "E2b", "2026-02-10", "KO", "4", "1"}, Row(MouseRow & "102").Take(6))
    End Sub

    <Fact>
    Public Sub J9_TerminateMouseMovesItToPassive()
        NewDb()
        Dim main = OpenMain()
        main.btnSearchMouse.PerformClick()
        ClickRow(main.gridDBMouseList, 1, MouseButtons.Right)
        main.TerminateMouseToolStripMenuItem.PerformClick()
        Assert.Equal("APP/PS1", main.cmbGenotype.Text)
        main.CmbTermination.SelectedIndex = 1
        main.DateOfDeath.Value = New Date(2026, 7, 1)
        Answer(Sub() main.BtnTerminateMouse.PerformClick(), "Yes")
        ' Skip(7) leaves dateOfDeath and termination_id; termination index 1 is expected to store
        ' id 2.
        Assert.Equal({"2026-07-01", "2"}, Row(MouseRow & "102").Skip(7))
        Assert.Equal({"101", "104"}, Column(main.gridDBMouseList, "mouseAutoID"))
        main.CheckBoxPassiveMouse.Checked = True
        main.btnSearchMouse.PerformClick()
        ' With the passive box checked, 102 joins 103, which was already terminated in BaseRows.
        Assert.Equal({"102", "103"}, Column(main.gridDBMouseList, "mouseAutoID"))
        Assert.Equal("Criteria reached", main.gridDBMouseList.Rows(0).Cells("termination").Value)
    End Sub

    <Fact>
    Public Sub J10_DeleteRemovesOnlyAMouseWithoutScoresOrProcedures()
        ' Mouse 102 gets a score and mouse 104 a procedure, so only 101 of the active mice has
        ' neither.
        NewDb(BaseRows & "INSERT INTO mouseScore VALUES (1,102,'2026-03-01',30,1,0,0,''); INSERT INTO procedure VALUES (1,104,1,'2026-03-02','','');")
        Dim main = OpenMain()
        main.btnSearchMouse.PerformClick()
        ClickRow(main.gridDBMouseList, 1, MouseButtons.Right)
        ' The confirmation "Yes" comes first, so the refusal is the second dialog seen.
        Dim seen = Answer(Sub() main.DeleteToolStripMenuItem.PerformClick(), "Yes", "OK")
        Assert.Contains("Can't delete the mouse Auto ID: 102, because it already has at least one matching score.", seen(1))
        ClickRow(main.gridDBMouseList, 2, MouseButtons.Right)
        seen = Answer(Sub() main.DeleteToolStripMenuItem.PerformClick(), "Yes", "OK")
        Assert.Contains("Can't delete the mouse Auto ID: 104, because it already has at least one matching procedure.", seen(1))
        ClickRow(main.gridDBMouseList, 0, MouseButtons.Right)
        Answer(Sub() main.DeleteToolStripMenuItem.PerformClick(), "Yes")
        ' 101 is gone, 103 remains as a passive mouse, and 102 and 104 survived their refusals.
        Assert.Equal("102,103,104", Scalar("SELECT group_concat(mouseAutoID) FROM mouse"))
        Assert.Equal({"102", "104"}, Column(main.gridDBMouseList, "mouseAutoID"))
    End Sub
End Class
