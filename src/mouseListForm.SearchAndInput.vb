Imports System.Data.SQLite

Partial Public Class mouseListForm
    Inherits Form

    ''' <summary>
    ''' Fills the three read-only fields from the procedure picked in the list. Analgesia and
    ''' anaesthesia each come from the first row of their own lookup by procedure name. The
    ''' antagonist is then derived from the anaesthesia text alone, so the anaesthesia lookup has to
    ''' run before that step.
    ''' </summary>
    Private Sub ListBoxAvailableProcedures_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBoxAvailableProcedures.SelectedIndexChanged

        txtbAvailableAnasthesia.Clear()
        txtbAvailableAnalgesia.Clear()
        txtbAntagonist.Clear()

        ' chosenProcedure is form-level state; txtbMouseForProcedure_LostFocus resets it to
        ' Nothing when the subproject is taken from a mouse.
        chosenProcedure = ListBoxAvailableProcedures.Text

        Dim dat As New DataTable


        ' Only the analgesia column of the first returned row is shown; any further rows for the
        ' same procedure are ignored.
        dat = loadAnalgesia(chosenProcedure)

        ' An empty result shows the placeholder -none- instead of a blank box, the same text the
        ' antagonist uses for no value.
        If dat.Rows.Count < 1 Then
            txtbAvailableAnalgesia.Text = "-none-"
        Else
            txtbAvailableAnalgesia.Text = dat.Rows(0).Item("analgesia").ToString
        End If

        dat = loadAnasthesia(chosenProcedure)

        If dat.Rows.Count < 1 Then
            txtbAvailableAnasthesia.Text = "-none-"
        Else
            txtbAvailableAnasthesia.Text = dat.Rows(0).Item("anasthesia").ToString
        End If

        ' Exact, case-sensitive comparison: only the anaesthesia text MMF yields the antagonist
        ' AFN. Every other value, including the -none- placeholder, gives -none-.
        If txtbAvailableAnasthesia.Text = "MMF" Then
            txtbAntagonist.Text = "AFN"
        Else
            txtbAntagonist.Text = "-none-"
        End If

    End Sub
    ''' <summary>
    ''' In subproject mode the box is locked and shows chosenSubproject only as a label; the query
    ''' filters by chosenSubprojectID and ignores this text. Writing the text here, or clearing it
    ''' when the mode is left, raises TextChanged when the text actually changes, and so rebuilds
    ''' searchMouseCMD.
    ''' </summary>
    Private Sub RadioButtonSearchMiceSubproject_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonSearchMiceSubproject.CheckedChanged
        If RadioButtonSearchMiceSubproject.Checked = True Then
            txtBSearchMouse.ReadOnly = True
            txtBSearchMouse.Text = chosenSubproject
        Else
            txtBSearchMouse.ReadOnly = False
            txtBSearchMouse.Clear()
        End If
    End Sub
    ''' <summary>
    ''' These handlers only rebuild searchMouseCMD for the new mode; nothing is queried until
    ''' btnSearchMouse_Click runs the command. CheckedChanged fires on the button losing the check
    ''' as well as on the one gaining it.
    ''' </summary>
    Private Sub RadioButtonSearchPrivateNumber_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonSearchPrivateNumber.CheckedChanged
        Call txtBSearchMouse_TextChanged(sender, e)
    End Sub
    Private Sub RadioButtonSearchAutoID_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonSearchAutoID.CheckedChanged
        Call txtBSearchMouse_TextChanged(sender, e)
    End Sub
    Private Sub RadioButtonSearchExperiment_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonSearchExperiment.CheckedChanged
        Call txtBSearchMouse_TextChanged(sender, e)
    End Sub
    ''' <summary>
    ''' Builds searchMouseCMD but never runs it. The choice is alive or dead mice, set by checkbox,
    ''' and one of four search modes, set by radio button. When neither checkbox is checked, or no
    ''' radio button is, the previous command is kept. Every variant restricts rows to
    ''' chosenLicenseID.
    ''' </summary>
    Private Sub txtBSearchMouse_TextChanged(sender As Object, e As EventArgs) Handles txtBSearchMouse.TextChanged
        ' Comparing a string with Nothing is true for the empty string, so the Search... cue
        ' banner is set whenever the box is empty; both branches set Normal casing.
        If txtBSearchMouse.Text = Nothing Then
            txtBSearchMouse.CharacterCasing = Windows.Forms.CharacterCasing.Normal
            SendMessage(txtBSearchMouse.Handle, EM_SETCUEBANNER, 0, "Search...")
        Else
            txtBSearchMouse.CharacterCasing = Windows.Forms.CharacterCasing.Normal
        End If

        ' Single quotes are doubled so the text stays inside the SQL string literal it is pasted
        ' into, e.g. ab'c becomes ab''c.
        Dim searchText As String = Replace(txtBSearchMouse.Text, "'", "''")

        ' Alive list: seven columns, and only mice whose dateOfDeath is NULL.
        If CheckBoxActiveMouse.Checked = True Then 'this case the display of alive mice is chosen
            If RadioButtonSearchPrivateNumber.Checked = True Then
                If txtBSearchMouse.Text = Nothing Then
                    searchMouseCMD = "select mouse.mouseAutoID, mouse.mouseNumber, mouse.experiment, mouse.dateOfBirth, mouse.genModified, genotype.genotype, subproject.subproject from mouse JOIN genotype JOIN subproject JOIN license ON mouse.genotype_id = genotype.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id WHERE license.id= " & chosenLicenseID & " AND mouse.dateOfDeath Is NULL order by mouseNumber"
                Else
                    ' LIKE with % on both sides is a substring match: the text 10 finds mouse
                    ' numbers such as 101 and 210.
                    searchMouseCMD = "SELECT mouse.mouseAutoID, mouse.mouseNumber, mouse.experiment, mouse.dateOfBirth, mouse.genModified, genotype.genotype, subproject.subproject FROM mouse JOIN genotype JOIN subproject JOIN license ON mouse.genotype_id = genotype.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id WHERE mouse.mouseNumber Like '%" & searchText & "%' AND license.id= " & chosenLicenseID & " AND mouse.dateOfDeath Is NULL order by mouseNumber"
                End If
            End If
            If RadioButtonSearchAutoID.Checked = True Then
                If txtBSearchMouse.Text = Nothing Then
                    searchMouseCMD = "select mouse.mouseAutoID, mouse.mouseNumber, mouse.experiment, mouse.dateOfBirth, mouse.genModified, genotype.genotype, subproject.subproject from mouse JOIN genotype JOIN subproject JOIN license ON mouse.genotype_id = genotype.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id WHERE license.id= " & chosenLicenseID & " AND mouse.dateOfDeath Is NULL order by mouse.mouseAutoID"
                Else
                    ' The auto ID is matched as a substring too, so 02 finds both 102 and 1020;
                    ' btnSearchMouse_Click loads details only when exactly one row comes back.
                    searchMouseCMD = "SELECT mouse.mouseAutoID, mouse.mouseNumber, mouse.experiment, mouse.dateOfBirth, mouse.genModified, genotype.genotype, subproject.subproject FROM mouse JOIN genotype JOIN subproject JOIN license ON mouse.genotype_id = genotype.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id WHERE mouse.mouseAutoID Like '%" & searchText & "%' AND license.id= " & chosenLicenseID & " AND mouse.dateOfDeath Is NULL order by mouse.mouseAutoID"
                End If
            End If
            ' Subproject mode ignores the search text and filters by chosenSubprojectID instead.
            If RadioButtonSearchMiceSubproject.Checked = True Then
                searchMouseCMD = "SELECT mouse.mouseAutoID, mouse.mouseNumber, mouse.experiment, mouse.dateOfBirth, mouse.genModified, genotype.genotype, subproject.subproject FROM mouse JOIN genotype JOIN subproject JOIN license ON mouse.genotype_id = genotype.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id WHERE subproject.id = " & chosenSubprojectID & " AND license.id= " & chosenLicenseID & " AND mouse.dateOfDeath Is NULL order by mouseNumber"
            End If
            If RadioButtonSearchExperiment.Checked = True Then
                ' No separate empty-text form: with empty text the pattern is %%, which matches
                ' every mouse whose experiment is not NULL.
                searchMouseCMD = "SELECT mouse.mouseAutoID, mouse.mouseNumber, mouse.experiment, mouse.dateOfBirth, mouse.genModified, genotype.genotype, subproject.subproject FROM mouse JOIN genotype JOIN subproject JOIN license ON mouse.genotype_id = genotype.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id WHERE mouse.experiment Like '%" & searchText & "%' AND license.id= " & chosenLicenseID & " AND mouse.dateOfDeath Is NULL order by mouseNumber"
            End If

        ElseIf CheckBoxPassiveMouse.Checked = True Then 'this case the display of dead mice is chosen
            ' Dead list: no dateOfDeath condition. Instead an inner join on termination adds
            ' dateOfDeath and termination as two more columns. Mice without a matching termination
            ' row drop out, and that is what restricts this list.
            If RadioButtonSearchPrivateNumber.Checked = True Then
                If txtBSearchMouse.Text = Nothing Then
                    searchMouseCMD = "select mouse.mouseAutoID, mouse.mouseNumber, mouse.experiment, mouse.dateOfBirth, mouse.genModified, genotype.genotype, subproject.subproject, mouse.dateOfDeath, termination.termination from mouse JOIN genotype JOIN subproject JOIN license JOIN termination ON mouse.genotype_id = genotype.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id And mouse.termination_id = termination.id WHERE license.id= " & chosenLicenseID & " order by mouse.mouseNumber"
                Else
                    searchMouseCMD = "select mouse.mouseAutoID, mouse.mouseNumber, mouse.experiment, mouse.dateOfBirth, mouse.genModified, genotype.genotype, subproject.subproject, mouse.dateOfDeath, termination.termination from mouse JOIN genotype JOIN subproject JOIN license JOIN termination ON mouse.genotype_id = genotype.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id And mouse.termination_id = termination.id WHERE mouse.mouseNumber Like '%" & searchText & "%' AND license.id= " & chosenLicenseID & " order by mouse.mouseNumber"
                End If
            End If
            If RadioButtonSearchAutoID.Checked = True Then
                If txtBSearchMouse.Text = Nothing Then
                    searchMouseCMD = "select mouse.mouseAutoID, mouse.mouseNumber, mouse.experiment, mouse.dateOfBirth, mouse.genModified, genotype.genotype, subproject.subproject, mouse.dateOfDeath, termination.termination from mouse JOIN genotype JOIN subproject JOIN license JOIN termination ON mouse.genotype_id = genotype.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id And mouse.termination_id = termination.id WHERE license.id= " & chosenLicenseID & " order by mouse.mouseAutoID"
                Else
                    searchMouseCMD = "select mouse.mouseAutoID, mouse.mouseNumber, mouse.experiment, mouse.dateOfBirth, mouse.genModified, genotype.genotype, subproject.subproject, mouse.dateOfDeath, termination.termination from mouse JOIN genotype JOIN subproject JOIN license JOIN termination ON mouse.genotype_id = genotype.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id And mouse.termination_id = termination.id WHERE mouse.mouseAutoID Like '%" & searchText & "%' AND license.id= " & chosenLicenseID & " order by mouse.mouseAutoID"
                End If
            End If
            If RadioButtonSearchMiceSubproject.Checked = True Then
                ' Here the subproject results are ordered by auto ID, not by mouse number as in
                ' the alive list.
                searchMouseCMD = "SELECT mouse.mouseAutoID, mouse.mouseNumber, mouse.experiment, mouse.dateOfBirth, mouse.genModified, genotype.genotype, subproject.subproject, mouse.dateOfDeath, termination.termination FROM mouse JOIN genotype JOIN subproject JOIN license JOIN termination ON mouse.genotype_id = genotype.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id And mouse.termination_id = termination.id WHERE subproject.id = " & chosenSubprojectID & " AND license.id= " & chosenLicenseID & " order by mouse.mouseAutoID"
            End If
            If RadioButtonSearchExperiment.Checked = True Then
                If txtBSearchMouse.Text = Nothing Then
                    ' With empty text this variant sorts by experiment; with a search text the one
                    ' below sorts by auto ID.
                    searchMouseCMD = "select mouse.mouseAutoID, mouse.mouseNumber, mouse.experiment, mouse.dateOfBirth, mouse.genModified, genotype.genotype, subproject.subproject, mouse.dateOfDeath, termination.termination from mouse JOIN genotype JOIN subproject JOIN license JOIN termination ON mouse.genotype_id = genotype.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id And mouse.termination_id = termination.id WHERE license.id= " & chosenLicenseID & " order by mouse.experiment"
                Else
                    searchMouseCMD = "select mouse.mouseAutoID, mouse.mouseNumber, mouse.experiment, mouse.dateOfBirth, mouse.genModified, genotype.genotype, subproject.subproject, mouse.dateOfDeath, termination.termination from mouse JOIN genotype JOIN subproject JOIN license JOIN termination ON mouse.genotype_id = genotype.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id And mouse.termination_id = termination.id WHERE mouse.experiment Like '%" & searchText & "%' AND license.id= " & chosenLicenseID & " order by mouse.mouseAutoID"
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Runs whatever searchMouseCMD holds, so txtBSearchMouse_TextChanged must have built it for
    ''' the current settings. The result fills the mouse grid, and a single hit in private-number or
    ''' auto-ID mode also fills the procedure and score grids. The assigned-mice counter for the
    ''' chosen subproject is refreshed at the end in every case.
    ''' </summary>
    Private Sub btnSearchMouse_Click(sender As Object, e As EventArgs) Handles btnSearchMouse.Click

        Dim dat As New DataTable
        Dim dtMouseList As New DataTable
        Dim searchText As String = Replace(txtBSearchMouse.Text, "'", "''")


        dat = ReadDB(searchMouseCMD)

        If dat.Rows.Count > 0 Then

            ' The alive and dead queries return seven and nine columns; the grid is unbound before
            ' the new table is bound to it.
            gridDBMouseList.DataSource = Nothing
            gridDBMouseList.DataSource = dat

            ' Only the dead query returns a termination column; in alive mode a lookup of that
            ' column by name would find none.
            If CheckBoxPassiveMouse.Checked = True Then
                gridDBMouseList.Columns("termination").AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            End If

        Else
            ' No rows empties the grid rather than leaving the previous result.
            gridDBMouseList.DataSource = Nothing
        End If

        ' Detail grids load only for exactly one hit. With zero or several hits, or in subproject
        ' or experiment mode, they keep their earlier content. The detail queries repeat the same
        ' substring match and license filter but carry no alive or dead condition.
        If dat.Rows.Count = 1 Then
            If RadioButtonSearchPrivateNumber.Checked = True Then
                searchProcedureCMD = "select procedure.id, mouse.mouseAutoID, mouse.mouseNumber, procedureType.procedure, procedure.dateOfProcedure, procedure.antagonist, anasthesiaType.anasthesia, postsurgeryAnalgesia.analgesia, procedure.notes FROM procedure JOIN mouse JOIN procedureType JOIN anasthesiaType JOIN postsurgeryAnalgesia JOIN subproject JOIN license ON procedure.mouseAutoID_id = mouse.mouseAutoID AND procedure.procedureType_id = procedureType.id AND procedureType.anasthesiaType_id = anasthesiaType.id AND procedureType.postsurgeryAnalgesia_id=postsurgeryAnalgesia.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id WHERE mouse.mouseNumber LIKE '%" & searchText & "%' AND license.id =" & chosenLicenseID & " ORDER BY dateOfProcedure"
                Call LoadProcedures(searchProcedureCMD)
                searchMouseScoreCMD = "SELECT mouseScore.id,  mouse.mouseAutoID, mouse.mouseNumber, mouseScore.date, mouseScore.weight, mouseScore.motoricScore, mouseScore.incontinence, mouseScore.behavior, mouseScore.notes from mouseScore JOIN mouse JOIN subproject JOIN license ON mouseScore.mouseAutoID_id = mouse.mouseAutoID And mouse.subproject_id = subproject.id And subproject.license_id = license.id WHERE mouse.mouseNumber LIKE '%" & searchText & "%' AND license.id= " & chosenLicenseID & " ORDER BY mouseScore.date"
                Call LoadMouseScores(searchMouseScoreCMD)
            ElseIf RadioButtonSearchAutoID.Checked = True Then
                searchProcedureCMD = "select procedure.id, mouse.mouseAutoID, mouse.mouseNumber, procedureType.procedure, procedure.dateOfProcedure, procedure.antagonist, anasthesiaType.anasthesia, postsurgeryAnalgesia.analgesia, procedure.notes FROM procedure JOIN mouse JOIN procedureType JOIN anasthesiaType JOIN postsurgeryAnalgesia JOIN subproject JOIN license ON procedure.mouseAutoID_id = mouse.mouseAutoID AND procedure.procedureType_id = procedureType.id AND procedureType.anasthesiaType_id = anasthesiaType.id AND procedureType.postsurgeryAnalgesia_id=postsurgeryAnalgesia.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id WHERE mouse.mouseAutoID LIKE '%" & searchText & "%' AND license.id =" & chosenLicenseID & " ORDER BY dateOfProcedure"
                Call LoadProcedures(searchProcedureCMD)
                searchMouseScoreCMD = "SELECT mouseScore.id,  mouse.mouseAutoID, mouse.mouseNumber, mouseScore.date, mouseScore.weight, mouseScore.motoricScore, mouseScore.incontinence, mouseScore.behavior, mouseScore.notes from mouseScore JOIN mouse JOIN subproject JOIN license ON mouseScore.mouseAutoID_id = mouse.mouseAutoID And mouse.subproject_id = subproject.id And subproject.license_id = license.id WHERE mouse.mouseAutoID LIKE '%" & searchText & "%' AND license.id= " & chosenLicenseID & " ORDER BY mouseScore.date"
                Call LoadMouseScores(searchMouseScoreCMD)
            End If
        End If

        'fill available Mice Boxes
        dtMouseList = loadMouseList(chosenSubprojectID)
        ' The count comes from loadMouseList for chosenSubprojectID, whatever search was just run.
        ' The colour helper's return value, the mice left, is not used here, unlike in
        ' btnNewMouse_Click.
        MiceNumAssigned = dtMouseList.Rows.Count
        TextBMiceNumberAssigned.Text = MiceNumAssigned
        Call ChangeColorMiceNumberAssigned(MaxMiceNum, MiceNumAssigned)

    End Sub
    ''' <summary>
    ''' Any row returned for the typed auto ID means it is taken. Clearing the box makes the
    ''' empty-ID check in btnNewMouse_Click block the insert.
    ''' </summary>
    Private Sub txtbMouseAutoID_LostFocus(sender As Object, e As EventArgs) Handles txtbMouseAutoID.LostFocus

        If assignMouseAutoID(txtbMouseAutoID.Text).Rows.Count > 0 Then
            MessageBox.Show("Mouse ID already exists!", "Choose another ID.", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            txtbMouseAutoID.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Adds one mouse. It checks the required inputs and the mice-left limit, asks for confirmation
    ''' of a summary, and resolves genotype and subproject names to IDs. It then inserts the row,
    ''' clears the per-mouse fields and reruns the search so the grid and counter show the new
    ''' mouse.
    ''' </summary>
    Private Sub btnNewMouse_Click(sender As Object, e As EventArgs) Handles btnNewMouse.Click

        Dim chosenDoB As String = Format(DateOfBirth.Value, "yyyy-MM-dd")
        Dim subprojectID As String
        Dim chosenGenotypeList As New DataTable


        ' MLeft is the number of mice still allowed, as returned by ChangeColorMiceNumberAssigned,
        ' which also recolours the counter. A maximum of 10 with 10 assigned gives 0, which blocks
        ' the insert below.
        MLeft = ChangeColorMiceNumberAssigned(MaxMiceNum, MiceNumAssigned)

        'Check if everything required is specified.
        If txtbMouseAutoID.Text = "" Then
            ' A duplicate ID has already been cleared by txtbMouseAutoID_LostFocus, so it also
            ' ends here.
            MessageBox.Show("Mouse auto ID has not been filled.", "Failed")
            Exit Sub
        ElseIf txtBSubprojectNewMouse.Text = "" Then
            MessageBox.Show("Load a subproject first.", "Failed")
        ElseIf MLeft = 0 Then
            MessageBox.Show("Max number of mice already assigned!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        ElseIf CmbGMO.Text = Nothing Then
            MessageBox.Show("Please specify a GMO.")
            Exit Sub
        ElseIf cmbGenotype.Text = Nothing Then
            MessageBox.Show("Please specify a genotype.")
            Exit Sub
        ElseIf MessageBox.Show("Are following input data correct?" & System.Environment.NewLine _
                               & " " & System.Environment.NewLine _
                               & "Mouse Auto ID:   " & txtbMouseAutoID.Text & System.Environment.NewLine _
                               & "User's mouse number (optional):   " & txtbMouseNumber.Text & System.Environment.NewLine _
                               & "Experiment (optional):   " & TxtBExperiment.Text & System.Environment.NewLine _
                               & "Genotype:    " & cmbGenotype.Text & System.Environment.NewLine _
                               & "Subproject:  " & txtBSubprojectNewMouse.Text & System.Environment.NewLine _
                               & "Date of birth:   " & Format(DateOfBirth.Value, "yyyy-MM-dd") & System.Environment.NewLine _
                               & "GMO:   " & CmbGMO.Text, "Please confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            ' Genotype and subproject are looked up by name, and the first column of the first
            ' matching row is taken as the foreign-key ID.
            chosenGenotypeList = assignGenotype(cmbGenotype.Text)
            chosenGenotype = chosenGenotypeList.Rows(0).ItemArray(0).ToString
            subprojectID = assignSubproject(txtBSubprojectNewMouse.Text).Rows(0).ItemArray(0).ToString

            ' Free-text fields get their quotes doubled and the date is stored as yyyy-MM-dd text.
            ' chosenUserID fills user_id; dateOfDeath and termination_id are not in the column
            ' list.
            WriteDB("insert into mouse (mouseNumber, mouseAutoID, experiment, dateOfBirth, genModified, genotype_id, subproject_id, user_id) values ('" & Replace(txtbMouseNumber.Text, "'", "''") & "','" & Replace(txtbMouseAutoID.Text, "'", "''") & "','" & Replace(TxtBExperiment.Text, "'", "''") & "','" & chosenDoB & "','" & Replace(CmbGMO.Text, "'", "''") & "','" & chosenGenotype & "','" & subprojectID & "','" & chosenUserID & "')")

            txtbMouseNumber.Clear()
            txtbMouseAutoID.Clear()
            TxtBExperiment.Clear()
            ' chosenGenotype is form-level state; it is cleared here and set again by the next
            ' insert.
            chosenGenotype = Nothing

            ' Reuses the search handler with the current searchMouseCMD so the list and the
            ' assigned counter include the new row.
            btnSearchMouse_Click(sender, e)

        End If

    End Sub
    ''' <summary>
    ''' Reads the genotype's third column as an integer code and sets the GMO combo from it. Codes 1
    ''' to 5 select a fixed label and lock the combo, 0 unlocks it for a manual choice, and any
    ''' other code leaves it as it was. If parsing throws, the message is shown and the code below
    ''' still runs with the chosenGenMod held from before.
    ''' </summary>
    Private Sub cmbGenotype_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGenotype.SelectedIndexChanged
        Dim dat As New DataTable
        Try
            dat = assignGenotype(cmbGenotype.Text)
            If dat.Rows.Count > 0 Then
                chosenGenMod = Integer.Parse(dat.Rows(0).ItemArray(2).ToString)
            Else
                ' An unknown genotype name leaves the GMO combo unchanged.
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.Message())
        End Try


        If chosenGenMod = 1 Then
            ' FindStringExact returns -1 when the label is missing, which leaves nothing selected.
            ' The Simple style with Enabled False shows the value as fixed text; e.g. code 3
            ' selects TG.
            CmbGMO.SelectedIndex = CmbGMO.FindStringExact("WT")
            CmbGMO.DropDownStyle = ComboBoxStyle.Simple
            CmbGMO.Enabled = False
        ElseIf chosenGenMod = 2 Then
            CmbGMO.SelectedIndex = CmbGMO.FindStringExact("WT(TG)")
            CmbGMO.DropDownStyle = ComboBoxStyle.Simple
            CmbGMO.Enabled = False
        ElseIf chosenGenMod = 3 Then
            CmbGMO.SelectedIndex = CmbGMO.FindStringExact("TG")
            CmbGMO.DropDownStyle = ComboBoxStyle.Simple
            CmbGMO.Enabled = False
        ElseIf chosenGenMod = 4 Then
            CmbGMO.SelectedIndex = CmbGMO.FindStringExact("KI")
            CmbGMO.DropDownStyle = ComboBoxStyle.Simple
            CmbGMO.Enabled = False
        ElseIf chosenGenMod = 5 Then
            CmbGMO.SelectedIndex = CmbGMO.FindStringExact("KO")
            CmbGMO.DropDownStyle = ComboBoxStyle.Simple
            CmbGMO.Enabled = False
        ElseIf chosenGenMod = 0 Then
            ' Code 0 has no fixed GMO, so the user must pick one; btnNewMouse_Click refuses an
            ' empty GMO.
            CmbGMO.Enabled = True
            CmbGMO.DropDownStyle = ComboBoxStyle.DropDownList
        End If

    End Sub
    ''' <summary>
    ''' Ties procedure entry to the mouse's own subproject: the lookup's second column is the
    ''' subproject name, which is selected and locked in cmbSubprojects. An empty box unlocks the
    ''' combo. An unknown mouse only shows Err001 and leaves the combo as it was.
    ''' </summary>
    Private Sub txtbMouseForProcedure_LostFocus(sender As Object, e As EventArgs) Handles txtbMouseForProcedure.LostFocus

        Dim dat As New DataTable
        Dim chosenSubprojectForProcedure As String

        dat = assignSubprojectToMouseProcedure(txtbMouseForProcedure.Text)

        If dat.Rows.Count > 0 Then
            chosenSubprojectForProcedure = dat.Rows(0).ItemArray(1).ToString
        Else
            If txtbMouseForProcedure.Text = Nothing Then
                cmbSubprojects.DropDownStyle = ComboBoxStyle.DropDownList
                cmbSubprojects.Enabled = True
                Exit Sub
            Else
                MessageBox.Show("Err001; Couldn't assign a subproject to the chosen mouse.", "Failed to assign the procedure type to database")
                Exit Sub
            End If
        End If

        ' Selecting a subproject reloads its procedure list, so chosenProcedure is cleared
        ' afterwards and a procedure must be picked again.
        cmbSubprojects.SelectedIndex = cmbSubprojects.FindStringExact(chosenSubprojectForProcedure)
        cmbSubprojects.DropDownStyle = ComboBoxStyle.Simple
        cmbSubprojects.Enabled = False
        chosenProcedure = Nothing


    End Sub
    ''' <summary>
    ''' Sets the mouse for score entry. InitialWeight is the reference txtbWeight_LostFocus compares
    ''' against, and 0 there means no mouse is set. An empty box resets it and the other values to
    ''' 0; an unknown mouse clears the box.
    ''' </summary>
    Private Sub txtbNewMouseScoreMouse_lostfocus(sender As Object, e As EventArgs) Handles txtbNewMouseScoreMouse.LostFocus

        If txtbNewMouseScoreMouse.Text = Nothing Then
            LblHintInitWeight.Text = ""
            InitialWeight = 0
            PutWeight = 0
            CheckMotoricScore = 0
            Exit Sub
        ElseIf assignMouseScore(txtbNewMouseScoreMouse.Text).Rows.Count() < 1 Then
            MsgBox("Such a mouse doesn't exist!")
            txtbNewMouseScoreMouse.Clear()
            Exit Sub
        Else
            'Enter initial weight of the mouse experiment
            If Double.TryParse(CheckInitWeight(txtbNewMouseScoreMouse.Text), InitialWeight) Then
                ' Reached only on a successful parse. A failed parse sets InitialWeight to 0 and
                ' exits below, so txtbWeight_LostFocus then asks for a mouse.
                If decimalSeparator = "," Then
                    InitialWeight = Replace(InitialWeight, ".", decimalSeparator, 1, -1)
                ElseIf decimalSeparator = "." Then
                    InitialWeight = Replace(InitialWeight, ",", decimalSeparator, 1, -1)
                End If
                ' The hint is written only for a positive weight.
                If InitialWeight > 0 Then
                    LblHintInitWeight.Text = "Initial weight: " & InitialWeight
                End If
                ' The three score boxes start at 0 for the new entry.
                txtbBehavior.Text = 0
                txtbIncontinence.Text = 0
                txtbMotoricScore.Text = 0
            Else : Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks a typed weight against two termination rules built on InitialWeight: a single drop by
    ''' critWeight, and a loss kept over the last grid rows as given by CheckCumWeight. It only
    ''' warns; the weight stays in the box either way, while non-numeric text is cleared.
    ''' </summary>
    Private Sub txtbWeight_LostFocus(sender As Object, e As EventArgs) Handles txtbWeight.LostFocus

        'Check if input is NULL or if a mouse hasn't been set yet.
        If txtbWeight.Text = "" Then
        ElseIf InitialWeight = 0 Then
            ' Empty input is left alone; InitialWeight 0 means txtbNewMouseScoreMouse_lostfocus
            ' has set no mouse.
            MsgBox("Please specify a mouse first.")
            txtbWeight.Clear()
            Exit Sub
        Else
            'First step is to convert string into double, modify the way how c# shows decimal number.
            If Double.TryParse(txtbWeight.Text, PutWeight) Then
                If decimalSeparator = "," Then
                    PutWeight = Replace(txtbWeight.Text, ".", decimalSeparator, 1, -1)
                ElseIf decimalSeparator = "." Then
                    PutWeight = Replace(txtbWeight.Text, ",", decimalSeparator, 1, -1)
                End If

                ' Single-drop rule: with InitialWeight 30 and critWeight 0.2 the limit is (1 -
                ' 0.2) * 30 = 24, so 24 or less warns. The cumulative rule is checked only when
                ' this one does not fire.
                If PutWeight <= (1 - critWeight) * InitialWeight Then
                    MessageBox.Show("Termination criteria due to weight loss (< " & critWeight * 100 & "% of initial weight) reached!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    ' CheckCumWeight's Item1 serves as a number of rows and Item2 as a loss
                    ' fraction; Item1 of 0 turns the rule off. It is called afresh at each use.
                    If CheckCumWeight().Item1 > 0 Then
                        ' The one-column information table shown for a mouse without scores has
                        ' too few columns, so the walk is skipped.
                        If gridDBMouseScores.Columns.Count > 2 Then
                            Dim NewestRow As Integer = gridDBMouseScores.Rows.Count() - 1
                            ' Walks back from the newest row over Item1 rows, which are the latest
                            ' if the grid is date-ordered, as the score queries here are. E.g. 5
                            ' rows and Item1 3 give rows 4, 3 and 2. A row at or above the
                            ' threshold ends the walk without a warning. A warning needs every
                            ' visited row below it and the new weight below it too. With fewer
                            ' rows than Item1, OldestRow is negative, RowPos never equals it, and
                            ' no warning is given.
                            Dim OldestRow As Integer = NewestRow - CheckCumWeight().Item1 + 1
                            For RowPos As Integer = NewestRow To Math.Max(OldestRow, 0) Step -1
                                ' Parses the cell text with the current culture; this threshold
                                ' uses Item2 rather than critWeight.
                                If Double.Parse(gridDBMouseScores.Rows(RowPos).Cells("weight").Value.ToString()) >= (1 - CheckCumWeight().Item2) * InitialWeight Then
                                    Exit For
                                ElseIf RowPos = OldestRow Then
                                    If PutWeight < (1 - CheckCumWeight().Item2) * InitialWeight Then
                                        MessageBox.Show("Termination criteria due to cumulative weight loss (>" & CheckCumWeight().Item2 * 100 & "% for " & CheckCumWeight().Item1 & " day(s)) reached!", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            Else
                ' Non-numeric input is rejected and cleared.
                MessageBox.Show("Invalid Input! Numbers (also decimals) only.", "Error Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtbWeight.Clear()
                Exit Sub
            End If
        End If

    End Sub

End Class
