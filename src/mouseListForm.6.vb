Partial Public Class mouseListForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private Sub btnEditProcedure_Click(sender As Object, e As EventArgs) Handles btnEditProcedure.Click
        ' The yyyy-MM-dd pattern gives a fixed-width text date, so the same string appears in the
        ' confirmation and is written to the database.
        Dim procedureDateToPass = Format(DateOfProcedure.Value, "yyyy-MM-dd")
        Dim tempDTMouseID As New DataTable
        Dim tempDTProcedureTypeID As New DataTable

        'Data verification and assign database ID
        If txtbMouseForProcedure.Text = "" Then
            MessageBox.Show("Mouse auto ID has not been filled.", "Failed")
            Exit Sub
        End If
        ' With a String, = Nothing is also true for "", so an empty selection is rejected as well.
        If chosenProcedure = Nothing Then
            MessageBox.Show("Please choose a procedure.", "Failed")
            Exit Sub
        End If

        ' Only an explicit Yes continues, and it comes before any lookup or write.
        If MessageBox.Show("Are following input data correct?" + Environment.NewLine + " " + Environment.NewLine + "Mouse Auto ID:   " + txtbMouseForProcedure.Text + Environment.NewLine + "Procedure type:   " + chosenProcedure + Environment.NewLine + "Date of procedure:    " + procedureDateToPass + Environment.NewLine + "Notes:  " + txtbNotesP.Text + Environment.NewLine + "Antagonist:   " + txtbAntagonist.Text, "Please confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        'Determine mouse id
        tempDTMouseID = assignMouseScore(txtbMouseForProcedure.Text)
        Dim mouseAutoIDForProcedure As Integer
        If tempDTMouseID.Rows.Count > 0 Then
            ' The first column of the first row is converted implicitly to Integer, so non-numeric
            ' text there throws.
            mouseAutoIDForProcedure = tempDTMouseID.Rows(0).ItemArray(0).ToString
        Else
            MessageBox.Show("Mouse auto ID doesn't exist!", "Failed to assign the mouse to database.")
            Exit Sub
        End If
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
        ' The form returns to new-entry state only after the write.
        txtbNotesP.Clear()
        txtbMouseForProcedure.Clear()
        cmbSubprojects.DropDownStyle = ComboBoxStyle.DropDownList
        cmbSubprojects.Enabled = True
        DateOfProcedure.Value = DateTime.Now
        txtbMouseForProcedure.ReadOnly = False

        btnNewProcedure.Enabled = True
        btnLoadProcedure.Enabled = True
        ' Edit is switched off and Enter no longer triggers any button.
        btnEditProcedure.Enabled = False
        btnEditProcedure.Font = New System.Drawing.Font(btnEditProcedure.Font, FontStyle.Regular)
        Me.AcceptButton = Nothing

        ' Reloading with the last search keeps the list filtered the same way while showing the
        ' updated row.
        LoadProcedures(searchProcedureCMD)
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally runs the base disposal even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
