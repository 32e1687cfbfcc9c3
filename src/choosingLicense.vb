' Lets the user pick a SQLite database file, reads its license and user tables into two combo
' boxes, and keeps the selected text and id from each box. Picking the file builds the connection
' string that both loaders read, so they can only return rows after that step. The selection
' handlers store values whenever a box changes, and the load button opens the mouse list form and
' closes this one.
Imports System.Data.SQLite

Public Class ChoosingLicense
    Private chosenLicense_fromChoosingLicense As String
    Private chosenUser_fromChoosingLicense As String
    Private chosenLicenseID_fromChoosingLicense As Integer
    Private chosenUserID_fromChoosingLicense As Integer
    ''' <summary>
    ''' DB_Path_Input holds the raw file path, while DB_Path is the "Data Source=" connection string
    ''' that both loaders use; it is Nothing until a file is picked.
    ''' </summary>
    Dim DB_Path_Input, DB_Path As String
    Private Sub ChoosingLicense_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.CenterToScreen()
    End Sub

    ''' <summary>
    ''' Reads every license row into a new DataTable. On any failure, such as no file chosen yet or
    ''' no license table, it shows the message and returns the empty table, which the caller detects
    ''' by its column count.
    ''' </summary>
    Private Function loadLicense() As DataTable
        Dim dbDataTable As New DataTable
        Dim dbQuery As String = "SELECT * FROM license"
        Try
            Using dbConnection As New SQLiteConnection(DB_Path)
                Using dbCommand As New SQLiteCommand(dbQuery, dbConnection)
                    ' Set before Open so the connection string is parsed by the framework's
                    ' builder.
                    dbConnection.ParseViaFramework = True
                    dbConnection.Open()
                    Using dbDataAdapter As SQLiteDataAdapter = New SQLiteDataAdapter(dbCommand)
                        dbDataAdapter.Fill(dbDataTable)
                    End Using
                End Using
            End Using

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return dbDataTable
    End Function

    ''' <summary>
    ''' Follows the same steps as loadLicense for the user table, returning an empty table after
    ''' showing the error if the read fails.
    ''' </summary>
    Private Function loadUser() As DataTable
        Dim dbDataTable As New DataTable
        Dim dbQuery As String = "SELECT * FROM user"
        Try
            Using dbConnection As New SQLiteConnection(DB_Path)
                Using dbCommand As New SQLiteCommand(dbQuery, dbConnection)
                    dbConnection.ParseViaFramework = True
                    dbConnection.Open()
                    Using dbDataAdapter As SQLiteDataAdapter = New SQLiteDataAdapter(dbCommand)
                        dbDataAdapter.Fill(dbDataTable)
                    End Using
                End Using
            End Using

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return dbDataTable
    End Function

    Private Sub BtnLoadDB_Click(sender As Object, e As EventArgs) Handles BtnLoadDB.Click
        OpenFileDialog1.Title = "Please select a DB file"
        OpenFileDialog1.InitialDirectory = "C:\"
        OpenFileDialog1.Filter = "DB Files|*.db"


        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            DB_Path_Input = OpenFileDialog1.FileName
            ' For example, picking C:\data\app.db gives "Data Source=C:\data\app.db", which the
            ' label also shows.
            DB_Path = "Data Source=" & DB_Path_Input
            LblDBPath.Text = DB_Path
            Dim dbLicenseTable As New DataTable
            dbLicenseTable = loadLicense()
            ' A file that cannot be read, or has no license table, gives a table without columns:
            ' its message is shown, and nothing is bound or loaded from it.
            If dbLicenseTable.Columns.Count = 0 Then
                BtnLoadLicense.Enabled = False
                Exit Sub
            End If
            ' The member names are set before DataSource, so the change event raised by binding
            ' already sees the id column as SelectedValue, which the handler converts with CInt.
            cmbChooseLicense.ValueMember = "id"
            cmbChooseLicense.DisplayMember = "licenseNumber"
            cmbChooseLicense.DataSource = dbLicenseTable
            BtnLoadLicense.Enabled = True

            Dim dbUserTable As New DataTable
            dbUserTable = loadUser()
            cmbChooseUser.ValueMember = "id"
            cmbChooseUser.DisplayMember = "name"
            cmbChooseUser.DataSource = dbUserTable
        End If
    End Sub

    Public Sub cmbChooseLicense_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbChooseLicense.SelectedIndexChanged

        chosenLicense_fromChoosingLicense = Me.cmbChooseLicense.Text
        ' SelectedValue is the row's id because ValueMember is "id", while Text is its
        ' licenseNumber.
        chosenLicenseID_fromChoosingLicense = CInt(cmbChooseLicense.SelectedValue)

    End Sub

    Public Sub cmbChooseUser_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbChooseUser.SelectedIndexChanged
        chosenUser_fromChoosingLicense = Me.cmbChooseUser.Text
        chosenUserID_fromChoosingLicense = CInt(cmbChooseUser.SelectedValue)

    End Sub

    Private Sub BtnLoadLicense_Click(sender As Object, e As EventArgs) Handles BtnLoadLicense.Click
        mouseListForm.Show()
        Me.Close()
    End Sub

End Class
