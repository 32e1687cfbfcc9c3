<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared helper: a temporary database from the shipped schema, and the modal dialogs of the
''' program answered while a click runs, as a user would answer them.
''' </summary>
Module Ui
    ' Two users, two licences (the second without cumulative criteria), their subprojects,
    ' genotypes, procedures and termination reasons, and four mice of licence 1 (103 terminated).
    Public Const BaseRows As String = "
INSERT INTO user VALUES (1,'Anna'),(2,'Ben');
INSERT INTO cumulative VALUES (1,2,15,1,1);
INSERT INTO license VALUES (1,'L-1',3.5,20,3,3,2,2,2,15,2,1,2,1,1),(2,'L-2',3.5,20,3,3,0,0,0,0,0,0,0,0,1);
INSERT INTO subproject VALUES (1,'SP-A',20,1),(2,'SP-B',10,1),(3,'SP-C',5,2);
INSERT INTO genotype VALUES (1,'C57BL/6',1),(2,'APP/PS1',0),(3,'Thy1-GFP',3),(4,'Tau',0);
INSERT INTO genotypeForSubproject VALUES (1,1),(1,2),(1,4),(2,3),(3,1),(3,2);
INSERT INTO anasthesiaType VALUES (1,'MMF'),(2,'Isoflurane');
INSERT INTO postsurgeryAnalgesia VALUES (1,'Carprofen'),(2,'Buprenorphine');
INSERT INTO procedureType VALUES (1,'Craniotomy',1,1),(2,'Injection',2,2);
INSERT INTO proceduresInSubprojects VALUES (1,1),(2,1),(2,2),(1,3);
INSERT INTO termination VALUES (1,'End of experiment'),(2,'Criteria reached');
INSERT INTO mouse VALUES (101,'M1','E1','2026-01-05',NULL,'WT',1,1,1,NULL),(102,'M2','E2','2026-02-10',NULL,'KO',2,1,1,NULL),(103,'M3','E1','2026-01-07','2026-06-01','WT',1,1,1,1),(104,'M4','E3','2026-03-01',NULL,'TG',3,2,2,NULL);
"
    Public Db As String

    ' Makes the test's database, whose path is Db.
    Sub NewDb(Optional rows As String = BaseRows)
        Db = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".db")
        Dim schema = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DBMouselist.sql"))
        Using cn As New SQLiteConnection("Data Source=" & Db)
            cn.Open()
            Using cmd As New SQLiteCommand(schema & rows, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Function Query(sql As String) As DataTable
        Dim t As New DataTable
        Using cn As New SQLiteConnection("Data Source=" & Db)
            Using da As New SQLiteDataAdapter(sql, cn)
                da.Fill(t)
            End Using
        End Using
        Return t
    End Function

    ' The first row of a query, each value as text.
    Function Row(sql As String) As String()
        Return Query(sql).Rows(0).ItemArray.Select(Function(v) v.ToString()).ToArray()
    End Function

    ' A column of the rows bound to a combo or list box.
    Function Names(items As IEnumerable, column As String) As String()
        Return items.Cast(Of DataRowView).Select(Function(r) r(column).ToString()).ToArray()
    End Function

    Function Scalar(sql As String) As String
        Return Query(sql).Rows(0)(0).ToString()
    End Function

    ' Runs the action; each modal dialog it opens is answered in turn by a button text, or by a
    ' file path for the file dialog. A dialog beyond the answers gets "OK", else "No". Returns the
    ' caption and message of every dialog seen.
    Function Answer(action As Action, ParamArray answers() As String) As List(Of String)
        Dim seen As New List(Of String)
        Dim queue As New Queue(Of String)(answers)
        Dim handled As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 30}
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If Not f.Modal OrElse handled.Contains(f) Then Continue For
                    handled.Add(f)
                    seen.Add(f.Text & ": " & Message(f))
                    Dim a = If(queue.Count > 0, queue.Dequeue(), If(Find(Of Button)(f, "OK") IsNot Nothing, "OK", "No"))
                    If a.StartsWith("/") Then
                        All(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = a
                        a = "Open"
                    End If
                    Find(Of Button)(f, a).PerformClick()
                Next
            End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        Return seen
    End Function

    Private Iterator Function All(c As Control) As IEnumerable(Of Control)
        For Each child As Control In c.Controls
            Yield child
            For Each grand In All(child)
                Yield grand
            Next
        Next
    End Function

    ' Mono's message box draws its message, which it keeps in the field msgbox_text.
    Private Function Message(f As Form) As String
        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Return If(field Is Nothing, "", CStr(field.GetValue(f)))
    End Function

    Private Function Find(Of T As Control)(f As Form, text As String) As T
        Return All(f).OfType(Of T).FirstOrDefault(Function(c) c.Text.Replace("&", "") = text)
    End Function

    ' J1 as a user does it: load the database, choose licence and user, "4. Load license".
    Function OpenMain(Optional license As Integer = 0, Optional user As Integer = 0) As mouselistv1.mouseListForm
        Dim cl = mouselistv1.My.MyProject.Forms.ChoosingLicense
        cl.Show()
        Answer(Sub() cl.BtnLoadDB.PerformClick(), Db)
        cl.cmbChooseLicense.SelectedIndex = license
        cl.cmbChooseUser.SelectedIndex = user
        cl.BtnLoadLicense.PerformClick()
        Return mouselistv1.My.MyProject.Forms.mouseListForm
    End Function

    ' A mouse click as the user makes it, just inside a point of the control: its own hit test
    ' and selection run.
    Sub Click(target As Control, at As Point, button As MouseButtons)
        Dim args As New MouseEventArgs(button, 1, at.X + 3, at.Y + 3, 0)
        For Each name In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, {args})
        Next
    End Sub

    Sub ClickRow(grid As DataGridView, row As Integer, button As MouseButtons)
        Click(grid, grid.GetCellDisplayRectangle(0, row, False).Location, button)
    End Sub

    ' Leaving a field, as the user does with Tab or a click elsewhere.
    Sub Leave(field As Control)
        GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(field, {EventArgs.Empty})
    End Sub

    Function Column(grid As DataGridView, name As String) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(name).Value.ToString()).ToArray()
    End Function
End Module

' Each test closes every form it left open.
Public MustInherit Class FormTest
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
    End Sub
End Class
