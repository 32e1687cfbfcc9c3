<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChoosingLicense
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChoosingLicense))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbChooseLicense = New System.Windows.Forms.ComboBox()
        Me.BtnLoadLicense = New System.Windows.Forms.Button()
        Me.LblDBPath = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.BtnLoadDB = New System.Windows.Forms.Button()
        Me.cmbChooseUser = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 146)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(238, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "3. Choose your license:"
        '
        'cmbChooseLicense
        '
        Me.cmbChooseLicense.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChooseLicense.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbChooseLicense.FormattingEnabled = True
        Me.cmbChooseLicense.Location = New System.Drawing.Point(12, 174)
        Me.cmbChooseLicense.Name = "cmbChooseLicense"
        Me.cmbChooseLicense.Size = New System.Drawing.Size(382, 32)
        Me.cmbChooseLicense.TabIndex = 7
        '
        'BtnLoadLicense
        '
        Me.BtnLoadLicense.Enabled = False
        Me.BtnLoadLicense.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnLoadLicense.Location = New System.Drawing.Point(13, 212)
        Me.BtnLoadLicense.Name = "BtnLoadLicense"
        Me.BtnLoadLicense.Size = New System.Drawing.Size(189, 57)
        Me.BtnLoadLicense.TabIndex = 8
        Me.BtnLoadLicense.Text = "4. Load license"
        Me.BtnLoadLicense.UseVisualStyleBackColor = True
        '
        'LblDBPath
        '
        Me.LblDBPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDBPath.Location = New System.Drawing.Point(10, 53)
        Me.LblDBPath.Name = "LblDBPath"
        Me.LblDBPath.Size = New System.Drawing.Size(534, 30)
        Me.LblDBPath.TabIndex = 9
        Me.LblDBPath.Text = "Please load a DB file first, then choose a license and click ""Load license"" butt" &
    "on."
        Me.LblDBPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "DBMouselist"
        '
        'BtnLoadDB
        '
        Me.BtnLoadDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnLoadDB.Location = New System.Drawing.Point(13, 12)
        Me.BtnLoadDB.Name = "BtnLoadDB"
        Me.BtnLoadDB.Size = New System.Drawing.Size(209, 38)
        Me.BtnLoadDB.TabIndex = 10
        Me.BtnLoadDB.Text = "1. Load database"
        Me.BtnLoadDB.UseVisualStyleBackColor = True
        '
        'cmbChooseUser
        '
        Me.cmbChooseUser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChooseUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbChooseUser.FormattingEnabled = True
        Me.cmbChooseUser.Location = New System.Drawing.Point(168, 99)
        Me.cmbChooseUser.Name = "cmbChooseUser"
        Me.cmbChooseUser.Size = New System.Drawing.Size(225, 32)
        Me.cmbChooseUser.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 101)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(151, 25)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "2. Choose user:"
        '
        'ChoosingLicense
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(405, 279)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbChooseUser)
        Me.Controls.Add(Me.BtnLoadDB)
        Me.Controls.Add(Me.LblDBPath)
        Me.Controls.Add(Me.BtnLoadLicense)
        Me.Controls.Add(Me.cmbChooseLicense)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ChoosingLicense"
        Me.Text = "License manager"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents cmbChooseLicense As ComboBox
    Friend WithEvents BtnLoadLicense As Button
    Friend WithEvents LblDBPath As Label
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents BtnLoadDB As Button
    Friend WithEvents cmbChooseUser As ComboBox
    Friend WithEvents Label2 As Label
End Class
