' Edits, terminates and deletes mice, mouse scores and procedures from the mouse list form,
' writing each change to SQLite through WriteDB with SQL built by string concatenation. For scores
' and procedures, a right-click in the grid first copies the clicked row into form-level ...Ram
' fields. The Edit menu item then loads those fields into the input controls and switches the form
' into an edit mode, and the matching btnEdit... button writes the update and restores normal
' mode. Mouse termination has the same two-step shape, from TerminateMouseToolStripMenuItem_Click
' to BtnTerminateMouse_Click. Mode changes enable or disable the New, Search and Load buttons,
' bold the active button and set AcceptButton so Enter triggers it. A completed action ends by
' reloading the affected grid.
Option Explicit On

Imports System.Data.SQLite

Partial Public Class mouseListForm
    Inherits Form

    ''' <summary>
    ''' Saves edits to the mouse whose mouseAutoID is in txtbMouseAutoID, after checking the two
    ''' required boxes and asking for confirmation, then leaves edit mode and reloads the mouse
    ''' grid.
    ''' </summary>
    Private Sub btnEditMouse_Click(sender As Object, e As EventArgs) Handles btnEditMouse.Click


        ' The date is formatted once, as four-digit year, month and day joined by hyphens, so the
        ' confirmation dialog shows exactly the text the update writes.
        Dim dateOfBirthText As String = Format(DateOfBirth.Value, "yyyy-MM-dd")


        ' The update's WHERE clause matches on this text, so an empty box would leave no mouse to
        ' target.
        If txtbMouseAutoID.Text = "" Then
            MessageBox.Show("Mouse auto ID has not been filled.", "Failed")
            Exit Sub
        End If

        ' The subproject name is turned into an id below, which needs a name to look up.
        If txtBSubprojectNewMouse.Text = "" Then
            MessageBox.Show("Load a subproject first.", "Failed")
            Exit Sub
        End If

        ' Only a Yes answer writes anything; No reaches the Else branch and leaves every control
        ' as it is, so the user can correct the values and click again.
        If MessageBox.Show("Are following updated data correct?" + Environment.NewLine + " " + Environment.NewLine +
                               "Mouse Auto ID:   " + txtbMouseAutoID.Text + Environment.NewLine +
                               "User's mouse number (optional):   " + txtbMouseNumber.Text + Environment.NewLine +
                               "Experiment (optional):   " + TxtBExperiment.Text + Environment.NewLine +
                               "Genotype:    " + cmbGenotype.Text + Environment.NewLine +
                               "Subproject:  " + txtBSubprojectNewMouse.Text + Environment.NewLine +
                               "Date of birth:   " + dateOfBirthText + Environment.NewLine +
                               "GMO:   " + CmbGMO.Text, "Please confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            ' The genotype is stored by the id from the combo's SelectedValue; the displayed
            ' genotype text only appears in the confirmation.
            Dim genotypeID As Integer = CInt(cmbGenotype.SelectedValue)

            Dim subprojID As Integer
            ' assignSubproject is expected to return at least one row, and its first column is the
            ' subproject id, read as text and then converted with CInt.
            subprojID = CInt(assignSubproject(txtBSubprojectNewMouse.Text).Rows(0).ItemArray(0).ToString)


            ' Each single quote in user text is doubled, as SQL needs inside a quoted literal, so
            ' it's becomes it''s. The ids are also written inside quotes. user_id is set to
            ' chosenUserID, so every edit reassigns the mouse to the current user.
            WriteDB("update mouse set mouseNumber='" & Replace(txtbMouseNumber.Text, "'", "''") & "', dateOfBirth='" & dateOfBirthText & "', genotype_id='" & genotypeID &
                    "', subproject_id='" & subprojID & "', experiment='" & Replace(TxtBExperiment.Text, "'", "''") & "', user_id='" & chosenUserID & "', genModified='" & Replace(CmbGMO.Text, "'", "''") & "'" &
                    " where mouseAutoID='" & Replace(txtbMouseAutoID.Text, "'", "''") & "'")


            ' Leaving edit mode: New and Search come back, the edit button is disabled and
            ' un-bolded. The genotype combo and the subproject box keep their values for the next
            ' entry.
            btnNewMouse.Enabled = True
            btnSearchMouse.Enabled = True
            btnEditMouse.Enabled = False
            btnEditMouse.Font = New Font(btnEditMouse.Font, FontStyle.Regular)
            txtbMouseNumber.Clear()
            txtbMouseAutoID.Clear()
            TxtBExperiment.Clear()
            DateOfBirth.Value = DateTime.Now


            ' Clearing AcceptButton stops Enter from running the update again on the now-empty
            ' form.
            AcceptButton = Nothing

            ' Calling the search handler reloads gridDBMouseList so the edited values show.
            btnSearchMouse_Click(sender, e)

        Else
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Puts the form into termination mode for the one selected mouse. Identity fields are filled
    ''' from the mouse ...Ram fields and made read-only, the reason picker and death date are
    ''' enabled, and BtnTerminateMouse becomes the Enter target. BtnTerminateMouse_Click reverses
    ''' these changes.
    ''' </summary>
    Private Sub TerminateMouseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TerminateMouseToolStripMenuItem.Click

        Dim genotypeTable As New DataTable

        ' Exactly one row is needed because the copied values describe a single mouse; zero or
        ' several rows only show the error.
        If gridDBMouseList.SelectedRows.Count = 1 Then
            txtbMouseNumber.ReadOnly = True
            txtbMouseAutoID.ReadOnly = True
            TxtBExperiment.ReadOnly = True
            CmbTermination.Enabled = True
            DateOfDeath.Enabled = True


            txtbMouseNumber.Text = mouseNumberRam
            txtbMouseAutoID.Text = mouseAutoIDRam
            TxtBExperiment.Text = experimentRam


            ' The genotype list is loaded for the mouse's subproject before genotypeRam is
            ' selected by exact text; FindStringExact returns -1 when the text is absent, which
            ' leaves the combo without a selection.
            genotypeTable = loadGenotype(mouseSubprojectRam)
            cmbGenotype.DisplayMember = "genotype"
            cmbGenotype.DataSource = genotypeTable
            cmbGenotype.SelectedIndex = cmbGenotype.FindStringExact(genotypeRam)
            ' Simple style plus disabled turns the combo into a display of the current genotype
            ' rather than a choice.
            cmbGenotype.DropDownStyle = ComboBoxStyle.Simple
            cmbGenotype.Enabled = False

            txtBSubprojectNewMouse.Text = mouseSubprojectRam

            DateOfBirth.Value = dateOfBirthRam
            DateOfBirth.Enabled = False


            btnNewMouse.Enabled = False
            btnSearchMouse.Enabled = False
            BtnTerminateMouse.Enabled = True
            BtnTerminateMouse.Font = New Font(BtnTerminateMouse.Font, FontStyle.Bold)

            ' Reasons are bound with ValueMember id, so SelectedValue yields the id written to
            ' termination_id while DisplayMember shows the reason text.
            Dim terminationTable As New DataTable
            terminationTable = loadTermination()
            CmbTermination.ValueMember = "id"
            CmbTermination.DisplayMember = "termination"
            CmbTermination.DataSource = terminationTable

            AcceptButton = BtnTerminateMouse

        Else
            MsgBox("Please choose one mouse to terminate.", MsgBoxStyle.Critical, "Failed")
        End If

    End Sub

    ''' <summary>
    ''' Writes the death date, termination reason id and experiment for the mouse in txtbMouseAutoID
    ''' after confirmation, then restores the normal entry controls and reloads the mouse grid.
    ''' </summary>
    Private Sub BtnTerminateMouse_Click(sender As Object, e As EventArgs) Handles BtnTerminateMouse.Click


        Dim dateOfDeathText As String = Format(DateOfDeath.Value, "yyyy-MM-dd")


        If txtbMouseAutoID.Text = "" Then
            MessageBox.Show("Mouse auto ID has not been filled.", "Failed")
            Exit Sub
        End If

        If txtBSubprojectNewMouse.Text = "" Then
            MessageBox.Show("Load a subproject first.", "Failed")
            Exit Sub
        End If

        'User selected one mouse to be terminated
        If MessageBox.Show("Are following updated data correct?" + Environment.NewLine + " " + Environment.NewLine +
                               "Mouse Auto ID:   " + txtbMouseAutoID.Text + Environment.NewLine +
                               "User's mouse number (optional):   " + txtbMouseNumber.Text + Environment.NewLine +
                               "Experiment (optional):   " + TxtBExperiment.Text + Environment.NewLine +
                               "Date of death:   " + dateOfDeathText + Environment.NewLine +
                               "Termination's reason:   " + CmbTermination.Text, "Please confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            ' chosenTermination and chosenTerminationID hold the pick only for the write below and
            ' go back to "" and 0 straight after it.
            chosenTermination = CmbTermination.Text
            chosenTerminationID = CInt(CmbTermination.SelectedValue)

            ' termination_id is an Integer placed without quotes, unlike the other values. The
            ' experiment is written from the text box with single quotes doubled.
            WriteDB("update mouse set dateOfDeath='" & dateOfDeathText & "', termination_id= " & chosenTerminationID &
                " , experiment='" & Replace(TxtBExperiment.Text, "'", "''") & "'" &
                " where mouseAutoID='" & Replace(txtbMouseAutoID.Text, "'", "''") & "'")

            chosenTermination = ""
            chosenTerminationID = 0

            ' Unbinding empties the reason combo until the termination menu item loads it again.
            CmbTermination.DataSource = Nothing

            btnNewMouse.Enabled = True
            btnSearchMouse.Enabled = True
            BtnTerminateMouse.Enabled = False
            BtnTerminateMouse.Font = New Font(btnEditMouse.Font, FontStyle.Regular)

            ' Restores what the termination menu item switched off: text boxes writable, genotype
            ' combo back to DropDownList and enabled, birth date enabled, termination controls
            ' disabled, and both pickers reset to now.
            txtbMouseNumber.ReadOnly = False
            txtbMouseAutoID.ReadOnly = False
            TxtBExperiment.ReadOnly = False

            cmbGenotype.DropDownStyle = ComboBoxStyle.DropDownList
            cmbGenotype.Enabled = True

            DateOfBirth.Enabled = True

            CmbTermination.Enabled = False
            DateOfDeath.Enabled = False

            txtbMouseNumber.Clear()
            txtbMouseAutoID.Clear()
            TxtBExperiment.Clear()
            DateOfBirth.Value = DateTime.Now
            DateOfDeath.Value = DateTime.Now

            AcceptButton = Nothing

            btnSearchMouse_Click(sender, e)

        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Deletes each selected mouse that has neither scores nor procedures. The checks run in order:
    ''' empty grid, nothing selected, then confirmation; any of them ends the handler.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        If gridDBMouseList.RowCount = 0 Then
            MsgBox("Cannot delete, mouse table data is empty", MsgBoxStyle.Critical, "Failed")
            Exit Sub
        ElseIf gridDBMouseList.SelectedRows.Count = 0 Then
            MsgBox("Cannot delete, select the table data to be deleted.", MsgBoxStyle.Critical, "Failed")
            Exit Sub
        ElseIf MsgBox("Are you sure you want to delete the chosen mouse?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Please confirm") = MsgBoxResult.No Then
            Exit Sub
        Else

            ' row.DataBoundItem(0) reads the first column of the bound row, taken as the mouse
            ' auto ID, and is kept in mouseAutoIDRam_QuickLoad for the messages below.
            For Each row As DataGridViewRow In gridDBMouseList.SelectedRows
                If row.Selected = True Then
                    mouseAutoIDRam_QuickLoad = row.DataBoundItem(0).ToString
                    Dim scoreTable = New DataTable
                    ' CheckIFMSExist and CheckIFPExist return the matching score and procedure
                    ' rows for the mouse. Any row blocks deletion, and procedures are checked
                    ' before scores.
                    scoreTable = CheckIFMSExist(mouseAutoIDRam_QuickLoad)
                    Dim procedureTable As New DataTable
                    procedureTable = CheckIFPExist(mouseAutoIDRam_QuickLoad)

                    If procedureTable.Rows.Count > 0 Then
                        ' Exit Sub ends the whole loop: mice handled earlier in the loop are
                        ' already deleted, later ones are left, and the grid is not reloaded. With
                        ' three selected rows where the second has a score, the first is deleted
                        ' and the other two stay.
                        MsgBox("Can't delete the mouse Auto ID: " + mouseAutoIDRam_QuickLoad + ", because it already has at least one matching procedure.")
                        Exit Sub
                    ElseIf scoreTable.Rows.Count > 0 Then
                        MsgBox("Can't delete the mouse Auto ID: " + mouseAutoIDRam_QuickLoad + ", because it already has at least one matching score.")
                        Exit Sub
                    Else
                        WriteDB("delete from mouse where mouse.mouseAutoID='" & Replace(row.DataBoundItem(0).ToString, "'", "''") & "'")
                    End If
                End If
            Next
            btnSearchMouse_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Passes the mouse in mouseAutoIDRam to the score entry box and calls its lost-focus handler
    ''' directly, since setting Text does not raise LostFocus.
    ''' </summary>
    Private Sub NewMouseScoreToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewMouseScoreToolStripMenuItem.Click

        If gridDBMouseList.SelectedRows.Count = 1 Then
            txtbNewMouseScoreMouse.Text = mouseAutoIDRam
            txtbNewMouseScoreMouse_lostfocus(sender, e)
        Else
            MsgBox("Cannot create a new mouse score because more than one mouse has been selected. Please choose only one mose.",
                   MsgBoxStyle.Critical, "Failed")
        End If

    End Sub

    ''' <summary>
    ''' Same as the score menu item, but fills the procedure entry box and runs its lost-focus
    ''' handler.
    ''' </summary>
    Private Sub NewProcedureToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewProcedureToolStripMenuItem.Click

        If gridDBMouseList.SelectedRows.Count = 1 Then
            txtbMouseForProcedure.Text = mouseAutoIDRam
            txtbMouseForProcedure_LostFocus(sender, e)
        Else
            MsgBox("Cannot create a new mouse score because more than one mouse has been selected. Please choose only one mose.",
                   MsgBoxStyle.Critical, "Failed")
        End If

    End Sub

    ''' <summary>
    ''' Right-click handler that copies the clicked score row into the score ...Ram fields read by
    ''' EditMouseScore_Click. It acts only when exactly one row is already selected; left clicks and
    ''' the header row, whose RowIndex is -1, are ignored.
    ''' </summary>
    Private Sub gridDBMouseScores_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles gridDBMouseScores.CellMouseDown

        If gridDBMouseScores.SelectedRows.Count = 1 Then
            If e.Button = MouseButtons.Right Then
                If e.RowIndex >= 0 Then

                    ' Setting CurrentCell moves the current row to the clicked one, so CurrentRow
                    ' below is the row under the pointer rather than the row selected before.
                    gridDBMouseScores.CurrentCell = gridDBMouseScores(e.ColumnIndex, e.RowIndex)


                    Dim rowindex As Integer
                    With gridDBMouseScores
                        If e.RowIndex >= 0 Then
                            rowindex = .CurrentRow.Index
                            ' Cells are read by column name; a missing column or a cell whose
                            ' Value is Nothing throws. The error is shown, and fields after the
                            ' failing one keep their earlier values.
                            Try
                                mouseScoreIDRam = .Rows(rowindex).Cells("id").Value.ToString
                                mouseAutoIDScoreRam = .Rows(rowindex).Cells("mouseAutoID").Value.ToString
                                dateOfMouseScoreRam = .Rows(rowindex).Cells("date").Value.ToString
                                weightRam = .Rows(rowindex).Cells("weight").Value.ToString
                                motoricScoreRam = .Rows(rowindex).Cells("motoricScore").Value.ToString
                                incontinenceRam = .Rows(rowindex).Cells("incontinence").Value.ToString
                                behaviorRam = .Rows(rowindex).Cells("behavior").Value.ToString
                                MSnotesRam = .Rows(rowindex).Cells("notes").Value.ToString

                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        End If
                    End With
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads the copied score into the score inputs and enters score-edit mode with
    ''' btnEditMouseScore as Enter target. It needs one selected row and the ...Ram fields filled by
    ''' the right-click handler.
    ''' </summary>
    Private Sub EditMouseScore_Click(sender As Object, e As EventArgs) Handles EditMouseScore.Click


        If gridDBMouseScores.SelectedRows.Count = 1 Then
            Dim InitialWeightCheck As String

            ' chosenMouseScoreID keeps the row id for the WHERE clause in btnEditMouseScore_Click.
            chosenMouseScoreID = CInt(mouseScoreIDRam)
            txtbNewMouseScoreMouse.Text = mouseAutoIDScoreRam
            txtbNewMouseScoreMouse.ReadOnly = True

            ' CDate parses the date text taken from the grid cell using the current culture.
            dateOfMouseScore.Value = CDate(dateOfMouseScoreRam)


            txtbWeight.Text = weightRam
            TxtBNotesMS.Text = MSnotesRam

            ' The mouse's initial weight arrives as text and is parsed into InitialWeight for the
            ' hint label. If parsing fails, the handler stops with the mouse box already filled
            ' and read-only and chosenMouseScoreID set, but the buttons unchanged.
            InitialWeightCheck = CheckInitWeight(mouseAutoIDScoreRam)

            If Double.TryParse(InitialWeightCheck, InitialWeight) = True Then
                'now, tje weight will be converted to rhe xsperts format, depending on the mashine maker definition of math symbol'

                If decimalSeparator = "," Then
                    ' The number is turned into text, its separator is swapped to
                    ' decimalSeparator, and the text is parsed back with CDbl.
                    InitialWeight = CDbl(Replace(CStr(InitialWeight), ".", decimalSeparator))
                ElseIf decimalSeparator = "." Then
                    InitialWeight = CDbl(Replace(CStr(InitialWeight), ",", decimalSeparator))
                End If
            Else
                MsgBox("Err003; contact Quateno")
                Exit Sub
            End If
            LblHintInitWeight.Text = "Initial weight: " + CStr(InitialWeight)

            ' The stored motoric score is shown with decimalSeparator; with "," a stored 2.5
            ' appears as 2,5 in the box.
            If decimalSeparator = "," Then
                motoricScoreRam = Replace(motoricScoreRam, ".", decimalSeparator)
            ElseIf decimalSeparator = "." Then
                motoricScoreRam = Replace(motoricScoreRam, ",", decimalSeparator)
            End If
            txtbMotoricScore.Text = motoricScoreRam

            ' The box text is converted to a number for the comparison, so the warning appears for
            ' 3.5 and anything higher.
            If txtbMotoricScore.Text >= 3.5 Then
                MessageBox.Show("Termination criteria due to high motoric score (>3.5) reached!", "Warning",
                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            txtbIncontinence.Text = incontinenceRam
            txtbBehavior.Text = behaviorRam

            btnNewMouseScore.Enabled = False
            btnLoadMouseScores.Enabled = False
            btnEditMouseScore.Enabled = True
            btnEditMouseScore.Font = New Font(btnEditMouseScore.Font, FontStyle.Bold)

            AcceptButton = btnEditMouseScore

        Else
            MsgBox("Cannot edit because more than one mouse score has been selected. Please choose one to edit.", MsgBoxStyle.Critical, "Failed")
        End If

    End Sub

    ''' <summary>
    ''' Deletes every selected score by the id in the first column of its bound row, after the same
    ''' three checks as mouse deletion but with no dependency check, then reloads the scores with
    ''' searchMouseScoreCMD.
    ''' </summary>
    Private Sub DeleteMouseScore_Click(sender As Object, e As EventArgs) Handles DeleteMouseScore.Click

        If gridDBMouseScores.RowCount = 0 Then
            MsgBox("Cannot delete, mouse table data is empty", MsgBoxStyle.Critical, "Failed")
            Exit Sub
        ElseIf gridDBMouseScores.SelectedRows.Count = 0 Then
            MsgBox("Cannot delete, select the table data to be deleted.", MsgBoxStyle.Critical, "Failed")
            Exit Sub
        ElseIf MsgBox("Are you sure you want to delete the chosen mouse?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Please confirm") = MsgBoxResult.No Then
            Exit Sub
        Else
            For Each row As DataGridViewRow In gridDBMouseScores.SelectedRows
                If row.Selected = True Then
                    WriteDB("delete from mouseScore where id='" & row.DataBoundItem(0).ToString & "'")
                End If
            Next

            LoadMouseScores(searchMouseScoreCMD)
        End If

    End Sub

    ''' <summary>
    ''' Saves the edited score to the row chosenMouseScoreID. The numbers are parsed first, then the
    ''' required boxes are checked, then the user confirms, and the mouse text must resolve through
    ''' assignMouseScore before anything is written.
    ''' </summary>
    Private Sub btnEditMouseScore_Click(sender As Object, e As EventArgs) Handles btnEditMouseScore.Click


        Dim DateOfMouseString As String = Format(dateOfMouseScore.Value, "yyyy-MM-dd")
        Dim mouseTable As New DataTable

        Dim motoricScoreNumber As Double
        Dim weightNumber As Double

        ' Either separator the user types is swapped to decimalSeparator before CDbl, so with ","
        ' both 24.7 and 24,7 become the number 24.7.
        If decimalSeparator = "," Then
            motoricScoreNumber = CDbl(Replace(txtbMotoricScore.Text, ".", decimalSeparator))
            weightNumber = CDbl(Replace(txtbWeight.Text, ".", decimalSeparator))
        ElseIf decimalSeparator = "." Then
            motoricScoreNumber = CDbl(Replace(txtbMotoricScore.Text, ",", decimalSeparator))
            weightNumber = CDbl(Replace(txtbWeight.Text, ",", decimalSeparator))
        End If

        ' A failed check returns before any write, leaving the form in edit mode with its values.
        If txtbNewMouseScoreMouse.Text = "" Then
            MessageBox.Show("Mouse number has not been filled.", "Failed")
            Exit Sub
        ElseIf txtbMotoricScore.Text = "" Then
            MessageBox.Show("Motoric score has not been filled.", "Failed")
            Exit Sub
        ElseIf txtbWeight.Text = "" Then
            MessageBox.Show("Weight has not been filled.", "Failed")
            Exit Sub
        ElseIf txtbIncontinence.Text = "" Then
            MessageBox.Show("Incontinence has not been filled.", "Failed")
            Exit Sub
        ElseIf txtbBehavior.Text = "" Then
            MessageBox.Show("Behavior has not been filled.", "Failed")
            Exit Sub
        End If

        If MessageBox.Show("Are following edit data correct?" + Environment.NewLine + " " + Environment.NewLine +
                           "User's mouse number:   " + txtbNewMouseScoreMouse.Text + Environment.NewLine +
                           "Date of mouse score:   " + DateOfMouseString + Environment.NewLine +
                           "Weight:    " + CStr(weightNumber) + Environment.NewLine +
                           "Motoric score:  " + CStr(motoricScoreNumber) + Environment.NewLine +
                           "Incontinence:   " + txtbIncontinence.Text + Environment.NewLine +
                           "Behavior:    " + txtbBehavior.Text + Environment.NewLine +
                           "Notes:    " + TxtBNotesMS.Text + Environment.NewLine +
                           "Mouse Score ID:  " + CStr(chosenMouseScoreID),
                           "Please confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then


            ' assignMouseScore looks up the entered mouse; no row means the mouse does not exist
            ' and the update is skipped.
            mouseTable = assignMouseScore(txtbNewMouseScoreMouse.Text)

            Dim mouseID As Integer
            If mouseTable.Rows.Count > 0 Then
                mouseID = CInt(mouseTable.Rows(0).ItemArray(0).ToString)
            Else
                MessageBox.Show("Err004 Mouse number doesn't exist!", "Failed to assign the mouse number to database.")
                Exit Sub
            End If

            ' The Doubles are concatenated as text in the current culture and may carry a comma;
            ' SQLite's replace() in the statement turns it into a point, so weight 24.7 sent as
            ' '24,7' is stored as 24.7.
            WriteDB("update mouseScore set date='" & DateOfMouseString & "', weight= replace('" & weightNumber & "', ',' , '.'), motoricScore= replace('" & motoricScoreNumber &
                "', ',' , '.'), incontinence='" & Replace(txtbIncontinence.Text, "'", "''") & "', behavior='" & Replace(txtbBehavior.Text, "'", "''") & "', notes='" & Replace(TxtBNotesMS.Text, "'", "''") & "'" &
                " WHERE id='" & chosenMouseScoreID & "'")


            LoadMouseScores(searchMouseScoreCMD)

            txtbNewMouseScoreMouse.Clear()
            txtbWeight.Clear()

            txtbMotoricScore.Clear()
            txtbIncontinence.Clear()
            txtbBehavior.Clear()
            TxtBNotesMS.Clear()
            dateOfMouseScore.Value = DateTime.Now

            ' PutWeight, CheckMotoricScore and InitialWeight go back to 0 and the hint is cleared,
            ' so the next score entry does not carry this mouse's values.
            LblHintInitWeight.Text = ""
            PutWeight = 0
            CheckMotoricScore = 0
            InitialWeight = 0
            txtbNewMouseScoreMouse.ReadOnly = False

            btnNewMouseScore.Enabled = True
            btnLoadMouseScores.Enabled = True
            btnEditMouseScore.Enabled = False
            btnEditMouseScore.Font = New Font(btnEditMouseScore.Font, FontStyle.Regular)

            AcceptButton = Nothing


        Else
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Right-click handler for the procedure grid, with the same single-selection and header-row
    ''' rules as the score grid, filling the procedure ...Ram fields read by EditProcedure_Click.
    ''' </summary>
    Private Sub gridDBProcedures_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles gridDBProcedures.CellMouseDown

        If gridDBProcedures.SelectedRows.Count = 1 Then
            If e.Button = MouseButtons.Right Then
                If e.RowIndex >= 0 Then

                    gridDBProcedures.CurrentCell = gridDBProcedures(e.ColumnIndex, e.RowIndex)


                    Dim rowindex As Integer
                    With gridDBProcedures
                        If e.RowIndex >= 0 Then
                            rowindex = .CurrentRow.Index
                            Try
                                procedureIDRam = .Rows(rowindex).Cells("id").Value.ToString
                                mouseAutoIDProcedureRam = .Rows(rowindex).Cells("mouseAutoID").Value.ToString
                                dateOfProcedureRam = .Rows(rowindex).Cells("dateOfProcedure").Value.ToString
                                PnotesRam = .Rows(rowindex).Cells("notes").Value.ToString
                                procedureTypeRam = .Rows(rowindex).Cells("procedure").Value.ToString

                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        End If
                    End With
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Enters procedure-edit mode for the copied procedure. The buttons are switched before the
    ''' subproject lookup, so they stay switched even when the lookup fails and the handler exits
    ''' early.
    ''' </summary>
    Private Sub EditProcedure_Click(sender As Object, e As EventArgs) Handles EditProcedure.Click

        If gridDBProcedures.SelectedRows.Count = 1 Then

            ' The procedure type name is kept in preselectProcedure and flagged by
            ' preselectProcedure_Boolean, alongside chosenProcedureID for the later update.
            preselectProcedure_Boolean = True
            chosenProcedureID = CInt(procedureIDRam)
            preselectProcedure = procedureTypeRam

            txtbMouseForProcedure.Text = mouseAutoIDProcedureRam

            txtbMouseForProcedure.ReadOnly = True

            DateOfProcedure.Value = CDate(dateOfProcedureRam)

            txtbNotesP.Text = PnotesRam

            btnNewProcedure.Enabled = False
            btnLoadProcedure.Enabled = False
            btnEditProcedure.Enabled = True
            btnEditProcedure.Font = New Font(btnEditProcedure.Font, FontStyle.Bold)

            Dim subprojectTable As New DataTable

            ' assignSubprojectToMouseProcedure returns the mouse's subproject; its second column
            ' holds the name matched against cmbSubprojects below.
            subprojectTable = assignSubprojectToMouseProcedure(txtbMouseForProcedure.Text)
            Dim chosenSubprojectForProcedure As String
            If subprojectTable.Rows.Count > 0 Then
                chosenSubprojectForProcedure = subprojectTable.Rows(0).ItemArray(1).ToString

            Else
                ' Comparing a String with Nothing is true for an empty string in VB, so an empty
                ' mouse box re-enables the subproject choice instead of showing the error.
                If txtbMouseForProcedure.Text = Nothing Then
                    cmbSubprojects.DropDownStyle = ComboBoxStyle.DropDownList
                    cmbSubprojects.Enabled = True
                Else
                    MessageBox.Show("Err005; Couldn't assign a subproject to the chosen mouse.", "Failed to assign the procedure type to database")
                End If

                Exit Sub
            End If

            ' The subproject follows from the mouse, so it is selected by exact name and then
            ' locked as a display.
            cmbSubprojects.SelectedIndex = cmbSubprojects.FindStringExact(chosenSubprojectForProcedure)
            cmbSubprojects.DropDownStyle = ComboBoxStyle.Simple
            cmbSubprojects.Enabled = False

            ' The procedure is picked by exact name only after the subproject is set; a name not
            ' in the list gives -1 and clears the selection.
            ListBoxAvailableProcedures.SelectedIndex = ListBoxAvailableProcedures.FindStringExact(preselectProcedure)

            AcceptButton = btnEditProcedure

        Else
            MsgBox("Cannot edit because more than one procedure has been selected. Please choose one to edit.", MsgBoxStyle.Critical, "Failed")
        End If

    End Sub

    ''' <summary>
    ''' Deletes every selected procedure by the id in the first column of its bound row, with no
    ''' dependency check, then reloads the list with searchProcedureCMD.
    ''' </summary>
    Private Sub DeleteProcedure_Click(sender As Object, e As EventArgs) Handles DeleteProcedure.Click


        If gridDBProcedures.RowCount = 0 Then
            MsgBox("Cannot delete, procedure table data is empty", MsgBoxStyle.Critical, "Failed")
            Exit Sub
        ElseIf gridDBProcedures.SelectedRows.Count = 0 Then
            MsgBox("Cannot delete, select the table data to be deleted.", MsgBoxStyle.Critical, "Failed")
            Exit Sub
        ElseIf MsgBox("Are you sure you want to delete the chosen procedure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Please confirm") = MsgBoxResult.No Then
            Exit Sub
        Else
            For Each row As DataGridViewRow In gridDBProcedures.SelectedRows
                If row.Selected = True Then
                    WriteDB("delete from procedure where id='" & row.DataBoundItem(0).ToString & "'")
                End If
            Next

            LoadProcedures(searchProcedureCMD)
        End If

    End Sub

    ''' <summary>
    ''' Writes the edited mouse, procedure type, date, notes and antagonist to the procedure row
    ''' chosenProcedureID, then leaves edit mode and reloads the procedures.
    ''' </summary>
    Private Sub btnEditProcedure_Click(sender As Object, e As EventArgs) Handles btnEditProcedure.Click
        Dim procedureDateToPass = Format(DateOfProcedure.Value, "yyyy-MM-dd")
        Dim tempDTMouseID As New DataTable
        Dim tempDTProcedureTypeID As New DataTable

        'Data verification and assign database ID
        If txtbMouseForProcedure.Text = "" Then
            MessageBox.Show("Mouse auto ID has not been filled.", "Failed")
            Exit Sub
        End If
        ' chosenProcedure = Nothing is also true for an empty string, so either case stops here.
        If chosenProcedure = Nothing Then
            MessageBox.Show("Please choose a procedure.", "Failed")
            Exit Sub
        End If

        If MessageBox.Show("Are following input data correct?" + Environment.NewLine + " " + Environment.NewLine + "Mouse Auto ID:   " + txtbMouseForProcedure.Text + Environment.NewLine + "Procedure type:   " + chosenProcedure + Environment.NewLine + "Date of procedure:    " + procedureDateToPass + Environment.NewLine + "Notes:  " + txtbNotesP.Text + Environment.NewLine + "Antagonist:   " + txtbAntagonist.Text, "Please confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        'Determine mouse id
        tempDTMouseID = assignMouseScore(txtbMouseForProcedure.Text)
        ' The mouse is resolved with the same lookup the score edit uses; the first column is
        ' taken as its id and converted to Integer on assignment.
        Dim mouseAutoIDForProcedure As Integer
        If tempDTMouseID.Rows.Count > 0 Then
            mouseAutoIDForProcedure = tempDTMouseID.Rows(0).ItemArray(0).ToString
        Else
            MessageBox.Show("Mouse auto ID doesn't exist!", "Failed to assign the mouse to database.")
            Exit Sub
        End If
        ' The procedure name is resolved to its type id the same way; no matching row stops the
        ' update.
        tempDTProcedureTypeID = assignProcedureType(chosenProcedure)
        Dim chosenProcedureTypeIDForProcedure As Integer
        If tempDTProcedureTypeID.Rows.Count > 0 Then
            chosenProcedureTypeIDForProcedure = tempDTProcedureTypeID.Rows(0).ItemArray(0).ToString
        Else
            MessageBox.Show("Please choose a proper subproject and procedure.", "Failed to assign the procedure type to database")
            Exit Sub
        End If

        'Writes procedure to db
        WriteDB("update procedure set mouseAutoID_id='" & mouseAutoIDForProcedure & "', procedureType_id='" & chosenProcedureTypeIDForProcedure & "', DateOfProcedure='" & procedureDateToPass & "', notes='" & Replace(txtbNotesP.Text, "'", "''") & "', antagonist='" & Replace(txtbAntagonist.Text, "'", "''") & "' WHERE id='" & chosenProcedureID & "'")
        ' The reset follows the write; the subproject combo is unlocked for new entries and the
        ' grid is reloaded last.
        txtbNotesP.Clear()
        txtbMouseForProcedure.Clear()
        cmbSubprojects.DropDownStyle = ComboBoxStyle.DropDownList
        cmbSubprojects.Enabled = True
        DateOfProcedure.Value = DateTime.Now
        txtbMouseForProcedure.ReadOnly = False

        btnNewProcedure.Enabled = True
        btnLoadProcedure.Enabled = True
        btnEditProcedure.Enabled = False
        btnEditProcedure.Font = New System.Drawing.Font(btnEditProcedure.Font, FontStyle.Regular)
        Me.AcceptButton = Nothing

        LoadProcedures(searchProcedureCMD)
    End Sub

End Class
