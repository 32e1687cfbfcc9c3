''' <summary>
''' Exercises the procedure part of the mouse list form: creating a procedure for a mouse picked in
''' the grid, loading procedures by auto ID or all at once, and editing or deleting one chosen by a
''' right click in the procedure grid. Tests seed their database with Procedures or BaseRows, open
''' the form with the default licence and user, and read stored rows back through ProcedureRow.
''' Dialogs raised by button clicks or by leaving a field are answered and collected by Answer.
''' </summary>
Public Class ProcedureTests
    Inherits FormTest

    ''' <summary>
    ''' Mouse 102 has procedures 1 and 2 and mouse 101 has procedure 3, so loading by 102 should
    ''' leave 3 out.
    ''' </summary>
    Private Const Procedures As String = BaseRows & "INSERT INTO procedure VALUES (1,102,1,'2026-03-02','first','AFN'),(2,102,2,'2026-03-05','second','-none-'),(3,101,1,'2026-03-03','other','AFN');"
    Private Const ProcedureRow As String = "SELECT mouseAutoID_id, procedureType_id, dateOfProcedure, notes, antagonist FROM procedure WHERE id = "

    ''' <summary>
    ''' An empty auto ID loads every procedure, as the J16 test checks.
    ''' </summary>
    Private Shared Sub LoadProcedures(main As mouselistv1.mouseListForm, autoID As String)
        main.txtbLoadProcedure.Text = autoID
        main.btnLoadProcedure.PerformClick()
    End Sub

    <Fact>
    Public Sub J15_NewProcedureIsStoredForTheMouseOfItsSubproject()
        NewDb()
        Dim main = OpenMain()
        main.btnSearchMouse.PerformClick()
        ' Row 2 of the active mouse grid is 104, whose subproject is SP-B.
        ClickRow(main.gridDBMouseList, 2, MouseButtons.Right)
        main.NewProcedureToolStripMenuItem.PerformClick()
        Assert.Equal("104", main.txtbMouseForProcedure.Text)
        Assert.Equal("SP-B", main.cmbSubprojects.Text)
        Assert.False(main.cmbSubprojects.Enabled)
        ' Clicking before a procedure is chosen fails, and the test confirms nothing was stored by
        ' expecting id 1 for the later row.
        Assert.Equal({"Failed: You have to choose a procedure first."}, Answer(Sub() main.btnNewProcedure.PerformClick()))
        ' The item is chosen by a click a few pixels inside its rectangle, so the list box's own
        ' mouse handling does the selection.
        Click(main.ListBoxAvailableProcedures, main.ListBoxAvailableProcedures.GetItemRectangle(0).Location, MouseButtons.Left)
        main.DateOfProcedure.Value = New Date(2026, 5, 1)
        main.txtbNotesP.Text = "ip"
        Answer(Sub() main.btnNewProcedure.PerformClick(), "Yes")
        ' SP-B offers only Injection (type 2) in proceduresInSubprojects, and with no earlier
        ' procedures the new row takes id 1.
        Assert.Equal({"104", "2", "2026-05-01", "ip", "-none-"}, Row(ProcedureRow & "1"))
        Assert.True(main.cmbSubprojects.Enabled)
        Assert.Equal("", main.txtbMouseForProcedure.Text)
    End Sub

    <Fact>
    Public Sub J15_AutoIDOfNoMouseShowsErr001()
        NewDb()
        Dim main = OpenMain()
        main.txtbMouseForProcedure.Text = "999"
        ' 999 matches no mouse, so no subproject can be assigned and the subproject box stays
        ' usable.
        Assert.Equal({"Failed to assign the procedure type to database: Err001; Couldn't assign a subproject to the chosen mouse."}, Answer(Sub() Leave(main.txtbMouseForProcedure)))
        Assert.True(main.cmbSubprojects.Enabled)
    End Sub

    <Fact>
    Public Sub J16_LoadProceduresByAutoIDOrAll()
        NewDb(Procedures)
        Dim main = OpenMain()
        LoadProcedures(main, "102")
        Assert.Equal({"1", "2"}, Column(main.gridDBProcedures, "id"))
        LoadProcedures(main, "")
        ' Sorting makes the check independent of the grid's row order.
        Assert.Equal({"1", "2", "3"}, Column(main.gridDBProcedures, "id").OrderBy(Function(s) s))
        LoadProcedures(main, "104")
        ' When nothing matches, the grid shows a single Information column holding this message in
        ' place of rows.
        Assert.Equal({"There is no such mouse or selected mouse had no procedures yet."}, Column(main.gridDBProcedures, "Information"))
    End Sub

    <Fact>
    Public Sub J17_EditProcedurePreselectsTheRowAndStoresThatProcedureOnly()
        NewDb(Procedures)
        Dim main = OpenMain()
        LoadProcedures(main, "102")
        ' Row 1 after loading 102 is procedure 2 (Injection, 2026-03-05, "second").
        ClickRow(main.gridDBProcedures, 1, MouseButtons.Right)
        main.EditProcedure.PerformClick()
        Assert.Equal("Injection", main.ListBoxAvailableProcedures.Text)
        Assert.Equal(New Date(2026, 3, 5), main.DateOfProcedure.Value.Date)
        Assert.Equal("second", main.txtbNotesP.Text)
        Assert.False(main.cmbSubprojects.Enabled)
        main.ListBoxAvailableProcedures.SelectedIndex = 0
        main.DateOfProcedure.Value = New Date(2026, 3, 6)
        main.txtbNotesP.Text = "changed"
        Answer(Sub() main.btnEditProcedure.PerformClick(), "Yes")
        ' The antagonist is expected to change from "-none-" to "AFN" along with the switch to
        ' type 1.
        Assert.Equal({"102", "1", "2026-03-06", "changed", "AFN"}, Row(ProcedureRow & "2"))
        ' Procedure 1 is unchanged, which proves the edit touched only the selected row.
        Assert.Equal({"102", "1", "2026-03-02", "first", "AFN"}, Row(ProcedureRow & "1"))
        Assert.True(main.cmbSubprojects.Enabled)
    End Sub

    <Fact>
    Public Sub J18_DeleteProcedureRemovesItAndReloads()
        NewDb(Procedures)
        Dim main = OpenMain()
        LoadProcedures(main, "102")
        ClickRow(main.gridDBProcedures, 0, MouseButtons.Right)
        Answer(Sub() main.DeleteProcedure.PerformClick(), "Yes")
        Assert.Equal({"2"}, Column(main.gridDBProcedures, "id"))
        ' Procedure 3 of mouse 101 survives the deletion.
        Assert.Equal("2,3", Scalar("SELECT group_concat(id) FROM procedure"))
    End Sub
End Class
