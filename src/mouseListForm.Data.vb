' Provides the data side of the mouse list form. Every read goes through ReadDB, which opens a
' fresh SQLite connection on DB_Path for each call, fills a DataTable and reports errors in a
' message box instead of throwing; writes go through WriteDB and ExecuteNonQuery. Load copies the
' license and user chosen on the ChoosingLicense form into form-level fields, binds the
' subprojects and reads the license's critical thresholds, so DB_Path and chosenLicenseID are set
' before the other queries, most of which filter on chosenLicenseID. The subproject handler
' reloads procedures, genotypes and the mouse count whenever the selection changes, and the
' CheckCum functions read limits by column position from one shared query.
Imports System.Data.SQLite

Partial Public Class mouseListForm
    Inherits System.Windows.Forms.Form

    Public Sub mouseListForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.CenterToScreen()
        Me.txtBSearchMouse.CharacterCasing = CharacterCasing.Normal
        ' EM_SETCUEBANNER gives the box a grey hint that shows only while it is empty, which is
        ' why the text is cleared right after.
        SendMessage(Me.txtBSearchMouse.Handle, EM_SETCUEBANNER, 0, "Search...")
        Me.txtBSearchMouse.Text = Nothing
        Me.txtbLoadMouseScore.CharacterCasing = CharacterCasing.Normal
        SendMessage(Me.txtbLoadMouseScore.Handle, EM_SETCUEBANNER, 0, "Search...")
        Me.txtbLoadMouseScore.Text = Nothing
        Me.txtbLoadProcedure.CharacterCasing = CharacterCasing.Normal
        SendMessage(Me.txtbLoadProcedure.Handle, EM_SETCUEBANNER, 0, "Search...")
        Me.txtbLoadProcedure.Text = Nothing

        ' The database path and the license and user choices are copied from the ChoosingLicense
        ' form, so that form must be filled in before this one loads; every later query depends on
        ' these values.
        DB_Path = ChoosingLicense.LblDBPath.Text
        TxtBChosenLicense.Text = ChoosingLicense.cmbChooseLicense.Text
        chosenLicense = ChoosingLicense.cmbChooseLicense.Text
        chosenLicenseID = ChoosingLicense.cmbChooseLicense.SelectedValue
        chosenUser = ChoosingLicense.cmbChooseUser.Text
        chosenUserID = ChoosingLicense.cmbChooseUser.SelectedValue
        Me.Text = "Mouse List v1  ;   user: " & chosenUser

        Dim dtSubprojects As New DataTable()
        ' The subproject rows carry id, name and MaxMiceNumber; the first row's limit is shown
        ' until the combo's handler replaces it.
        dtSubprojects = loadSubproject(chosenLicenseID)
        ' ValueMember and DisplayMember are set before DataSource so that SelectedValue already
        ' yields the id when binding selects the first row and the selection handler runs.
        cmbSubprojects.ValueMember = "id"
        cmbSubprojects.DisplayMember = "subproject"

        ' Rows(0) requires the license to have at least one subproject; with an empty table this
        ' line throws.
        MaxMiceNum = dtSubprojects.Rows(0)("MaxMiceNumber").ToString
        TxtBMaxMiceNumber.Text = MaxMiceNum

        cmbSubprojects.DataSource = dtSubprojects

        ' Reading the current selection is wrapped so that a failure shows a message instead of
        ' stopping the load.
        Try
            chosenSubproject = cmbSubprojects.Text
            chosenSubprojectID = cmbSubprojects.SelectedValue
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Dim dtCritMeasures As New DataTable()
        dtCritMeasures = loadCritMeasures(chosenLicenseID)

        ' The thresholds come back in query order: motor score, weight, incontinence, behaviour.
        critMotorScore = dtCritMeasures.Rows(0).ItemArray(0).ToString
        ' Weight is stored as a percentage and kept as a fraction, so a stored 20 becomes 0.2;
        ' CheckCumWeight and CheckCumulative use the same scale.
        critWeight = dtCritMeasures.Rows(0).ItemArray(1).ToString / 100

        critIncontinence = dtCritMeasures.Rows(0).ItemArray(2).ToString
        critBehavior = dtCritMeasures.Rows(0).ItemArray(3).ToString

        ' The three search commands are built once per load with the license id baked in and kept
        ' in form-level fields; the mouse search lists only living mice (dateOfDeath IS NULL).
        searchMouseCMD = "select mouse.mouseAutoID, mouse.mouseNumber, mouse.experiment, mouse.dateOfBirth, mouse.genModified, genotype.genotype, subproject.subproject from mouse JOIN genotype JOIN subproject JOIN license ON mouse.genotype_id = genotype.id AND mouse.subproject_id = subproject.id  AND subproject.license_id = license.id WHERE license.id= " & chosenLicenseID & " AND mouse.dateOfDeath IS NULL ORDER BY mouse.mouseNumber"
        searchProcedureCMD = "select procedure.id, mouse.mouseAutoID, mouse.mouseNumber, procedureType.procedure, procedure.dateOfProcedure, procedure.antagonist, anasthesiaType.anasthesia, postsurgeryAnalgesia.analgesia, procedure.notes FROM procedure JOIN mouse JOIN procedureType JOIN anasthesiaType JOIN postsurgeryAnalgesia JOIN subproject JOIN license ON procedure.mouseAutoID_id = mouse.mouseAutoID AND procedure.procedureType_id = procedureType.id AND procedureType.anasthesiaType_id = anasthesiaType.id AND procedureType.postsurgeryAnalgesia_id=postsurgeryAnalgesia.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id WHERE license.id =" & chosenLicenseID
        searchMouseScoreCMD = "SELECT mouseScore.id,  mouse.mouseAutoID, mouse.mouseNumber, mouseScore.date, mouseScore.weight, mouseScore.motoricScore, mouseScore.incontinence, mouseScore.behavior, mouseScore.notes from mouseScore JOIN mouse JOIN subproject JOIN license ON mouseScore.mouseAutoID_id = mouse.mouseAutoID And mouse.subproject_id = subproject.id And subproject.license_id = license.id WHERE license.id= " & chosenLicenseID & " ORDER BY mouse.mouseNumber"


        Dim tblMouseList As New DataTable()
        ' loadMouseList does not filter on dateOfDeath, so the assigned count includes dead mice
        ' as well as living ones.
        tblMouseList = loadMouseList(chosenSubprojectID)

        MiceNumAssigned = tblMouseList.Rows.Count
        TextBMiceNumberAssigned.Text = MiceNumAssigned

        ' The count of mice left is compared against the subproject's MaxMiceNum to colour the
        ' assigned-count box.
        MLeft = ChangeColorMiceNumberAssigned(MaxMiceNum, MiceNumAssigned)


        ' FindStringExact returns -1 when "WT" is missing, which leaves the combo with no
        ' selection.
        CmbGMO.SelectedIndex = CmbGMO.FindStringExact("WT")

    End Sub

    ''' <summary>
    ''' The ParamArray lets callers pass zero or more parameters. On any error the message is shown
    ''' and the table is returned as it stands, often empty, so callers that index Rows(0) will then
    ''' throw.
    ''' </summary>
    Private Function ReadDB(ByVal SQLString As String, ByVal ParamArray parameters As SQLiteParameter()) As DataTable
        Dim Results As New DataTable
        Try

            ' Each call opens and disposes its own connection through Using, so no connection is
            ' held between queries.
            Using CN As New SQLiteConnection(DB_Path)
                Using CMD As New SQLiteCommand(SQLString, CN)
                    CMD.Parameters.AddRange(parameters)
                    ' ParseViaFramework is set before Open because it governs how the connection
                    ' string is read at open time.
                    CN.ParseViaFramework = True
                    CN.Open()
                    Using SDA As New SQLiteDataAdapter(CMD)
                        SDA.Fill(Results)
                    End Using
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return Results
    End Function

    ''' <summary>
    ''' Runs a statement on a connection the caller has already opened and still owns; this method
    ''' neither opens nor closes it.
    ''' </summary>
    Private Sub ExecuteNonQuery(ByVal query As String, ByVal cn As SQLiteConnection)

        Using command As New SQLiteCommand(query, cn)
            cn.ParseViaFramework = True
            command.ExecuteNonQuery()
        End Using

    End Sub

    ''' <summary>
    ''' Wraps ExecuteNonQuery with its own connection. If opening fails, the connection is disposed
    ''' and nothing runs; a failing statement is reported, and the connection is still closed
    ''' afterwards.
    ''' </summary>
    Private Sub WriteDB(ByVal SQLString As String)

        Dim mCn As New SQLiteConnection(DB_Path)

        'open connection to db
        Try
            mCn.ParseViaFramework = True
            mCn.Open()
        Catch ex As Exception
            mCn.Dispose()
            mCn = Nothing
            MsgBox(ex.Message)
            Exit Sub
        End Try

        'execute query
        Try
            ExecuteNonQuery(SQLString, mCn)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Closing comes after the second Try so it runs whether or not the statement succeeded.
        mCn.Close()
        mCn.Dispose()
        mCn = Nothing

    End Sub

    ''' <summary>
    ''' The license id is passed as a parameter; the result feeds the subproject combo (id as value,
    ''' subproject as text).
    ''' </summary>
    Private Function loadSubproject(ByVal licenseID As String) As DataTable

        Dim tblLoadSubprojects As New DataTable()

        Dim SQLString As String = "SELECT subproject.id, subproject.subproject, subproject.MaxMiceNumber, license.licenseNumber FROM subproject JOIN license ON subproject.license_id = license.id WHERE license.id = @licenseID"
        tblLoadSubprojects = ReadDB(SQLString, New SQLiteParameter("@licenseID", licenseID))

        loadSubproject = tblLoadSubprojects
    End Function
    ''' <summary>
    ''' Filters by both subproject id and chosenLicenseID, and orders by mouseNumber. The row count
    ''' is used directly as the number of mice assigned.
    ''' </summary>
    Private Function loadMouseList(ByVal subprojectID As Integer) As DataTable
        Dim tblMouselist As New DataTable()

        Dim SQLString As String = "SELECT mouse.mouseNumber, mouse.mouseAutoID, mouse.dateOfBirth, mouse.dateOfDeath, genotype.genotype, subproject.subproject FROM mouse JOIN genotype JOIN subproject JOIN license ON mouse.genotype_id = genotype.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id WHERE subproject.id = " & subprojectID & " AND license.id= " & chosenLicenseID & " order by mouseNumber"
        tblMouselist = ReadDB(SQLString)

        loadMouseList = tblMouselist
    End Function
    Private Function loadCritMeasures(ByVal licID As Integer) As DataTable
        Dim tblCritMeasures As New DataTable()

        ' The four columns are read by position in Load, so their order here matters.
        Dim SQLstring As String = "SELECT license.critMotoricScore, license.critWeight, license.critIncontinence, license.critBehavior from license where license.id =" & licID
        tblCritMeasures = ReadDB(SQLstring)

        loadCritMeasures = tblCritMeasures
    End Function

    ''' <summary>
    ''' Each procedure row repeats the subproject's MaxMiceNumber, which the selection handler reads
    ''' from the first row. A subproject with no linked procedures yields no rows.
    ''' </summary>
    Private Function loadProcedureTypes(ByVal subprojectID As Integer) As DataTable
        Dim tblProcedureTypes As New DataTable()

        Dim SQLstring As String = "SELECT procedureType.id, procedureType.procedure, subproject.subproject, subproject.MaxMiceNumber FROM procedureType JOIN proceduresInSubprojects JOIN subproject JOIN license ON proceduresInSubprojects.procedure_id = procedureType.id AND proceduresInSubprojects.subproject_id=subproject.id AND subproject.license_id = license.id WHERE subproject.id = '" & subprojectID & "' AND license.id =" & chosenLicenseID
        tblProcedureTypes = ReadDB(SQLstring)

        loadProcedureTypes = tblProcedureTypes
    End Function
    ''' <summary>
    ''' Looks up the analgesia for a procedure by its name; the query is not limited to the chosen
    ''' license.
    ''' </summary>
    Private Function loadAnalgesia(ByVal [procedure] As String) As DataTable
        Dim tblAnalgesia As New DataTable()

        Dim SQLstring As String = "SELECT postsurgeryAnalgesia.analgesia, procedureType.procedure FROM postsurgeryAnalgesia JOIN procedureType ON procedureType.postsurgeryAnalgesia_id = postsurgeryAnalgesia.id WHERE procedure = @procedure"
        tblAnalgesia = ReadDB(SQLstring, New SQLiteParameter("@procedure", [procedure]))

        loadAnalgesia = tblAnalgesia
    End Function
    ''' <summary>
    ''' Looks up the anaesthesia for a procedure by its name, parameterised like loadAnalgesia.
    ''' </summary>
    Private Function loadAnasthesia(ByVal [procedure] As String) As DataTable
        Dim tblAnasthesia As New DataTable()

        Dim SQLstring As String = "SELECT anasthesiaType.anasthesia, procedureType.procedure FROM anasthesiaType JOIN procedureType ON procedureType.anasthesiaType_id = anasthesiaType.id WHERE procedure = @procedure"
        tblAnasthesia = ReadDB(SQLstring, New SQLiteParameter("@procedure", [procedure]))

        loadAnasthesia = tblAnasthesia
    End Function
    ''' <summary>
    ''' Genotypes allowed for a subproject are matched by subproject name within the chosen license;
    ''' the id column becomes the genotype combo's value.
    ''' </summary>
    Private Function loadGenotype(ByVal subproject As String) As DataTable
        Dim tblGenotype As New DataTable()

        Dim SQLstring As String = "SELECT subproject.subproject, genotype.genotype, genotype.id, genotype.genMod FROM subproject JOIN genotypeForSubproject JOIN genotype JOIN license ON genotypeForSubproject.subproject_id = subproject.id And genotypeForSubproject.genotype_id = genotype.id And subproject.license_id = license.id WHERE subproject.subproject = @subproject and license.id=" & chosenLicenseID
        tblGenotype = ReadDB(SQLstring, New SQLiteParameter("@subproject", subproject))

        loadGenotype = tblGenotype
    End Function
    ''' <summary>
    ''' Returns the whole termination table with no license filter.
    ''' </summary>
    Private Function loadTermination() As DataTable
        Dim tblTermination As New DataTable()

        Dim SQLstring As String = "SELECT * FROM termination"
        tblTermination = ReadDB(SQLstring)

        loadTermination = tblTermination
    End Function

    ''' <summary>
    ''' Finds genotype rows by exact name; an unknown name gives an empty table.
    ''' </summary>
    Private Function assignGenotype(ByVal genotype As String) As DataTable
        Dim tblAssignedGen As New DataTable()

        Dim SQLstring As String = "select * from genotype where genotype.genotype = @genotype"
        tblAssignedGen = ReadDB(SQLstring, New SQLiteParameter("@genotype", genotype))

        assignGenotype = tblAssignedGen
    End Function
    ''' <summary>
    ''' Resolves a subproject name to its id; names are not limited to the chosen license, so a name
    ''' shared across licenses returns several rows.
    ''' </summary>
    Private Function assignSubproject(ByVal subproject As String) As DataTable
        Dim tblAssignedSubproject As New DataTable()

        Dim SQLstring As String = "select id, subproject from subproject where subproject = @subproject"
        tblAssignedSubproject = ReadDB(SQLstring, New SQLiteParameter("@subproject", subproject))

        assignSubproject = tblAssignedSubproject
    End Function

    ''' <summary>
    ''' Returns the mouse's number, subproject and license number only if the mouse belongs to the
    ''' chosen license; otherwise the table is empty.
    ''' </summary>
    Private Function assignMouseScore(ByVal mouseAID As String) As DataTable
        Dim tblAssignedMouseScore As New DataTable()

        Dim SQLString As String = "select mouse.mouseAutoID, mouse.mouseNumber, subproject.subproject, license.licenseNumber from mouse join subproject join license on mouse.subproject_id = subproject.id And subproject.license_id = license.id where mouse.mouseAutoID = @mouseAID and license.id = " & chosenLicenseID
        tblAssignedMouseScore = ReadDB(SQLString, New SQLiteParameter("@mouseAID", mouseAID))

        assignMouseScore = tblAssignedMouseScore
    End Function
    ''' <summary>
    ''' Same license check as assignMouseScore, without the mouse number.
    ''' </summary>
    Private Function assignMouseAutoID(ByVal mouseAID As String) As DataTable
        Dim tblAssignedMouseAutoID As New DataTable()

        Dim SQLString As String = "select mouse.mouseAutoID, subproject.subproject, license.licenseNumber from mouse join subproject join license on mouse.subproject_id = subproject.id And subproject.license_id = license.id where mouse.mouseAutoID = @mouseAID and license.id = " & chosenLicenseID
        tblAssignedMouseAutoID = ReadDB(SQLString, New SQLiteParameter("@mouseAID", mouseAID))

        assignMouseAutoID = tblAssignedMouseAutoID
    End Function
    Private Function assignProcedureType(ByVal procedureType As String) As DataTable
        Dim tblAssignedProcedureType As New DataTable()

        Dim SQLstring As String = "select id, procedure from procedureType where procedure = @procedureType"
        tblAssignedProcedureType = ReadDB(SQLstring, New SQLiteParameter("@procedureType", procedureType))

        assignProcedureType = tblAssignedProcedureType
    End Function
    ''' <summary>
    ''' Finds a mouse's subproject by its auto id, with no license filter.
    ''' </summary>
    Private Function assignSubprojectToMouseProcedure(ByVal mouseAID As String) As DataTable
        Dim tblAssignedSubproject As New DataTable()

        Dim SQLstring As String = "select mouse.mouseAutoID, subproject.subproject from mouse join subproject on mouse.subproject_id = subproject.id WHERE mouse.mouseAutoID = @mouseAID"
        tblAssignedSubproject = ReadDB(SQLstring, New SQLiteParameter("@mouseAID", mouseAID))

        assignSubprojectToMouseProcedure = tblAssignedSubproject
    End Function


    ''' <summary>
    ''' Rows are ordered by date, oldest first; an empty table means the mouse has no scores in this
    ''' license.
    ''' </summary>
    Private Function CheckIFMSExist(ByVal mouseAID As String) As DataTable
        Dim tblAssignedMouseScores As New DataTable()

        Dim SQLString As String = "SELECT mouseScore.id,  mouse.mouseAutoID, mouse.mouseNumber, mouseScore.date, mouseScore.weight, mouseScore.motoricScore, mouseScore.incontinence, mouseScore.behavior from mouseScore JOIN mouse JOIN subproject JOIN license ON mouseScore.mouseAutoID_id = mouse.mouseAutoID And mouse.subproject_id = subproject.id And subproject.license_id = license.id WHERE mouse.mouseAutoID = @mouseAID AND license.id= " & chosenLicenseID & " ORDER BY date"
        tblAssignedMouseScores = ReadDB(SQLString, New SQLiteParameter("@mouseAID", mouseAID))

        CheckIFMSExist = tblAssignedMouseScores
    End Function
    ''' <summary>
    ''' Procedures for one mouse ordered by date; the joins drop any procedure whose type lacks an
    ''' anaesthesia or analgesia row.
    ''' </summary>
    Private Function CheckIFPExist(ByVal mouseAID As String) As DataTable
        Dim tblAssignedProcedure As New DataTable()

        Dim SQLString As String = "select procedure.id, mouse.mouseAutoID, mouse.mouseNumber, procedureType.procedure, procedure.dateOfProcedure, procedure.notes, procedure.antagonist, anasthesiaType.anasthesia, postsurgeryAnalgesia.analgesia FROM procedure JOIN mouse JOIN procedureType JOIN anasthesiaType JOIN postsurgeryAnalgesia JOIN subproject JOIN license ON procedure.mouseAutoID_id = mouse.mouseAutoID AND procedure.procedureType_id = procedureType.id AND procedureType.anasthesiaType_id = anasthesiaType.id AND procedureType.postsurgeryAnalgesia_id=postsurgeryAnalgesia.id AND mouse.subproject_id = subproject.id AND subproject.license_id = license.id WHERE mouse.mouseAutoID = @mouseAID AND license.id =" & chosenLicenseID & " ORDER BY dateOfProcedure"
        tblAssignedProcedure = ReadDB(SQLString, New SQLiteParameter("@mouseAID", mouseAID))

        CheckIFPExist = tblAssignedProcedure
    End Function

    ''' <summary>
    ''' Because ORDER BY Date is ascending, the first row holds the earliest recorded weight.
    ''' </summary>
    Private Function CheckInitWeight(ByVal mouseAID As String) As Single

        Dim tblInitWeigth As New DataTable

        Dim SQLString As String = "SELECT mouse.mouseAutoID, mouseScore.weight, mouseScore.Date from mouse join mouseScore join subproject join license On mouseScore.mouseAutoID_id = mouse.mouseAutoID and mouse.subproject_id = subproject.id and subproject.license_id = license.id where mouse.mouseAutoID = @mouseAID and license.id = " & chosenLicenseID & " ORDER BY Date"
        tblInitWeigth = ReadDB(SQLString, New SQLiteParameter("@mouseAID", mouseAID))

        Dim InitWeight As Single
        ' With no scores the result is -1, and the hint label asks for an initial weight; callers
        ' can test for -1.
        If tblInitWeigth.Rows.Count < 1 Then
            InitWeight = -1
            LblHintInitWeight.Text = "Enter initial weight"
        Else
            ' The weight text is converted to Single implicitly, using the current culture.
            InitWeight = tblInitWeigth.Rows(0).ItemArray.GetValue(1).ToString
        End If
        CheckInitWeight = InitWeight

    End Function

    ''' <summary>
    ''' Colours depend on how many mice are left. More than 5 shows no colour, 3 to 5 is yellow, 2
    ''' or 1 is orange with a warning, and 0 or fewer is red. For example, max 20 with 18 assigned leaves 2,
    ''' which is orange with "Warning! 2 mice left.".
    ''' </summary>
    Private Function ChangeColorMiceNumberAssigned(ByVal maxnum As Integer, ByVal assignednum As Integer) As Single
        Dim MiceLeft As Integer

        If maxnum - assignednum > 5 Then
            MiceLeft = maxnum - assignednum
            TextBMiceNumberAssigned.BackColor = SystemColors.Control
            LblWarningMiceLeft.Text = ""
        ElseIf maxnum - assignednum > 2 And maxnum = assignednum <= 5 Then
            MiceLeft = maxnum - assignednum
            TextBMiceNumberAssigned.BackColor = Color.Yellow
            LblWarningMiceLeft.Text = ""
        ElseIf maxnum - assignednum = 2 Then
            MiceLeft = maxnum - assignednum
            TextBMiceNumberAssigned.BackColor = Color.Orange
            LblWarningMiceLeft.Text = "Warning! " & MiceLeft & " mice left."
        ElseIf maxnum - assignednum = 1 Then
            MiceLeft = maxnum - assignednum
            TextBMiceNumberAssigned.BackColor = Color.Orange
            LblWarningMiceLeft.Text = "Warning! " & MiceLeft & " mouse left."
        ElseIf maxnum - assignednum <= 0 Then
            MiceLeft = 0
            TextBMiceNumberAssigned.BackColor = Color.Red
            LblWarningMiceLeft.Text = "Warning! " & MiceLeft & " mouse left."
        End If
        ChangeColorMiceNumberAssigned = MiceLeft
    End Function

    ''' <summary>
    ''' Builds a one-column, one-row table whose message the grids show in place of empty results,
    ''' naming the kind of record in the text.
    ''' </summary>
    Private Function InfoTable(ByVal type As String) As DataTable
        Dim tblInfo As New DataTable()
        tblInfo.Columns.Add("Information")
        tblInfo.Rows.Add(New Object() {"There is no such mouse or selected mouse had no " & type & " yet."})
        Return tblInfo
    End Function
    ''' <summary>
    ''' mSQL must be complete SQL with no parameters, and it must return the columns named below, or
    ''' the column lookups fail.
    ''' </summary>
    Private Sub LoadProcedures(ByVal mSQL As String)
        Dim mTbl As New DataTable

        mTbl = ReadDB(mSQL)
        If mTbl.Rows.Count > 0 Then
            ' The grid is unbound first so that its columns are rebuilt from the new table.
            gridDBProcedures.DataSource = Nothing
            gridDBProcedures.DataSource = mTbl
            gridDBProcedures.Columns("mouseAutoID").AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            gridDBProcedures.Columns("mouseNumber").AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            gridDBProcedures.Columns("procedure").AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            gridDBProcedures.Columns("dateOfProcedure").AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            gridDBProcedures.Columns("antagonist").AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            gridDBProcedures.Columns("anasthesia").AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            gridDBProcedures.Columns("analgesia").AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            ' Only the id column gets a fixed narrow width; the others size to their visible
            ' cells.
            gridDBProcedures.Columns("id").Width = 30
        Else
            ' On no rows the placeholder table is shown and the search box is cleared.
            gridDBProcedures.DataSource = InfoTable("procedures")
            gridDBProcedures.Columns("Information").AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            txtbLoadProcedure.Clear()
        End If
    End Sub
    ''' <summary>
    ''' The query passed in must supply id, mouseNumber, mouseAutoID, date, notes, behavior,
    ''' incontinence, motoricScore and weight, because each is looked up by name.
    ''' </summary>
    Private Sub LoadMouseScores(ByVal mSQL As String)
        Dim mTbl As New DataTable

        mTbl = ReadDB(mSQL)
        If mTbl.Rows.Count > 0 Then
            gridDBMouseScores.DataSource = Nothing
            gridDBMouseScores.DataSource = mTbl
            ' Columns 5 and 4 (motoricScore and weight) are picked by position, so the formatting
            ' depends on the column order of the query passed in.
            gridDBMouseScores.Columns(5).DefaultCellStyle.Format = "N1"
            ' "N1" shows one decimal place.
            gridDBMouseScores.Columns(4).DefaultCellStyle.Format = "N1"
            gridDBMouseScores.Columns("mouseNumber").AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            gridDBMouseScores.Columns("mouseAutoID").AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            gridDBMouseScores.Columns("date").AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            gridDBMouseScores.Columns("notes").AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            gridDBMouseScores.Columns("id").Width = 30
            gridDBMouseScores.Columns("behavior").Width = 55
            gridDBMouseScores.Columns("incontinence").Width = 75
            gridDBMouseScores.Columns("motoricScore").Width = 75
            gridDBMouseScores.Columns("weight").Width = 45
        Else
            ' As in LoadProcedures, an empty result shows the placeholder and clears the search
            ' box.
            gridDBMouseScores.DataSource = InfoTable("mouse scores")
            gridDBMouseScores.Columns("Information").AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
            txtbLoadMouseScore.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Returns one row per license. Callers read it by index: 5 to 12 are the day counts and limits
    ''' for motor score, weight, incontinence and behaviour in pairs, and 13 to 16 are the
    ''' cumulative values. The inner join gives no row if the license has no cumulative entry.
    ''' </summary>
    Private Function CheckCumCriteria()
        Dim dtCumCriteria As New DataTable()

        Dim mSQL As String = "SELECT license.id, license.critMotoricScore, license.critWeight, license.critIncontinence, license.critBehavior, license.cumMotoricScoreDay, license.cumMotoricScore, license.cumWeightDay, license.cumWeight, license.cumIncontinenceDay, license.cumIncontinence, license.cumBehaviorDay, license.cumBehavior, cumulative.motoricScore, cumulative.weight, cumulative.incontinence, cumulative.behavior from license JOIN cumulative ON license.cumulative_id = cumulative.id WHERE license.id = " & chosenLicenseID
        dtCumCriteria = ReadDB(mSQL)

        Return dtCumCriteria
    End Function

    Private Function CheckCumMotoricScore() As (Integer, Double)
        Dim dtLimitMotoricScore As New DataTable()

        Dim days As Integer, limit As Double

        ' Each CheckCum function queries the database again instead of sharing one result.
        dtLimitMotoricScore = CheckCumCriteria()

        ' Integer.Parse throws if the day count is empty or not a whole number.
        days = Integer.Parse(dtLimitMotoricScore.Rows(0).ItemArray.GetValue(5).ToString)
        ' TryParse only decides whether to continue; on failure the limit stays 0. On success the
        ' value is taken again from the text after the other separator is swapped for
        ' decimalSeparator, so with "," a stored "1.5" becomes "1,5" before the implicit
        ' conversion to Double.
        If Double.TryParse(dtLimitMotoricScore.Rows(0).ItemArray.GetValue(6).ToString, limit) Then
            If decimalSeparator = "," Then
                limit = Replace(dtLimitMotoricScore.Rows(0).ItemArray.GetValue(6).ToString, ".", decimalSeparator)
            ElseIf decimalSeparator = "." Then
                limit = Replace(dtLimitMotoricScore.Rows(0).ItemArray.GetValue(6).ToString, ",", decimalSeparator)
            End If
        End If

        ' If decimalSeparator is neither "," nor ".", the value from TryParse is returned
        ' unchanged.
        Return (days, limit)
    End Function

    Private Function CheckCumWeight() As (Integer, Double)
        Dim dtLimitWeight As New DataTable()

        Dim days As Integer, limit As Double

        dtLimitWeight = CheckCumCriteria()

        days = Integer.Parse(dtLimitWeight.Rows(0).ItemArray.GetValue(7).ToString)
        If Double.TryParse(dtLimitWeight.Rows(0).ItemArray.GetValue(8).ToString, limit) Then
            If decimalSeparator = "," Then
                ' The weight limit is divided by 100 like critWeight in Load, so a stored "15"
                ' becomes 0.15.
                limit = Replace(dtLimitWeight.Rows(0).ItemArray.GetValue(8).ToString, ".", decimalSeparator) / 100
            ElseIf decimalSeparator = "." Then
                limit = Replace(dtLimitWeight.Rows(0).ItemArray.GetValue(8).ToString, ",", decimalSeparator) / 100
            End If
        End If

        Return (days, limit)
    End Function

    Private Function CheckCumIncontinence() As (Integer, Integer)
        Dim dtLimitIncontinence As New DataTable()

        Dim days, limit As Integer

        dtLimitIncontinence = CheckCumCriteria()

        ' Incontinence days and limit must both be whole numbers; Parse throws otherwise.
        days = Integer.Parse(dtLimitIncontinence.Rows(0).ItemArray.GetValue(9).ToString)
        limit = Integer.Parse(dtLimitIncontinence.Rows(0).ItemArray.GetValue(10).ToString)

        Return (days, limit)
    End Function

    Private Function CheckCumBehavior() As (Integer, Integer)
        Dim dtLimitBehavior As New DataTable()

        Dim days, limit As Integer

        dtLimitBehavior = CheckCumCriteria()

        ' Behaviour uses columns 11 and 12, parsed the same strict way.
        days = Integer.Parse(dtLimitBehavior.Rows(0).ItemArray.GetValue(11).ToString)
        limit = Integer.Parse(dtLimitBehavior.Rows(0).ItemArray.GetValue(12).ToString)

        Return (days, limit)
    End Function

    Private Function CheckCumulative() As (Double, Double, Integer, Integer)
        Dim dtCumulative As New DataTable()
        Dim motscore, weight As Double
        Dim incontinence, behavior As Integer
        dtCumulative = CheckCumCriteria()

        ' Columns 13 to 16 hold the cumulative motor score, weight, incontinence and behaviour.
        ' The two Double values use the same separator rewriting as the limits, and a failed parse
        ' leaves them at 0.
        If Double.TryParse(dtCumulative.Rows(0).ItemArray.GetValue(13).ToString, motscore) Then
            If decimalSeparator = "," Then
                motscore = Replace(dtCumulative.Rows(0).ItemArray.GetValue(13).ToString, ".", decimalSeparator)
            ElseIf decimalSeparator = "." Then
                motscore = Replace(dtCumulative.Rows(0).ItemArray.GetValue(13).ToString, ",", decimalSeparator)
            End If
        End If
        If Double.TryParse(dtCumulative.Rows(0).ItemArray.GetValue(14).ToString, weight) Then
            If decimalSeparator = "," Then
                ' Weight is scaled by 100 here too, so it compares on the same scale as
                ' CheckCumWeight.
                weight = Replace(dtCumulative.Rows(0).ItemArray.GetValue(14).ToString, ".", decimalSeparator) / 100
            ElseIf decimalSeparator = "." Then
                weight = Replace(dtCumulative.Rows(0).ItemArray.GetValue(14).ToString, ",", decimalSeparator) / 100
            End If
        End If
        incontinence = Integer.Parse(dtCumulative.Rows(0).ItemArray.GetValue(15).ToString)
        behavior = Integer.Parse(dtCumulative.Rows(0).ItemArray.GetValue(16).ToString)

        Return (motscore, weight, incontinence, behavior)

    End Function

    Private Sub BtnChangeLicense_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnChangeLicense.Click
        ' The license choice is cleared before the selection form is shown again; Load reads the
        ' new choice from that form the next time this one opens.
        chosenLicense = Nothing
        chosenLicenseID = Nothing
        TxtBChosenLicense.Text = ""

        ChoosingLicense.Show()
        Me.Close()
    End Sub


    Private Sub cmbSubprojects_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSubprojects.SelectedIndexChanged
        ' The selected row's text and id become the current subproject for every later query in
        ' this handler.
        chosenSubproject = cmbSubprojects.Text
        chosenSubprojectID = cmbSubprojects.SelectedValue
        ' Fields tied to the previous subproject are cleared before the new data is loaded.
        TxtBMaxMiceNumber.Clear()
        txtbAvailableAnalgesia.Clear()
        txtbAvailableAnasthesia.Clear()
        txtbAntagonist.Clear()
        cmbGenotype.ResetText()
        txtBSubprojectNewMouse.Clear()

        Dim dtAvailProcedures As New DataTable()
        Dim dtAvailGenotypes As New DataTable()
        Dim dtMouseList As New DataTable()

        dtAvailProcedures = loadProcedureTypes(chosenSubprojectID)
        ListBoxAvailableProcedures.DataSource = dtAvailProcedures
        ListBoxAvailableProcedures.DisplayMember = "procedure"
        'preselect if subproject has been changed by newly choosing a license
        If preselectProcedure_Boolean Then
            ListBoxAvailableProcedures.SelectedIndex = ListBoxAvailableProcedures.FindStringExact(preselectProcedure)
            preselectProcedure_Boolean = False
        End If

        ' With no procedures linked to the subproject, "-" is shown and MaxMiceNum is read from
        ' the subproject's own row, so the colour check below uses this subproject's limit.
        If dtAvailProcedures.Rows.Count < 1 Then
            MaxMiceNum = DirectCast(cmbSubprojects.SelectedItem, DataRowView)("MaxMiceNumber").ToString
            TxtBMaxMiceNumber.Text = "-"
        Else
            MaxMiceNum = dtAvailProcedures.Rows(0)("MaxMiceNumber").ToString
            TxtBMaxMiceNumber.Text = MaxMiceNum
        End If

        txtBSubprojectNewMouse.Text = chosenSubproject

        ' Genotypes are looked up by subproject name, not id, and then bound with the genotype id
        ' as value.
        dtAvailGenotypes = loadGenotype(chosenSubproject)
        cmbGenotype.DataSource = dtAvailGenotypes
        cmbGenotype.DisplayMember = "genotype"
        cmbGenotype.ValueMember = "id"

        'adjust data in DBview according to Searchoption
        If RadioButtonSearchMiceSubproject.Checked Then
            gridDBMouseList.DataSource = Nothing
            txtBSearchMouse.Text = chosenSubproject
            btnSearchMouse_Click(sender, e)
            gridDBMouseScores.DataSource = Nothing
            gridDBProcedures.DataSource = Nothing
        End If

        ' The count is taken again for the new subproject, so the assigned number and its colour
        ' follow the selection; for example, a limit of 20 with 18 mice gives the orange two-left
        ' warning.
        dtMouseList = loadMouseList(chosenSubprojectID)

        MiceNumAssigned = dtMouseList.Rows.Count
        TextBMiceNumberAssigned.Text = MiceNumAssigned

        MLeft = ChangeColorMiceNumberAssigned(MaxMiceNum, MiceNumAssigned)
    End Sub


End Class
