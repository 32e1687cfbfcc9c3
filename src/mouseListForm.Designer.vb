Partial Class mouseListForm
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mouseListForm))
        Me.gridDBMouseList = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStripMouseList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewMouseScoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewProcedureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TerminateMouseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnNewMouse = New System.Windows.Forms.Button()
        Me.btnNewProcedure = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CmbGMO = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TxtBExperiment = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.btnEditMouse = New System.Windows.Forms.Button()
        Me.cmbGenotype = New System.Windows.Forms.ComboBox()
        Me.txtBSubprojectNewMouse = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DateOfBirth = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtbMouseAutoID = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtbMouseNumber = New System.Windows.Forms.TextBox()
        Me.lblMouseNumber = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnEditProcedure = New System.Windows.Forms.Button()
        Me.txtbMouseForProcedure = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtbNotesP = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtbAntagonist = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.DateOfProcedure = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblChooseLicense = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ListBoxAvailableProcedures = New System.Windows.Forms.ListBox()
        Me.txtbAvailableAnasthesia = New System.Windows.Forms.TextBox()
        Me.txtbAvailableAnalgesia = New System.Windows.Forms.TextBox()
        Me.lblAvailableAnasthesia = New System.Windows.Forms.Label()
        Me.lblAvailableAnalgesia = New System.Windows.Forms.Label()
        Me.lblSubprojects = New System.Windows.Forms.Label()
        Me.cmbSubprojects = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxPassiveMouse = New System.Windows.Forms.CheckBox()
        Me.CheckBoxActiveMouse = New System.Windows.Forms.CheckBox()
        Me.RadioButtonSearchExperiment = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSearchMiceSubproject = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSearchAutoID = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSearchPrivateNumber = New System.Windows.Forms.RadioButton()
        Me.btnSearchMouse = New System.Windows.Forms.Button()
        Me.txtBSearchMouse = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DateOfDeath = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.BtnTerminateMouse = New System.Windows.Forms.Button()
        Me.CmbTermination = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TxtBNotesMS = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.LblHintInitWeight = New System.Windows.Forms.Label()
        Me.btnEditMouseScore = New System.Windows.Forms.Button()
        Me.txtbBehavior = New System.Windows.Forms.TextBox()
        Me.txtbIncontinence = New System.Windows.Forms.TextBox()
        Me.txtbMotoricScore = New System.Windows.Forms.TextBox()
        Me.txtbWeight = New System.Windows.Forms.TextBox()
        Me.txtbNewMouseScoreMouse = New System.Windows.Forms.TextBox()
        Me.btnNewMouseScore = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.dateOfMouseScore = New System.Windows.Forms.DateTimePicker()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.btnLoadMouseScores = New System.Windows.Forms.Button()
        Me.txtbLoadMouseScore = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.gridDBProcedures = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStripProcedures = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditProcedure = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteProcedure = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.btnLoadProcedure = New System.Windows.Forms.Button()
        Me.txtbLoadProcedure = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.gridDBMouseScores = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStripMouseScore = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditMouseScore = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteMouseScore = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TxtBChosenLicense = New System.Windows.Forms.TextBox()
        Me.BtnChangeLicense = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TxtBMaxMiceNumber = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBMiceNumberAssigned = New System.Windows.Forms.TextBox()
        Me.LblWarningMiceLeft = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        CType(Me.gridDBMouseList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripMouseList.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.gridDBProcedures, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripProcedures.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.gridDBMouseScores, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripMouseScore.SuspendLayout()
        Me.SuspendLayout()
        '
        'gridDBMouseList
        '
        Me.gridDBMouseList.AllowUserToAddRows = False
        Me.gridDBMouseList.AllowUserToDeleteRows = False
        Me.gridDBMouseList.AllowUserToResizeRows = False
        Me.gridDBMouseList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.gridDBMouseList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridDBMouseList.ContextMenuStrip = Me.ContextMenuStripMouseList
        Me.gridDBMouseList.Location = New System.Drawing.Point(11, 296)
        Me.gridDBMouseList.Name = "gridDBMouseList"
        Me.gridDBMouseList.ReadOnly = True
        Me.gridDBMouseList.RowHeadersVisible = False
        Me.gridDBMouseList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridDBMouseList.Size = New System.Drawing.Size(664, 192)
        Me.gridDBMouseList.TabIndex = 0
        '
        'ContextMenuStripMouseList
        '
        Me.ContextMenuStripMouseList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.NewMouseScoreToolStripMenuItem, Me.NewProcedureToolStripMenuItem, Me.TerminateMouseToolStripMenuItem})
        Me.ContextMenuStripMouseList.Name = "ToolStripMouseList"
        Me.ContextMenuStripMouseList.Size = New System.Drawing.Size(169, 114)
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'NewMouseScoreToolStripMenuItem
        '
        Me.NewMouseScoreToolStripMenuItem.Name = "NewMouseScoreToolStripMenuItem"
        Me.NewMouseScoreToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.NewMouseScoreToolStripMenuItem.Text = "New mouse score"
        '
        'NewProcedureToolStripMenuItem
        '
        Me.NewProcedureToolStripMenuItem.Name = "NewProcedureToolStripMenuItem"
        Me.NewProcedureToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.NewProcedureToolStripMenuItem.Text = "New procedure"
        '
        'TerminateMouseToolStripMenuItem
        '
        Me.TerminateMouseToolStripMenuItem.Name = "TerminateMouseToolStripMenuItem"
        Me.TerminateMouseToolStripMenuItem.Size = New System.Drawing.Size(168, 22)
        Me.TerminateMouseToolStripMenuItem.Text = "Terminate mouse"
        '
        'btnNewMouse
        '
        Me.btnNewMouse.BackColor = System.Drawing.Color.LightGreen
        Me.btnNewMouse.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNewMouse.FlatAppearance.BorderColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.btnNewMouse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewMouse.Location = New System.Drawing.Point(416, 45)
        Me.btnNewMouse.Name = "btnNewMouse"
        Me.btnNewMouse.Size = New System.Drawing.Size(126, 24)
        Me.btnNewMouse.TabIndex = 1
        Me.btnNewMouse.Text = "New mouse"
        Me.btnNewMouse.UseVisualStyleBackColor = False
        '
        'btnNewProcedure
        '
        Me.btnNewProcedure.BackColor = System.Drawing.Color.LightGreen
        Me.btnNewProcedure.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNewProcedure.Location = New System.Drawing.Point(485, 13)
        Me.btnNewProcedure.Name = "btnNewProcedure"
        Me.btnNewProcedure.Size = New System.Drawing.Size(101, 24)
        Me.btnNewProcedure.TabIndex = 2
        Me.btnNewProcedure.Text = "New procedure"
        Me.btnNewProcedure.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox1.Controls.Add(Me.CmbGMO)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.TxtBExperiment)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.btnEditMouse)
        Me.GroupBox1.Controls.Add(Me.cmbGenotype)
        Me.GroupBox1.Controls.Add(Me.txtBSubprojectNewMouse)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.btnNewMouse)
        Me.GroupBox1.Controls.Add(Me.DateOfBirth)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtbMouseAutoID)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtbMouseNumber)
        Me.GroupBox1.Controls.Add(Me.lblMouseNumber)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 113)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(548, 102)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "New mouse"
        '
        'CmbGMO
        '
        Me.CmbGMO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbGMO.FormattingEnabled = True
        Me.CmbGMO.Items.AddRange(New Object() {"WT", "WT(TG)", "TG", "KI", "KO"})
        Me.CmbGMO.Location = New System.Drawing.Point(333, 71)
        Me.CmbGMO.Name = "CmbGMO"
        Me.CmbGMO.Size = New System.Drawing.Size(77, 21)
        Me.CmbGMO.TabIndex = 15
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(295, 77)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(32, 13)
        Me.Label29.TabIndex = 14
        Me.Label29.Text = "GMO"
        '
        'TxtBExperiment
        '
        Me.TxtBExperiment.Location = New System.Drawing.Point(310, 46)
        Me.TxtBExperiment.Name = "TxtBExperiment"
        Me.TxtBExperiment.Size = New System.Drawing.Size(100, 20)
        Me.TxtBExperiment.TabIndex = 13
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(199, 48)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(105, 13)
        Me.Label25.TabIndex = 12
        Me.Label25.Text = "Experiment (optional)"
        '
        'btnEditMouse
        '
        Me.btnEditMouse.BackColor = System.Drawing.Color.Yellow
        Me.btnEditMouse.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEditMouse.Enabled = False
        Me.btnEditMouse.Location = New System.Drawing.Point(416, 71)
        Me.btnEditMouse.Name = "btnEditMouse"
        Me.btnEditMouse.Size = New System.Drawing.Size(126, 24)
        Me.btnEditMouse.TabIndex = 13
        Me.btnEditMouse.Text = "Edit mouse"
        Me.btnEditMouse.UseVisualStyleBackColor = False
        '
        'cmbGenotype
        '
        Me.cmbGenotype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGenotype.FormattingEnabled = True
        Me.cmbGenotype.Location = New System.Drawing.Point(238, 18)
        Me.cmbGenotype.Name = "cmbGenotype"
        Me.cmbGenotype.Size = New System.Drawing.Size(106, 21)
        Me.cmbGenotype.TabIndex = 11
        '
        'txtBSubprojectNewMouse
        '
        Me.txtBSubprojectNewMouse.Location = New System.Drawing.Point(416, 19)
        Me.txtBSubprojectNewMouse.Name = "txtBSubprojectNewMouse"
        Me.txtBSubprojectNewMouse.ReadOnly = True
        Me.txtBSubprojectNewMouse.Size = New System.Drawing.Size(126, 20)
        Me.txtBSubprojectNewMouse.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(352, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(58, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Subproject"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(179, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Genotype"
        '
        'DateOfBirth
        '
        Me.DateOfBirth.Location = New System.Drawing.Point(89, 71)
        Me.DateOfBirth.Name = "DateOfBirth"
        Me.DateOfBirth.Size = New System.Drawing.Size(199, 20)
        Me.DateOfBirth.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Date of birth"
        '
        'txtbMouseAutoID
        '
        Me.txtbMouseAutoID.Location = New System.Drawing.Point(89, 19)
        Me.txtbMouseAutoID.Name = "txtbMouseAutoID"
        Me.txtbMouseAutoID.Size = New System.Drawing.Size(84, 20)
        Me.txtbMouseAutoID.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Mouse Auto ID"
        '
        'txtbMouseNumber
        '
        Me.txtbMouseNumber.Location = New System.Drawing.Point(139, 46)
        Me.txtbMouseNumber.Name = "txtbMouseNumber"
        Me.txtbMouseNumber.Size = New System.Drawing.Size(54, 20)
        Me.txtbMouseNumber.TabIndex = 1
        '
        'lblMouseNumber
        '
        Me.lblMouseNumber.AutoSize = True
        Me.lblMouseNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMouseNumber.Location = New System.Drawing.Point(8, 48)
        Me.lblMouseNumber.Name = "lblMouseNumber"
        Me.lblMouseNumber.Size = New System.Drawing.Size(123, 13)
        Me.lblMouseNumber.TabIndex = 0
        Me.lblMouseNumber.Text = "Mouse number (optional)"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.LavenderBlush
        Me.GroupBox2.Controls.Add(Me.btnEditProcedure)
        Me.GroupBox2.Controls.Add(Me.txtbMouseForProcedure)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.txtbNotesP)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtbAntagonist)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.DateOfProcedure)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.btnNewProcedure)
        Me.GroupBox2.Location = New System.Drawing.Point(565, 211)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(589, 65)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "New procedure"
        '
        'btnEditProcedure
        '
        Me.btnEditProcedure.BackColor = System.Drawing.Color.Yellow
        Me.btnEditProcedure.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEditProcedure.Enabled = False
        Me.btnEditProcedure.Location = New System.Drawing.Point(485, 39)
        Me.btnEditProcedure.Name = "btnEditProcedure"
        Me.btnEditProcedure.Size = New System.Drawing.Size(101, 23)
        Me.btnEditProcedure.TabIndex = 23
        Me.btnEditProcedure.Text = "Edit procedure"
        Me.btnEditProcedure.UseVisualStyleBackColor = False
        '
        'txtbMouseForProcedure
        '
        Me.txtbMouseForProcedure.Location = New System.Drawing.Point(92, 15)
        Me.txtbMouseForProcedure.Name = "txtbMouseForProcedure"
        Me.txtbMouseForProcedure.Size = New System.Drawing.Size(77, 20)
        Me.txtbMouseForProcedure.TabIndex = 22
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(6, 19)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(81, 13)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "Mouse Auto ID:"
        '
        'txtbNotesP
        '
        Me.txtbNotesP.Location = New System.Drawing.Point(92, 39)
        Me.txtbNotesP.Name = "txtbNotesP"
        Me.txtbNotesP.Size = New System.Drawing.Size(268, 20)
        Me.txtbNotesP.TabIndex = 19
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(81, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Notes (optional)"
        '
        'txtbAntagonist
        '
        Me.txtbAntagonist.Location = New System.Drawing.Point(429, 40)
        Me.txtbAntagonist.Name = "txtbAntagonist"
        Me.txtbAntagonist.ReadOnly = True
        Me.txtbAntagonist.Size = New System.Drawing.Size(50, 20)
        Me.txtbAntagonist.TabIndex = 17
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(366, 44)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Antagonist"
        '
        'DateOfProcedure
        '
        Me.DateOfProcedure.Location = New System.Drawing.Point(274, 15)
        Me.DateOfProcedure.Name = "DateOfProcedure"
        Me.DateOfProcedure.Size = New System.Drawing.Size(205, 20)
        Me.DateOfProcedure.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(175, 19)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Date of procedure:"
        '
        'lblChooseLicense
        '
        Me.lblChooseLicense.AutoSize = True
        Me.lblChooseLicense.Location = New System.Drawing.Point(10, 9)
        Me.lblChooseLicense.Name = "lblChooseLicense"
        Me.lblChooseLicense.Size = New System.Drawing.Size(82, 13)
        Me.lblChooseLicense.TabIndex = 5
        Me.lblChooseLicense.Text = "Chosen license:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ListBoxAvailableProcedures)
        Me.GroupBox3.Controls.Add(Me.txtbAvailableAnasthesia)
        Me.GroupBox3.Controls.Add(Me.txtbAvailableAnalgesia)
        Me.GroupBox3.Controls.Add(Me.lblAvailableAnasthesia)
        Me.GroupBox3.Controls.Add(Me.lblAvailableAnalgesia)
        Me.GroupBox3.Location = New System.Drawing.Point(962, 34)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(373, 172)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Available procedures"
        '
        'ListBoxAvailableProcedures
        '
        Me.ListBoxAvailableProcedures.FormattingEnabled = True
        Me.ListBoxAvailableProcedures.Location = New System.Drawing.Point(6, 19)
        Me.ListBoxAvailableProcedures.Name = "ListBoxAvailableProcedures"
        Me.ListBoxAvailableProcedures.Size = New System.Drawing.Size(222, 147)
        Me.ListBoxAvailableProcedures.TabIndex = 15
        '
        'txtbAvailableAnasthesia
        '
        Me.txtbAvailableAnasthesia.Location = New System.Drawing.Point(234, 98)
        Me.txtbAvailableAnasthesia.Name = "txtbAvailableAnasthesia"
        Me.txtbAvailableAnasthesia.ReadOnly = True
        Me.txtbAvailableAnasthesia.Size = New System.Drawing.Size(132, 20)
        Me.txtbAvailableAnasthesia.TabIndex = 14
        '
        'txtbAvailableAnalgesia
        '
        Me.txtbAvailableAnalgesia.Location = New System.Drawing.Point(234, 35)
        Me.txtbAvailableAnalgesia.Name = "txtbAvailableAnalgesia"
        Me.txtbAvailableAnalgesia.ReadOnly = True
        Me.txtbAvailableAnalgesia.Size = New System.Drawing.Size(132, 20)
        Me.txtbAvailableAnalgesia.TabIndex = 13
        '
        'lblAvailableAnasthesia
        '
        Me.lblAvailableAnasthesia.AutoSize = True
        Me.lblAvailableAnasthesia.Location = New System.Drawing.Point(234, 82)
        Me.lblAvailableAnasthesia.Name = "lblAvailableAnasthesia"
        Me.lblAvailableAnasthesia.Size = New System.Drawing.Size(108, 13)
        Me.lblAvailableAnasthesia.TabIndex = 4
        Me.lblAvailableAnasthesia.Text = "Matching anasthesia:"
        '
        'lblAvailableAnalgesia
        '
        Me.lblAvailableAnalgesia.AutoSize = True
        Me.lblAvailableAnalgesia.Location = New System.Drawing.Point(231, 19)
        Me.lblAvailableAnalgesia.Name = "lblAvailableAnalgesia"
        Me.lblAvailableAnalgesia.Size = New System.Drawing.Size(102, 13)
        Me.lblAvailableAnalgesia.TabIndex = 2
        Me.lblAvailableAnalgesia.Text = "Matching analgesia:"
        '
        'lblSubprojects
        '
        Me.lblSubprojects.AutoSize = True
        Me.lblSubprojects.Location = New System.Drawing.Point(569, 10)
        Me.lblSubprojects.Name = "lblSubprojects"
        Me.lblSubprojects.Size = New System.Drawing.Size(98, 13)
        Me.lblSubprojects.TabIndex = 10
        Me.lblSubprojects.Text = "Choose subproject:"
        '
        'cmbSubprojects
        '
        Me.cmbSubprojects.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubprojects.FormattingEnabled = True
        Me.cmbSubprojects.Location = New System.Drawing.Point(673, 7)
        Me.cmbSubprojects.Name = "cmbSubprojects"
        Me.cmbSubprojects.Size = New System.Drawing.Size(105, 21)
        Me.cmbSubprojects.TabIndex = 11
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox4.Controls.Add(Me.CheckBoxPassiveMouse)
        Me.GroupBox4.Controls.Add(Me.CheckBoxActiveMouse)
        Me.GroupBox4.Controls.Add(Me.RadioButtonSearchExperiment)
        Me.GroupBox4.Controls.Add(Me.RadioButtonSearchMiceSubproject)
        Me.GroupBox4.Controls.Add(Me.RadioButtonSearchAutoID)
        Me.GroupBox4.Controls.Add(Me.RadioButtonSearchPrivateNumber)
        Me.GroupBox4.Controls.Add(Me.btnSearchMouse)
        Me.GroupBox4.Controls.Add(Me.txtBSearchMouse)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(12, 34)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(547, 79)
        Me.GroupBox4.TabIndex = 13
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Mouse finder"
        '
        'CheckBoxPassiveMouse
        '
        Me.CheckBoxPassiveMouse.AutoSize = True
        Me.CheckBoxPassiveMouse.Location = New System.Drawing.Point(344, 47)
        Me.CheckBoxPassiveMouse.Name = "CheckBoxPassiveMouse"
        Me.CheckBoxPassiveMouse.Size = New System.Drawing.Size(63, 17)
        Me.CheckBoxPassiveMouse.TabIndex = 11
        Me.CheckBoxPassiveMouse.Text = "Passive"
        Me.CheckBoxPassiveMouse.UseVisualStyleBackColor = True
        '
        'CheckBoxActiveMouse
        '
        Me.CheckBoxActiveMouse.AutoSize = True
        Me.CheckBoxActiveMouse.Checked = True
        Me.CheckBoxActiveMouse.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxActiveMouse.Location = New System.Drawing.Point(282, 47)
        Me.CheckBoxActiveMouse.Name = "CheckBoxActiveMouse"
        Me.CheckBoxActiveMouse.Size = New System.Drawing.Size(56, 17)
        Me.CheckBoxActiveMouse.TabIndex = 10
        Me.CheckBoxActiveMouse.Text = "Active"
        Me.CheckBoxActiveMouse.UseVisualStyleBackColor = True
        '
        'RadioButtonSearchExperiment
        '
        Me.RadioButtonSearchExperiment.AutoSize = True
        Me.RadioButtonSearchExperiment.Location = New System.Drawing.Point(393, 16)
        Me.RadioButtonSearchExperiment.Name = "RadioButtonSearchExperiment"
        Me.RadioButtonSearchExperiment.Size = New System.Drawing.Size(127, 17)
        Me.RadioButtonSearchExperiment.TabIndex = 8
        Me.RadioButtonSearchExperiment.TabStop = True
        Me.RadioButtonSearchExperiment.Text = "Search by experiment"
        Me.RadioButtonSearchExperiment.UseVisualStyleBackColor = True
        '
        'RadioButtonSearchMiceSubproject
        '
        Me.RadioButtonSearchMiceSubproject.AutoSize = True
        Me.RadioButtonSearchMiceSubproject.Location = New System.Drawing.Point(255, 16)
        Me.RadioButtonSearchMiceSubproject.Name = "RadioButtonSearchMiceSubproject"
        Me.RadioButtonSearchMiceSubproject.Size = New System.Drawing.Size(125, 17)
        Me.RadioButtonSearchMiceSubproject.TabIndex = 7
        Me.RadioButtonSearchMiceSubproject.Text = "Search by subproject"
        Me.RadioButtonSearchMiceSubproject.UseVisualStyleBackColor = True
        '
        'RadioButtonSearchAutoID
        '
        Me.RadioButtonSearchAutoID.AutoSize = True
        Me.RadioButtonSearchAutoID.Checked = True
        Me.RadioButtonSearchAutoID.Location = New System.Drawing.Point(8, 17)
        Me.RadioButtonSearchAutoID.Name = "RadioButtonSearchAutoID"
        Me.RadioButtonSearchAutoID.Size = New System.Drawing.Size(111, 17)
        Me.RadioButtonSearchAutoID.TabIndex = 6
        Me.RadioButtonSearchAutoID.TabStop = True
        Me.RadioButtonSearchAutoID.Text = "Search by auto ID"
        Me.RadioButtonSearchAutoID.UseVisualStyleBackColor = True
        '
        'RadioButtonSearchPrivateNumber
        '
        Me.RadioButtonSearchPrivateNumber.AutoSize = True
        Me.RadioButtonSearchPrivateNumber.Location = New System.Drawing.Point(135, 16)
        Me.RadioButtonSearchPrivateNumber.Name = "RadioButtonSearchPrivateNumber"
        Me.RadioButtonSearchPrivateNumber.Size = New System.Drawing.Size(111, 17)
        Me.RadioButtonSearchPrivateNumber.TabIndex = 5
        Me.RadioButtonSearchPrivateNumber.Text = "Search by number"
        Me.RadioButtonSearchPrivateNumber.UseVisualStyleBackColor = True
        '
        'btnSearchMouse
        '
        Me.btnSearchMouse.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.btnSearchMouse.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSearchMouse.Location = New System.Drawing.Point(415, 38)
        Me.btnSearchMouse.Name = "btnSearchMouse"
        Me.btnSearchMouse.Size = New System.Drawing.Size(126, 38)
        Me.btnSearchMouse.TabIndex = 3
        Me.btnSearchMouse.Text = "Search mouse"
        Me.btnSearchMouse.UseVisualStyleBackColor = False
        '
        'txtBSearchMouse
        '
        Me.txtBSearchMouse.Location = New System.Drawing.Point(8, 45)
        Me.txtBSearchMouse.Name = "txtBSearchMouse"
        Me.txtBSearchMouse.Size = New System.Drawing.Size(257, 20)
        Me.txtBSearchMouse.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(72, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Date of death:"
        '
        'DateOfDeath
        '
        Me.DateOfDeath.Enabled = False
        Me.DateOfDeath.Location = New System.Drawing.Point(153, 13)
        Me.DateOfDeath.Name = "DateOfDeath"
        Me.DateOfDeath.Size = New System.Drawing.Size(257, 20)
        Me.DateOfDeath.TabIndex = 12
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox5.Controls.Add(Me.BtnTerminateMouse)
        Me.GroupBox5.Controls.Add(Me.CmbTermination)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.DateOfDeath)
        Me.GroupBox5.Location = New System.Drawing.Point(11, 215)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(548, 62)
        Me.GroupBox5.TabIndex = 14
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Terminate mouse"
        '
        'BtnTerminateMouse
        '
        Me.BtnTerminateMouse.BackColor = System.Drawing.Color.OrangeRed
        Me.BtnTerminateMouse.Enabled = False
        Me.BtnTerminateMouse.Location = New System.Drawing.Point(416, 13)
        Me.BtnTerminateMouse.Name = "BtnTerminateMouse"
        Me.BtnTerminateMouse.Size = New System.Drawing.Size(126, 43)
        Me.BtnTerminateMouse.TabIndex = 16
        Me.BtnTerminateMouse.Text = "Terminate mouse"
        Me.BtnTerminateMouse.UseVisualStyleBackColor = False
        '
        'CmbTermination
        '
        Me.CmbTermination.Enabled = False
        Me.CmbTermination.FormattingEnabled = True
        Me.CmbTermination.Location = New System.Drawing.Point(153, 35)
        Me.CmbTermination.Name = "CmbTermination"
        Me.CmbTermination.Size = New System.Drawing.Size(257, 21)
        Me.CmbTermination.TabIndex = 15
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 39)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(142, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Choose termination's reason:"
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox6.Controls.Add(Me.TxtBNotesMS)
        Me.GroupBox6.Controls.Add(Me.Label24)
        Me.GroupBox6.Controls.Add(Me.LblHintInitWeight)
        Me.GroupBox6.Controls.Add(Me.btnEditMouseScore)
        Me.GroupBox6.Controls.Add(Me.txtbBehavior)
        Me.GroupBox6.Controls.Add(Me.txtbIncontinence)
        Me.GroupBox6.Controls.Add(Me.txtbMotoricScore)
        Me.GroupBox6.Controls.Add(Me.txtbWeight)
        Me.GroupBox6.Controls.Add(Me.txtbNewMouseScoreMouse)
        Me.GroupBox6.Controls.Add(Me.btnNewMouseScore)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.dateOfMouseScore)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Location = New System.Drawing.Point(565, 34)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(380, 128)
        Me.GroupBox6.TabIndex = 15
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "New mouse score"
        '
        'TxtBNotesMS
        '
        Me.TxtBNotesMS.Location = New System.Drawing.Point(92, 102)
        Me.TxtBNotesMS.Name = "TxtBNotesMS"
        Me.TxtBNotesMS.Size = New System.Drawing.Size(282, 20)
        Me.TxtBNotesMS.TabIndex = 24
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(6, 105)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(81, 13)
        Me.Label24.TabIndex = 24
        Me.Label24.Text = "Notes (optional)"
        '
        'LblHintInitWeight
        '
        Me.LblHintInitWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblHintInitWeight.Location = New System.Drawing.Point(274, 7)
        Me.LblHintInitWeight.Name = "LblHintInitWeight"
        Me.LblHintInitWeight.Size = New System.Drawing.Size(100, 14)
        Me.LblHintInitWeight.TabIndex = 14
        Me.LblHintInitWeight.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnEditMouseScore
        '
        Me.btnEditMouseScore.BackColor = System.Drawing.Color.Yellow
        Me.btnEditMouseScore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnEditMouseScore.Enabled = False
        Me.btnEditMouseScore.Location = New System.Drawing.Point(211, 75)
        Me.btnEditMouseScore.Name = "btnEditMouseScore"
        Me.btnEditMouseScore.Size = New System.Drawing.Size(163, 23)
        Me.btnEditMouseScore.TabIndex = 13
        Me.btnEditMouseScore.Text = "Edit mouse score"
        Me.btnEditMouseScore.UseVisualStyleBackColor = False
        '
        'txtbBehavior
        '
        Me.txtbBehavior.Location = New System.Drawing.Point(180, 77)
        Me.txtbBehavior.Name = "txtbBehavior"
        Me.txtbBehavior.Size = New System.Drawing.Size(25, 20)
        Me.txtbBehavior.TabIndex = 12
        '
        'txtbIncontinence
        '
        Me.txtbIncontinence.Location = New System.Drawing.Point(81, 77)
        Me.txtbIncontinence.Name = "txtbIncontinence"
        Me.txtbIncontinence.Size = New System.Drawing.Size(25, 20)
        Me.txtbIncontinence.TabIndex = 11
        '
        'txtbMotoricScore
        '
        Me.txtbMotoricScore.Location = New System.Drawing.Point(264, 23)
        Me.txtbMotoricScore.Name = "txtbMotoricScore"
        Me.txtbMotoricScore.Size = New System.Drawing.Size(25, 20)
        Me.txtbMotoricScore.TabIndex = 10
        '
        'txtbWeight
        '
        Me.txtbWeight.Location = New System.Drawing.Point(339, 23)
        Me.txtbWeight.Name = "txtbWeight"
        Me.txtbWeight.Size = New System.Drawing.Size(35, 20)
        Me.txtbWeight.TabIndex = 9
        '
        'txtbNewMouseScoreMouse
        '
        Me.txtbNewMouseScoreMouse.Location = New System.Drawing.Point(92, 19)
        Me.txtbNewMouseScoreMouse.Name = "txtbNewMouseScoreMouse"
        Me.txtbNewMouseScoreMouse.Size = New System.Drawing.Size(81, 20)
        Me.txtbNewMouseScoreMouse.TabIndex = 8
        '
        'btnNewMouseScore
        '
        Me.btnNewMouseScore.BackColor = System.Drawing.Color.LightGreen
        Me.btnNewMouseScore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNewMouseScore.Location = New System.Drawing.Point(211, 47)
        Me.btnNewMouseScore.Name = "btnNewMouseScore"
        Me.btnNewMouseScore.Size = New System.Drawing.Size(163, 24)
        Me.btnNewMouseScore.TabIndex = 7
        Me.btnNewMouseScore.Text = "New mouse score"
        Me.btnNewMouseScore.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(125, 82)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(49, 13)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "Behavior"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 80)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(69, 13)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "Incontinence"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(187, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 13)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Motoric score"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(292, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Weight"
        '
        'dateOfMouseScore
        '
        Me.dateOfMouseScore.Location = New System.Drawing.Point(42, 51)
        Me.dateOfMouseScore.Name = "dateOfMouseScore"
        Me.dateOfMouseScore.Size = New System.Drawing.Size(163, 20)
        Me.dateOfMouseScore.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(30, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Date"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 23)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Mouse Auto ID:"
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.GroupBox7.Controls.Add(Me.btnLoadMouseScores)
        Me.GroupBox7.Controls.Add(Me.txtbLoadMouseScore)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Location = New System.Drawing.Point(565, 162)
        Me.GroupBox7.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(380, 44)
        Me.GroupBox7.TabIndex = 16
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Load mouse scores"
        '
        'btnLoadMouseScores
        '
        Me.btnLoadMouseScores.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.btnLoadMouseScores.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLoadMouseScores.Location = New System.Drawing.Point(211, 15)
        Me.btnLoadMouseScores.Name = "btnLoadMouseScores"
        Me.btnLoadMouseScores.Size = New System.Drawing.Size(163, 23)
        Me.btnLoadMouseScores.TabIndex = 14
        Me.btnLoadMouseScores.Text = "Load mouse scores"
        Me.btnLoadMouseScores.UseVisualStyleBackColor = False
        '
        'txtbLoadMouseScore
        '
        Me.txtbLoadMouseScore.Location = New System.Drawing.Point(92, 17)
        Me.txtbLoadMouseScore.Name = "txtbLoadMouseScore"
        Me.txtbLoadMouseScore.Size = New System.Drawing.Size(100, 20)
        Me.txtbLoadMouseScore.TabIndex = 13
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 20)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(81, 13)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "Mouse Auto ID:"
        '
        'gridDBProcedures
        '
        Me.gridDBProcedures.AllowUserToAddRows = False
        Me.gridDBProcedures.AllowUserToDeleteRows = False
        Me.gridDBProcedures.AllowUserToResizeRows = False
        Me.gridDBProcedures.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.gridDBProcedures.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridDBProcedures.ContextMenuStrip = Me.ContextMenuStripProcedures
        Me.gridDBProcedures.Location = New System.Drawing.Point(11, 507)
        Me.gridDBProcedures.Name = "gridDBProcedures"
        Me.gridDBProcedures.ReadOnly = True
        Me.gridDBProcedures.RowHeadersVisible = False
        Me.gridDBProcedures.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridDBProcedures.Size = New System.Drawing.Size(1324, 227)
        Me.gridDBProcedures.TabIndex = 17
        '
        'ContextMenuStripProcedures
        '
        Me.ContextMenuStripProcedures.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditProcedure, Me.DeleteProcedure})
        Me.ContextMenuStripProcedures.Name = "ToolStripProceduresScores"
        Me.ContextMenuStripProcedures.Size = New System.Drawing.Size(165, 48)
        '
        'EditProcedure
        '
        Me.EditProcedure.Name = "EditProcedure"
        Me.EditProcedure.Size = New System.Drawing.Size(164, 22)
        Me.EditProcedure.Text = "Edit procedure"
        '
        'DeleteProcedure
        '
        Me.DeleteProcedure.Name = "DeleteProcedure"
        Me.DeleteProcedure.Size = New System.Drawing.Size(164, 22)
        Me.DeleteProcedure.Text = "Delete procedure"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(12, 491)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 15)
        Me.Label17.TabIndex = 18
        Me.Label17.Text = "Procedures"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(12, 278)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(50, 15)
        Me.Label18.TabIndex = 19
        Me.Label18.Text = "Mouse"
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.LavenderBlush
        Me.GroupBox8.Controls.Add(Me.btnLoadProcedure)
        Me.GroupBox8.Controls.Add(Me.txtbLoadProcedure)
        Me.GroupBox8.Controls.Add(Me.Label20)
        Me.GroupBox8.Location = New System.Drawing.Point(1157, 211)
        Me.GroupBox8.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(178, 65)
        Me.GroupBox8.TabIndex = 20
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Load procedures"
        '
        'btnLoadProcedure
        '
        Me.btnLoadProcedure.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.btnLoadProcedure.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLoadProcedure.Location = New System.Drawing.Point(93, 13)
        Me.btnLoadProcedure.Name = "btnLoadProcedure"
        Me.btnLoadProcedure.Size = New System.Drawing.Size(81, 46)
        Me.btnLoadProcedure.TabIndex = 2
        Me.btnLoadProcedure.Text = "Load procedures"
        Me.btnLoadProcedure.UseVisualStyleBackColor = False
        '
        'txtbLoadProcedure
        '
        Me.txtbLoadProcedure.Location = New System.Drawing.Point(9, 38)
        Me.txtbLoadProcedure.Name = "txtbLoadProcedure"
        Me.txtbLoadProcedure.Size = New System.Drawing.Size(78, 20)
        Me.txtbLoadProcedure.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 18)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(81, 13)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Mouse Auto ID:"
        '
        'gridDBMouseScores
        '
        Me.gridDBMouseScores.AllowUserToAddRows = False
        Me.gridDBMouseScores.AllowUserToDeleteRows = False
        Me.gridDBMouseScores.AllowUserToResizeRows = False
        Me.gridDBMouseScores.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridDBMouseScores.ContextMenuStrip = Me.ContextMenuStripMouseScore
        Me.gridDBMouseScores.Location = New System.Drawing.Point(681, 296)
        Me.gridDBMouseScores.Name = "gridDBMouseScores"
        Me.gridDBMouseScores.ReadOnly = True
        Me.gridDBMouseScores.RowHeadersVisible = False
        Me.gridDBMouseScores.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridDBMouseScores.Size = New System.Drawing.Size(654, 192)
        Me.gridDBMouseScores.TabIndex = 22
        '
        'ContextMenuStripMouseScore
        '
        Me.ContextMenuStripMouseScore.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditMouseScore, Me.DeleteMouseScore})
        Me.ContextMenuStripMouseScore.Name = "ContextMenuStripMouseScore"
        Me.ContextMenuStripMouseScore.Size = New System.Drawing.Size(178, 48)
        '
        'EditMouseScore
        '
        Me.EditMouseScore.Name = "EditMouseScore"
        Me.EditMouseScore.Size = New System.Drawing.Size(177, 22)
        Me.EditMouseScore.Text = "Edit mouse score"
        '
        'DeleteMouseScore
        '
        Me.DeleteMouseScore.Name = "DeleteMouseScore"
        Me.DeleteMouseScore.Size = New System.Drawing.Size(177, 22)
        Me.DeleteMouseScore.Text = "Delete mouse score"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(682, 278)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 15)
        Me.Label21.TabIndex = 23
        Me.Label21.Text = "Mouse scores"
        '
        'TxtBChosenLicense
        '
        Me.TxtBChosenLicense.Enabled = False
        Me.TxtBChosenLicense.Location = New System.Drawing.Point(102, 7)
        Me.TxtBChosenLicense.Name = "TxtBChosenLicense"
        Me.TxtBChosenLicense.Size = New System.Drawing.Size(316, 20)
        Me.TxtBChosenLicense.TabIndex = 24
        '
        'BtnChangeLicense
        '
        Me.BtnChangeLicense.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnChangeLicense.Location = New System.Drawing.Point(426, 5)
        Me.BtnChangeLicense.Name = "BtnChangeLicense"
        Me.BtnChangeLicense.Size = New System.Drawing.Size(133, 23)
        Me.BtnChangeLicense.TabIndex = 25
        Me.BtnChangeLicense.Text = "Change license"
        Me.BtnChangeLicense.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(784, 9)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(105, 13)
        Me.Label22.TabIndex = 26
        Me.Label22.Text = "Max number of mice:"
        '
        'TxtBMaxMiceNumber
        '
        Me.TxtBMaxMiceNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBMaxMiceNumber.Location = New System.Drawing.Point(888, 5)
        Me.TxtBMaxMiceNumber.Name = "TxtBMaxMiceNumber"
        Me.TxtBMaxMiceNumber.ReadOnly = True
        Me.TxtBMaxMiceNumber.Size = New System.Drawing.Size(32, 20)
        Me.TxtBMaxMiceNumber.TabIndex = 28
        Me.TxtBMaxMiceNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(926, 9)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(90, 13)
        Me.Label23.TabIndex = 29
        Me.Label23.Text = "Already assigned:"
        '
        'TextBMiceNumberAssigned
        '
        Me.TextBMiceNumberAssigned.BackColor = System.Drawing.SystemColors.Control
        Me.TextBMiceNumberAssigned.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBMiceNumberAssigned.Location = New System.Drawing.Point(1016, 5)
        Me.TextBMiceNumberAssigned.Name = "TextBMiceNumberAssigned"
        Me.TextBMiceNumberAssigned.ReadOnly = True
        Me.TextBMiceNumberAssigned.Size = New System.Drawing.Size(32, 20)
        Me.TextBMiceNumberAssigned.TabIndex = 30
        Me.TextBMiceNumberAssigned.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LblWarningMiceLeft
        '
        Me.LblWarningMiceLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblWarningMiceLeft.ForeColor = System.Drawing.Color.Red
        Me.LblWarningMiceLeft.Location = New System.Drawing.Point(1056, 5)
        Me.LblWarningMiceLeft.Name = "LblWarningMiceLeft"
        Me.LblWarningMiceLeft.Size = New System.Drawing.Size(279, 26)
        Me.LblWarningMiceLeft.TabIndex = 31
        Me.LblWarningMiceLeft.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(68, 280)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(507, 13)
        Me.Label26.TabIndex = 32
        Me.Label26.Text = "(click left mouse button to load matching procedures and scores; click right mouse" &
    " button for more options)"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(98, 493)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(261, 13)
        Me.Label27.TabIndex = 33
        Me.Label27.Text = "(click right mouse button to edit or delete a procedure)"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(784, 280)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(273, 13)
        Me.Label28.TabIndex = 34
        Me.Label28.Text = "(click right mouse button to edit or delete a mouse score)"
        '
        'mouseListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(1344, 746)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.LblWarningMiceLeft)
        Me.Controls.Add(Me.TextBMiceNumberAssigned)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.TxtBMaxMiceNumber)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.BtnChangeLicense)
        Me.Controls.Add(Me.TxtBChosenLicense)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.gridDBMouseScores)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.gridDBProcedures)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.cmbSubprojects)
        Me.Controls.Add(Me.lblSubprojects)
        Me.Controls.Add(Me.gridDBMouseList)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lblChooseLicense)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "mouseListForm"
        CType(Me.gridDBMouseList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripMouseList.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.gridDBProcedures, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripProcedures.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.gridDBMouseScores, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripMouseScore.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents gridDBMouseList As DataGridView
    Friend WithEvents btnNewMouse As Button
    Friend WithEvents btnNewProcedure As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents txtbMouseNumber As TextBox
    Friend WithEvents lblMouseNumber As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents lblChooseLicense As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents lblSubprojects As Label
    Friend WithEvents cmbSubprojects As ComboBox
    Friend WithEvents lblAvailableAnasthesia As Label
    Friend WithEvents lblAvailableAnalgesia As Label
    Friend WithEvents txtbAvailableAnalgesia As TextBox
    Friend WithEvents txtbAvailableAnasthesia As TextBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents txtBSearchMouse As TextBox
    Friend WithEvents btnSearchMouse As Button
    Friend WithEvents DateOfBirth As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents txtbMouseAutoID As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents DateOfDeath As DateTimePicker
    Friend WithEvents cmbGenotype As ComboBox
    Friend WithEvents txtBSubprojectNewMouse As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents txtbNotesP As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents txtbAntagonist As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents DateOfProcedure As DateTimePicker
    Friend WithEvents Label7 As Label
    Friend WithEvents btnEditMouse As Button
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents btnNewMouseScore As Button
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents dateOfMouseScore As DateTimePicker
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents txtbBehavior As TextBox
    Friend WithEvents txtbIncontinence As TextBox
    Friend WithEvents txtbMotoricScore As TextBox
    Friend WithEvents txtbWeight As TextBox
    Friend WithEvents txtbNewMouseScoreMouse As TextBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents btnLoadMouseScores As Button
    Friend WithEvents txtbLoadMouseScore As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents gridDBProcedures As DataGridView
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents txtbMouseForProcedure As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents GroupBox8 As GroupBox
    Friend WithEvents btnLoadProcedure As Button
    Friend WithEvents txtbLoadProcedure As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents ContextMenuStripMouseList As ContextMenuStrip
    Friend WithEvents EditToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStripProcedures As ContextMenuStrip
    Friend WithEvents EditProcedure As ToolStripMenuItem
    Friend WithEvents DeleteProcedure As ToolStripMenuItem
    Friend WithEvents btnEditProcedure As Button
    Friend WithEvents btnEditMouseScore As Button
    Friend WithEvents gridDBMouseScores As DataGridView
    Friend WithEvents Label21 As Label
    Friend WithEvents ContextMenuStripMouseScore As ContextMenuStrip
    Friend WithEvents EditMouseScore As ToolStripMenuItem
    Friend WithEvents DeleteMouseScore As ToolStripMenuItem
    Friend WithEvents TxtBChosenLicense As TextBox
    Friend WithEvents BtnChangeLicense As Button
    Friend WithEvents LblHintInitWeight As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents TxtBMaxMiceNumber As TextBox
    Friend WithEvents RadioButtonSearchMiceSubproject As RadioButton
    Friend WithEvents RadioButtonSearchAutoID As RadioButton
    Friend WithEvents RadioButtonSearchPrivateNumber As RadioButton
    Friend WithEvents Label23 As Label
    Friend WithEvents TextBMiceNumberAssigned As TextBox
    Friend WithEvents LblWarningMiceLeft As Label
    Friend WithEvents CmbTermination As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents NewMouseScoreToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NewProcedureToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CheckBoxPassiveMouse As CheckBox
    Friend WithEvents CheckBoxActiveMouse As CheckBox
    Friend WithEvents RadioButtonSearchExperiment As RadioButton
    Friend WithEvents TxtBNotesMS As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents TxtBExperiment As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents BtnTerminateMouse As Button
    Friend WithEvents TerminateMouseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CmbGMO As ComboBox
    Friend WithEvents Label29 As Label
    Friend WithEvents ListBoxAvailableProcedures As ListBox
End Class
