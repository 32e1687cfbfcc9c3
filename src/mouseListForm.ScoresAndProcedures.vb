' Handles mouse-score and procedure entry and the mouse-list clicks that feed them. Score boxes
' are checked as they lose focus, against single-value limits and against the newest rows of
' gridDBMouseScores; a failing check only warns and does not block entry. The two add buttons
' validate the inputs and ask for confirmation. They then resolve the typed mouse to its key
' through assignMouseScore, insert a row through WriteDB and reload a grid. Search boxes only
' rebuild the stored queries searchMouseScoreCMD and searchProcedureCMD, which the load buttons
' and a left click in the mouse list run. A right click caches the clicked mouse in the *Ram
' fields, which the Edit menu item copies into the mouse inputs.
Partial Public Class mouseListForm
    Inherits System.Windows.Forms.Form

#Region "Module: Mouse scores"


    ''' <summary>
    ''' Warns when a typed motoric score reaches a termination limit, either alone or after a run of
    ''' high scores in the grid. An empty box is skipped so focus can leave without input.
    ''' </summary>
    Private Sub txtbMotoricScore_LostFocus(sender As Object, e As EventArgs) Handles txtbMotoricScore.LostFocus
        If txtbMotoricScore.Text <> "" Then
            ' TryParse only gates the input. The value actually kept in CheckMotoricScore is set
            ' again below from the text with its separator swapped.
            If (Double.TryParse(txtbMotoricScore.Text, CheckMotoricScore)) Then
                ' Only the first occurrence is swapped. With decimalSeparator "," the text "2.5"
                ' becomes "2,5", and assigning that String to the Double converts it implicitly.
                If decimalSeparator = "," Then
                    CheckMotoricScore = Replace(txtbMotoricScore.Text, ".", decimalSeparator, 1)
                ElseIf decimalSeparator = "." Then
                    CheckMotoricScore = Replace(txtbMotoricScore.Text, ",", decimalSeparator, 1)
                End If
                ' A single score at or above critMotorScore warns and returns at once, so the
                ' cumulative check below is not run for that value.
                If CheckMotoricScore >= critMotorScore Then
                    MessageBox.Show("Termination criteria due to high motoric score (>" & critMotorScore & ") reached!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                ElseIf CheckCumMotoricScore.Item1 > 0 Then
                    ' Requires the score grid to have more than two columns before it reads the
                    ' "motoricScore" cell by name.
                    If gridDBMouseScores.Columns.Count > 2 Then
                        Dim MotorIndex As Integer
                        Dim i As Integer
                        MotorIndex = gridDBMouseScores.Rows.Count - 1
                        ' Looks back over the newest Item1 grid rows, from the last row upwards.
                        ' With Item1 = 3, Item2 = 2 and 10 rows, it checks rows 9, 8 and 7. Any
                        ' row at or below Item2 ends the check. Only when all of them are above it
                        ' does the typed score decide the warning. With fewer rows than Item1 the
                        ' loop stops at row 0 and no warning is shown.
                        For i = MotorIndex To Math.Max(MotorIndex - CheckCumMotoricScore.Item1 + 1, 0) Step -1
                            If Double.Parse(gridDBMouseScores.Rows(i).Cells("motoricScore").Value.ToString()) <= CheckCumMotoricScore.Item2 Then
                                Exit Sub
                            ElseIf i = MotorIndex - CheckCumMotoricScore.Item1 + 1 Then
                                If CheckMotoricScore > CheckCumMotoricScore.Item2 Then
                                    MessageBox.Show("Termination criteria due to cumulative motoric score (>" & CheckCumMotoricScore.Item2 & " for " & CheckCumMotoricScore.Item1 & " day(s)) reached!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If
                            End If
                        Next
                        ' Returns after the loop whether or not a warning was shown.
                        Exit Sub
                    End If
                End If
            Else
                ' A value that does not parse is cleared. The add button then refuses to save
                ' because the box is empty.
                MessageBox.Show("Invalid Input! Numbers (also decimals) only.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtbMotoricScore.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the active and passive boxes exclusive, so one of them is always checked. Checking one
    ''' unchecks the other, and unchecking one checks the other.
    ''' </summary>
    Private Sub CheckBoxActiveMouse_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxActiveMouse.CheckedChanged
        If CheckBoxActiveMouse.Checked Then
            ' Setting the other box raises its own CheckedChanged handler. That handler also calls
            ' txtBSearchMouse_TextChanged, so one click refreshes the mouse list through both
            ' handlers.
            CheckBoxPassiveMouse.Checked = False
        End If
        If CheckBoxActiveMouse.Checked = False Then
            CheckBoxPassiveMouse.Checked = True
        End If
        ' Reruns the mouse search so the list follows the active/passive choice.
        txtBSearchMouse_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Mirror of the active-box handler, with the same exclusive rule.
    ''' </summary>
    Private Sub CheckBoxPassiveMouse_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxPassiveMouse.CheckedChanged
        If CheckBoxPassiveMouse.Checked Then
            CheckBoxActiveMouse.Checked = False
        End If
        If CheckBoxPassiveMouse.Checked = False Then
            CheckBoxActiveMouse.Checked = True
        End If
        txtBSearchMouse_TextChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Saves one score row for a mouse. It converts the numbers, checks required fields, may show a
    ''' combined warning, asks for confirmation, inserts the row, reloads the grid and resets the
    ''' inputs.
    ''' </summary>
    Private Sub btnNewMouseScore_Click(sender As Object, e As EventArgs) Handles btnNewMouseScore.Click
        Dim dateOfMouseScoreText As String
        ' The date is formatted as yyyy-MM-dd and goes into the insert as text.
        dateOfMouseScoreText = Format(Me.dateOfMouseScore.Value, "yyyy-MM-dd")
        Dim dtMouseScore As New DataTable
        Dim chosenmouseAutoID As Integer
        Dim getMotoricScore As Double
        Dim getWeight As Double
        ' Swaps the first separator so the later implicit String-to-Double conversion matches
        ' decimalSeparator. For example, "1,5" with "." becomes "1.5".
        If decimalSeparator = "," Then
            getMotoricScore = Replace(txtbMotoricScore.Text, ".", decimalSeparator, 1)
            getWeight = Replace(txtbWeight.Text, ".", decimalSeparator, 1)
        ElseIf decimalSeparator = "." Then
            getMotoricScore = Replace(txtbMotoricScore.Text, ",", decimalSeparator, 1)
            getWeight = Replace(txtbWeight.Text, ",", decimalSeparator, 1)
        End If
        ' Each required box is checked in turn and the first empty one stops the save. Notes are
        ' optional.
        If txtbNewMouseScoreMouse.Text = "" Then
            MessageBox.Show("Mouse number has Not been filled.", "Failed")
            Exit Sub
        ElseIf txtbMotoricScore.Text = "" Then
            MessageBox.Show("Motoric score has Not been filled.", "Failed")
            Exit Sub
        ElseIf txtbWeight.Text = "" Then
            MessageBox.Show("Weight has Not been filled.", "Failed")
            Exit Sub
        ElseIf txtbIncontinence.Text = "" Then
            MessageBox.Show("Incontinence has Not been filled.", "Failed")
            Exit Sub
        ElseIf txtbBehavior.Text = "" Then
            MessageBox.Show("Behavior has Not been filled.", "Failed")
            Exit Sub
        End If
        ' The combined warning is shown only when every enabled criterion is met. Each criterion
        ' is enabled by an Item above zero. The first enabled criterion that is not met sets
        ' doCheck to False, which skips the rest and clears showCritMessage.
        Dim showCritMessage As Boolean = False
        Dim critMessage As String = "Cumulative termination criteria reached!" & Environment.NewLine
        Dim doCheck As Boolean = True
        ' doCheck starts True, so the motoric criterion is always evaluated first when enabled.
        If doCheck Then
            If CheckCumulative.Item1 > 0 Then
                If getMotoricScore > CheckCumulative.Item1 Then
                    showCritMessage = True
                    critMessage = critMessage & "Motoric score > " & CheckCumulative.Item1 & Environment.NewLine
                Else
                    doCheck = False
                    showCritMessage = False
                End If
            End If
        End If
        If doCheck Then
            If CheckCumulative.Item2 > 0 Then
                ' Item2 is a fraction of weight loss from InitialWeight. With Item2 = 0.2 and
                ' InitialWeight = 25, the limit is 0.8 × 25 = 20. A weight of 19 meets it and 21
                ' does not, and 21 suppresses the whole warning.
                If getWeight < (1 - CheckCumulative.Item2) * InitialWeight Then
                    showCritMessage = True
                    ' The message shows the fraction as a percentage, so 0.2 prints as 20%.
                    critMessage = critMessage & "Weight  < " & CheckCumulative.Item2 * 100 & "%" & Environment.NewLine
                Else
                    doCheck = False
                    showCritMessage = False
                End If
            End If
        End If
        If doCheck Then
            If CheckCumulative.Item3 > 0 Then
                ' The box text is compared with Item3, and a value not above Item3 ends the chain
                ' like the earlier criteria.
                If txtbIncontinence.Text > CheckCumulative.Item3 Then
                    showCritMessage = True
                    critMessage = critMessage & "Incontinence > " & CheckCumulative.Item3 & Environment.NewLine
                Else
                    doCheck = False
                    showCritMessage = False
                End If
            End If
        End If
        If doCheck Then
            If CheckCumulative.Item4 > 0 Then
                ' The last criterion does not clear doCheck when it fails, because nothing follows
                ' it. Clearing showCritMessage is enough there.
                If txtbBehavior.Text > CheckCumulative.Item4 Then
                    showCritMessage = True
                    critMessage = critMessage & "Behavior > " & CheckCumulative.Item4 & Environment.NewLine
                Else
                    showCritMessage = False
                End If
            End If
        End If
        ' The warning is advisory only. Saving continues to the confirmation regardless.
        If showCritMessage Then
            MessageBox.Show(critMessage, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' Shows every value, including the converted weight and motoric score, for confirmation.
        ' Answering No saves nothing and leaves all inputs filled.
        If MessageBox.Show("Are following input data correct?" & Environment.NewLine & " " & Environment.NewLine & "User's mouse number:   " & txtbNewMouseScoreMouse.Text & Environment.NewLine & "Date of mouse score:   " & dateOfMouseScoreText & Environment.NewLine & "Weight:    " & getWeight & Environment.NewLine & "Motoric score:  " & getMotoricScore & Environment.NewLine & "Incontinence:   " & txtbIncontinence.Text & Environment.NewLine & "Behavior:    " & txtbBehavior.Text & Environment.NewLine & "Notes:   " & TxtBNotesMS.Text, "Please confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The typed mouse number is resolved through assignMouseScore, and the first column of
            ' the first returned row is the key stored in the score row.
            dtMouseScore = assignMouseScore(txtbNewMouseScoreMouse.Text)
            If dtMouseScore.Rows.Count > 0 Then
                chosenmouseAutoID = CInt(dtMouseScore.Rows(0).ItemArray(0).ToString())
            Else
                ' An unknown mouse number stops the save before anything is written.
                MessageBox.Show("Mouse number doesn't exist!", "Failed to assign the mouse number to database.")
                Exit Sub
            End If
            ' The SQL replace turns any comma in weight and motoric score into a dot, so the
            ' stored numbers use a dot whichever decimalSeparator is set. Single quotes in the
            ' free-text fields are doubled to keep the literals intact.
            WriteDB("insert into mouseScore (mouseAutoID_ID, date, weight, motoricScore, incontinence, behavior, notes) values ('" & chosenmouseAutoID & "','" & dateOfMouseScoreText & "', replace('" & getWeight & "', ',' , '.') , replace('" & getMotoricScore & "', ',' , '.') , '" & Replace(txtbIncontinence.Text, "'", "''") & "','" & Replace(txtbBehavior.Text, "'", "''") & "','" & Replace(TxtBNotesMS.Text, "'", "''") & "')")
            ' Reloads with the last stored search query so the grid shows the new row under the
            ' current filter.
            LoadMouseScores(searchMouseScoreCMD)
            ' Resets the weight baseline and the held motoric score. Otherwise the next mouse's
            ' weight criterion would be measured against this mouse's InitialWeight.
            PutWeight = 0
            CheckMotoricScore = 0
            InitialWeight = 0
            LblHintInitWeight.Text = ""
            txtbNewMouseScoreMouse.Clear()
            txtbWeight.Clear()
            txtbMotoricScore.Clear()
            txtbIncontinence.Clear()
            txtbBehavior.Clear()
            TxtBNotesMS.Clear()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Checks the incontinence score like the motoric one, except that IsNumeric does the
    ''' validation and the value is read with CDbl.
    ''' </summary>
    Private Sub txtbIncontinence_LostFocus(sender As Object, e As EventArgs) Handles txtbIncontinence.LostFocus
        If txtbIncontinence.Text <> "" Then
            If Not IsNumeric(txtbIncontinence.Text) Then
                MessageBox.Show("Invalid Input! Numbers only.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtbIncontinence.Clear()
                Exit Sub
            Else
                ' A single value at or above critIncontinence warns and returns without the
                ' cumulative check.
                If CDbl(txtbIncontinence.Text) >= critIncontinence Then
                    MessageBox.Show("Termination criteria due to high incontinence score (>" & critIncontinence & ") reached!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                ElseIf CheckCumIncontinence.Item1 > 0 Then
                    If gridDBMouseScores.Columns.Count > 2 Then
                        Dim IncontIndex As Integer
                        Dim i As Integer
                        ' Same window as the motoric check. For example, with Item1 = 2 and 5 grid
                        ' rows, rows 4 and 3 are looked at, and the warning needs both to exceed
                        ' Item2 and the typed value to exceed it too.
                        IncontIndex = gridDBMouseScores.Rows.Count - 1
                        For i = IncontIndex To Math.Max(IncontIndex - CheckCumIncontinence.Item1 + 1, 0) Step -1
                            ' Grid values are parsed as Double, as the typed value only has to pass
                            ' IsNumeric and may have been saved as a decimal.
                            If Double.Parse(gridDBMouseScores.Rows(i).Cells("incontinence").Value.ToString()) <= CheckCumIncontinence.Item2 Then
                                ' Exit For here has the same effect as the motoric handler's Exit
                                ' Sub, because nothing runs after the loop.
                                Exit For
                            ElseIf i = IncontIndex - CheckCumIncontinence.Item1 + 1 Then
                                If txtbIncontinence.Text > CheckCumIncontinence.Item2 Then
                                    MessageBox.Show("Termination criteria due to cumulative incontinence score (>" & CheckCumIncontinence.Item2 & " for " & CheckCumIncontinence.Item1 & " day(s)) reached!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same checks as incontinence, applied to the behavior score with critBehavior and
    ''' CheckCumBehavior and the "behavior" grid column.
    ''' </summary>
    Private Sub txtbBehavior_LostFocus(sender As Object, e As EventArgs) Handles txtbBehavior.LostFocus
        If txtbBehavior.Text <> "" Then
            If Not IsNumeric(txtbBehavior.Text) Then
                MessageBox.Show("Invalid Input! Numbers only.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtbBehavior.Clear()
                Exit Sub
            Else
                ' A single value at or above critBehavior warns and stops here.
                If CDbl(txtbBehavior.Text) >= critBehavior Then
                    MessageBox.Show("Termination criteria due to high behavior score (>" & critBehavior & ") reached!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                ElseIf CheckCumBehavior.Item1 > 0 Then
                    If gridDBMouseScores.Columns.Count > 2 Then
                        Dim BehavIndex As Integer
                        Dim i As Integer
                        BehavIndex = gridDBMouseScores.Rows.Count - 1
                        ' Checks the newest Item1 rows from the bottom of the grid upwards. Any
                        ' row at or below Item2 ends the check without a warning.
                        For i = BehavIndex To Math.Max(BehavIndex - CheckCumBehavior.Item1 + 1, 0) Step -1
                            If Double.Parse(gridDBMouseScores.Rows(i).Cells("behavior").Value.ToString()) <= CheckCumBehavior.Item2 Then
                                Exit For
                            ElseIf i = BehavIndex - CheckCumBehavior.Item1 + 1 Then
                                ' Reached at the oldest row of the window only when every newer
                                ' row exceeded Item2.
                                If txtbBehavior.Text > CheckCumBehavior.Item2 Then
                                    MessageBox.Show("Termination criteria due to cumulative behavior score (>" & CheckCumBehavior.Item2 & " for " & CheckCumBehavior.Item1 & " day(s)) reached!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If
                            End If
                        Next
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' With no search text, loads every score under chosenLicenseID ordered by mouse number.
    ''' Otherwise it runs the stored search, which is ordered by date.
    ''' </summary>
    Private Sub btnLoadMouseScores_Click(sender As Object, e As EventArgs) Handles btnLoadMouseScores.Click
        If txtbLoadMouseScore.Text = "" Then
            LoadMouseScores("SELECT mouseScore.id,  mouse.mouseAutoID, mouse.mouseNumber, mouseScore.date, mouseScore.weight, mouseScore.motoricScore, mouseScore.incontinence, mouseScore.behavior, mouseScore.notes from mouseScore JOIN mouse JOIN subproject JOIN license ON mouseScore.mouseAutoID_id = mouse.mouseAutoID And mouse.subproject_id = subproject.id And subproject.license_id = license.id WHERE license.id= " & chosenLicenseID & " ORDER BY mouse.mouseNumber")
        Else
            LoadMouseScores(searchMouseScoreCMD)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the score search query on each keystroke but does not run it. The load button or a
    ''' later save does that.
    ''' </summary>
    Private Sub txtbLoadMouseScore_TextChanged(sender As Object, e As EventArgs) Handles txtbLoadMouseScore.TextChanged
        ' An empty box shows the "Search..." cue banner through SendMessage with EM_SETCUEBANNER.
        ' Typed text is forced to upper case.
        If txtbLoadMouseScore.Text = Nothing Then
            txtbLoadMouseScore.CharacterCasing = CharacterCasing.Normal
            SendMessage(txtbLoadMouseScore.Handle, EM_SETCUEBANNER, 0, "Search...")
        Else
            txtbLoadMouseScore.CharacterCasing = CharacterCasing.Upper
        End If
        ' LIKE '%text%' matches mouseAutoID anywhere in the value, so "12" also finds "112" and
        ' "120". Quotes in the text are doubled.
        searchMouseScoreCMD = "SELECT mouseScore.id,  mouse.mouseAutoID, mouse.mouseNumber, mouseScore.date, mouseScore.weight, mouseScore.motoricScore, mouseScore.incontinence, mouseScore.behavior, mouseScore.notes from mouseScore JOIN mouse JOIN subproject JOIN license ON mouseScore.mouseAutoID_id = mouse.mouseAutoID And mouse.subproject_id = subproject.id And subproject.license_id = license.id WHERE mouse.mouseAutoID LIKE '%" & Replace(txtbLoadMouseScore.Text, "'", "''") & "%' AND license.id= " & chosenLicenseID & " ORDER BY mouseScore.date"
    End Sub

#End Region

#Region "Module: Procedures"

    ''' <summary>
    ''' Saves one procedure row. It needs a mouse and a chosen procedure, asks for confirmation,
    ''' then resolves both to their keys before the insert.
    ''' </summary>
    Private Sub btnNewProcedure_Click(sender As Object, e As EventArgs) Handles btnNewProcedure.Click
        Dim theDateOfProcedure As String
        theDateOfProcedure = Format(DateOfProcedure.Value, "yyyy-MM-dd")
        Dim dtMouse As New DataTable
        Dim dtProcedure As New DataTable
        Dim chosenmouseAutoID As Integer
        Dim chosenProcedureTypeID As Integer
        If txtbMouseForProcedure.Text = "" Then
            MessageBox.Show("Mouse Auto ID has not been filled.", "Failed")
            Exit Sub
        ElseIf chosenProcedure = Nothing Then
            MessageBox.Show("You have to choose a procedure first.", "Failed")
            Exit Sub
        Else
            If MessageBox.Show("Are following input data correct?" & Environment.NewLine & " " & Environment.NewLine & "Mouse Auto ID:   " & txtbMouseForProcedure.Text & Environment.NewLine & "Procedure type:   " & chosenProcedure & Environment.NewLine & "Date of procedure:    " & theDateOfProcedure & Environment.NewLine & "Notes:  " & txtbNotesP.Text & Environment.NewLine & "Antagonist:   " & txtbAntagonist.Text, "Please confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' The same lookup as for scores turns the typed mouse into its key.
                dtMouse = assignMouseScore(txtbMouseForProcedure.Text)
                If dtMouse.Rows.Count > 0 Then
                    chosenmouseAutoID = CInt(dtMouse.Rows(0).ItemArray(0).ToString())
                Else
                    MessageBox.Show("Mouse Auto ID doesn't exist!", "Failed to assign the mouse to database.")
                    Exit Sub
                End If
                ' The chosen procedure name is turned into its procedureType key through the first
                ' column of the first returned row.
                dtProcedure = assignProcedureType(chosenProcedure)
                If dtProcedure.Rows.Count > 0 Then
                    chosenProcedureTypeID = CInt(dtProcedure.Rows(0).ItemArray(0).ToString())
                Else
                    MessageBox.Show("Err002", "Failed to assign the procedure type to database")
                    Exit Sub
                End If
                ' Notes and antagonist quotes are doubled. After saving, only the notes and the
                ' mouse box are cleared, so the antagonist and the procedure choice carry over to
                ' the next entry.
                WriteDB("insert into procedure (mouseAutoID_id, procedureType_id, dateOfProcedure, notes, antagonist) values ('" & chosenmouseAutoID & "','" & chosenProcedureTypeID & "','" & theDateOfProcedure & "','" & Replace(txtbNotesP.Text, "'", "''") & "','" & Replace(txtbAntagonist.Text, "'", "''") & "')")
                txtbNotesP.Clear()
                txtbMouseForProcedure.Clear()
                ' Puts the subproject combo back into a fixed drop-down list and re-enables it.
                cmbSubprojects.DropDownStyle = ComboBoxStyle.DropDownList
                cmbSubprojects.Enabled = True
                ' Reloads the procedure grid with the last stored procedure search.
                LoadProcedures(searchProcedureCMD)
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the score search box: cue banner when empty, upper case while typing, and
    ''' the query is rebuilt but not run.
    ''' </summary>
    Private Sub txtbLoadProcedure_TextChanged(sender As Object, e As EventArgs) Handles txtbLoadProcedure.TextChanged
        If txtbLoadProcedure.Text = Nothing Then
            txtbLoadProcedure.CharacterCasing = CharacterCasing.Normal
            SendMessage(txtbLoadProcedure.Handle, EM_SETCUEBANNER, 0, "Search...")
        Else
            txtbLoadProcedure.CharacterCasing = CharacterCasing.Upper
        End If
        ' Joins procedure type to its anaesthesia and post-surgery analgesia so the grid shows
        ' names rather than keys. It is filtered by mouseAutoID substring and licence, and ordered
        ' by date.
        searchProcedureCMD = "select procedure.id, mouse.mouseAutoID, mouse.mouseNumber, procedureType.procedure, procedure.dateOfProcedure, procedure.antagonist, anasthesiaType.anasthesia, postsurgeryAnalgesia.analgesia, procedure.notes FROM procedure JOIN mouse JOIN procedureType JOIN anasthesiaType JOIN postsurgeryAnalgesia JOIN subproject JOIN license ON procedure.mouseAutoID_id = mouse.mouseAutoID AND procedure.procedureType_id = procedureType.id AND procedureType.anasthesiaType_id = anasthesiaType.id AND procedureType.postsurgeryAnalgesia_id=postsurgeryAnalgesia.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id WHERE mouse.mouseAutoID LIKE '%" & Replace(txtbLoadProcedure.Text, "'", "''") & "%' AND license.id =" & chosenLicenseID & " ORDER BY dateOfProcedure"
    End Sub

    ''' <summary>
    ''' With no search text, loads all procedures under chosenLicenseID with no ORDER BY. Otherwise
    ''' it runs the stored search.
    ''' </summary>
    Private Sub btnLoadProcedure_Click(sender As Object, e As EventArgs) Handles btnLoadProcedure.Click
        If txtbLoadProcedure.Text = "" Then
            LoadProcedures("select procedure.id, mouse.mouseAutoID, mouse.mouseNumber, procedureType.procedure, procedure.dateOfProcedure, procedure.antagonist, anasthesiaType.anasthesia, postsurgeryAnalgesia.analgesia, procedure.notes FROM procedure JOIN mouse JOIN procedureType JOIN anasthesiaType JOIN postsurgeryAnalgesia JOIN subproject JOIN license ON procedure.mouseAutoID_id = mouse.mouseAutoID AND procedure.procedureType_id = procedureType.id AND procedureType.anasthesiaType_id = anasthesiaType.id AND procedureType.postsurgeryAnalgesia_id=postsurgeryAnalgesia.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id WHERE license.id =" & chosenLicenseID)
        Else
            LoadProcedures(searchProcedureCMD)
        End If
    End Sub

#End Region

#Region "Module: Select mouse autoID"

    ''' <summary>
    ''' Acts only when exactly one mouse row is selected as the button goes down. A right click
    ''' caches that mouse for the Edit menu, and a left click loads its procedures and scores.
    ''' </summary>
    Private Sub gridDBMouseList_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles gridDBMouseList.CellMouseDown
        If gridDBMouseList.SelectedRows.Count = 1 Then
            If e.Button = MouseButtons.Right Then
                If e.RowIndex >= 0 Then
                    ' Moving CurrentCell to the clicked cell first makes CurrentRow the
                    ' right-clicked row, not the previously selected one.
                    gridDBMouseList.CurrentCell = gridDBMouseList(e.ColumnIndex, e.RowIndex)
                    With gridDBMouseList
                        Dim selectedRowIndex As Integer
                        If e.RowIndex >= 0 Then
                            selectedRowIndex = .CurrentRow.Index
                            ' The passive list is the only one with a dateOfDeath column read
                            ' here. Any missing column or empty cell raises an error that is shown
                            ' in a message box, and fields set before it stay updated.
                            If CheckBoxPassiveMouse.Checked Then
                                Try
                                    mouseAutoIDRam = .Rows(selectedRowIndex).Cells("mouseAutoID").Value.ToString()
                                    mouseNumberRam = .Rows(selectedRowIndex).Cells("mouseNumber").Value.ToString()
                                    experimentRam = .Rows(selectedRowIndex).Cells("experiment").Value.ToString()
                                    dateOfBirthRam = .Rows(selectedRowIndex).Cells("dateOfBirth").Value.ToString()
                                    dateOfDeathRam = .Rows(selectedRowIndex).Cells("dateOfDeath").Value.ToString()
                                    genModifiedRam = .Rows(selectedRowIndex).Cells("genModified").Value.ToString()
                                    genotypeRam = .Rows(selectedRowIndex).Cells("genotype").Value.ToString()
                                    mouseSubprojectRam = .Rows(selectedRowIndex).Cells("subproject").Value.ToString()
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                            ElseIf CheckBoxActiveMouse.Checked Then
                                Try
                                    mouseAutoIDRam = .Rows(selectedRowIndex).Cells("mouseAutoID").Value.ToString()
                                    mouseNumberRam = .Rows(selectedRowIndex).Cells("mouseNumber").Value.ToString()
                                    experimentRam = .Rows(selectedRowIndex).Cells("experiment").Value.ToString()
                                    dateOfBirthRam = .Rows(selectedRowIndex).Cells("dateOfBirth").Value.ToString()
                                    genModifiedRam = .Rows(selectedRowIndex).Cells("genModified").Value.ToString()
                                    genotypeRam = .Rows(selectedRowIndex).Cells("genotype").Value.ToString()
                                    mouseSubprojectRam = .Rows(selectedRowIndex).Cells("subproject").Value.ToString()
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                            End If
                        End If
                    End With
                End If
            End If
            If e.Button = MouseButtons.Left Then
                If e.RowIndex < 0 Then
                    ' A left click on a column header turns on automatic sorting for that column
                    ' and does nothing else.
                    gridDBMouseList.Columns(e.ColumnIndex).SortMode = DataGridViewColumnSortMode.Automatic
                    Exit Sub
                End If
                gridDBMouseList.CurrentCell = gridDBMouseList(e.ColumnIndex, e.RowIndex)
                With gridDBMouseList
                    Dim selectedRowIndex As Integer
                    If e.RowIndex >= 0 Then
                        selectedRowIndex = .CurrentRow.Index
                        ' Only the mouse key is kept for the quick load. The fields cached by a
                        ' right click are left untouched.
                        mouseAutoIDRam_QuickLoad = .Rows(selectedRowIndex).Cells("mouseAutoID").Value.ToString()
                    End If
                End With
                ' Overwrites the stored procedure and score searches with this mouse's key. A
                ' later save or a load button with search text therefore reuses this filter,
                ' substring match included.
                searchProcedureCMD = "select procedure.id, mouse.mouseAutoID, mouse.mouseNumber, procedureType.procedure, procedure.dateOfProcedure, procedure.antagonist, anasthesiaType.anasthesia, postsurgeryAnalgesia.analgesia, procedure.notes FROM procedure JOIN mouse JOIN procedureType JOIN anasthesiaType JOIN postsurgeryAnalgesia JOIN subproject JOIN license ON procedure.mouseAutoID_id = mouse.mouseAutoID AND procedure.procedureType_id = procedureType.id AND procedureType.anasthesiaType_id = anasthesiaType.id AND procedureType.postsurgeryAnalgesia_id=postsurgeryAnalgesia.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id WHERE mouse.mouseAutoID LIKE '%" & Replace(mouseAutoIDRam_QuickLoad, "'", "''") & "%' AND license.id =" & chosenLicenseID & " ORDER BY dateOfProcedure"
                LoadProcedures(searchProcedureCMD)
                searchMouseScoreCMD = "SELECT mouseScore.id,  mouse.mouseAutoID, mouse.mouseNumber, mouseScore.date, mouseScore.weight, mouseScore.motoricScore, mouseScore.incontinence, mouseScore.behavior, mouseScore.notes from mouseScore JOIN mouse JOIN subproject JOIN license ON mouseScore.mouseAutoID_id = mouse.mouseAutoID And mouse.subproject_id = subproject.id And subproject.license_id = license.id WHERE mouse.mouseAutoID LIKE '%" & Replace(mouseAutoIDRam_QuickLoad, "'", "''") & "%' AND license.id= " & chosenLicenseID & " ORDER BY mouseScore.date"
                LoadMouseScores(searchMouseScoreCMD)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the mouse inputs from the fields cached by the last right click and switches the form
    ''' into edit mode.
    ''' </summary>
    Private Sub EditToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditToolStripMenuItem.Click
        Dim dtGenotype As New DataTable
        If gridDBMouseList.SelectedRows.Count = 1 Then
            txtbMouseNumber.Text = mouseNumberRam
            txtbMouseAutoID.Text = mouseAutoIDRam
            TxtBExperiment.Text = experimentRam
            ' The genotype list is reloaded for the mouse's subproject before the cached genotype
            ' is selected in it.
            dtGenotype = loadGenotype(mouseSubprojectRam)
            cmbGenotype.DataSource = dtGenotype
            cmbGenotype.DisplayMember = "genotype"
            ' genMod of the mouse's own genotype decides whether the GMO choice is restored from
            ' the cache. When it is 0, the cached text is selected.
            chosenGenModRam = Int32.Parse(assignGenotype(genotypeRam).Rows(0).ItemArray(2).ToString())
            ' FindStringExact returns -1 when the cached genotype is not in the list, which leaves
            ' no genotype selected.
            cmbGenotype.SelectedIndex = cmbGenotype.FindStringExact(genotypeRam)
            If chosenGenModRam = 0 Then
                CmbGMO.SelectedIndex = CmbGMO.FindStringExact(genModifiedRam)
            End If
            txtBSubprojectNewMouse.Text = mouseSubprojectRam
            ' The cached birth date text is converted to a date on assignment.
            DateOfBirth.Value = dateOfBirthRam
            ' New and search are disabled and Edit is enabled in bold. Making Edit the
            ' AcceptButton means Enter triggers the edit.
            btnNewMouse.Enabled = False
            btnSearchMouse.Enabled = False
            btnEditMouse.Enabled = True
            btnEditMouse.Font = New Font(btnEditMouse.Font, FontStyle.Bold)
            AcceptButton = btnEditMouse
        Else
            MsgBox("Please choose one mouse to edit.", vbCritical, "Failed")
        End If
        ' Cleared on both paths, so each edit reads the GMO flag again from assignGenotype.
        chosenGenModRam = Nothing
    End Sub

#End Region

End Class
