<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test gets a new database made from the shipped SQL beside the program, an empty results
''' folder and the candidate Ann (id 7); message boxes are answered and noted as "title|text".
''' </summary>
Public MustInherit Class Fixture
    Implements IDisposable
    Protected ReadOnly Dir As String = App_path()
    Protected ReadOnly Boxes As New List(Of String)
    Private ReadOnly boxtimer As New Timer With {.Interval = 50}
    Protected Answer As DialogResult = DialogResult.Yes

    Protected Sub New()
        If con IsNot Nothing Then con.Close()
        For Each f In Directory.GetFiles(Dir, "CCST-Networking.mdb*") : File.Delete(f) : Next
        If Directory.Exists(Path.Combine(Dir, "results")) Then Directory.Delete(Path.Combine(Dir, "results"), True)
        Directory.CreateDirectory(Path.Combine(Dir, "results"))
        procto_accdatabase()
        gblnmuser = False : gblnResOpen = False : savedfile = "" : gstrcname = "Ann" : gintcid = 7
        AddHandler boxtimer.Tick, Sub()
                                      For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "MessageBoxForm").ToArray()
                                          Boxes.Add(f.Text & "|" & f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                          f.DialogResult = Answer
                                      Next
                                  End Sub
        boxtimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        boxtimer.Dispose()
        For Each f In Application.OpenForms.Cast(Of Form).ToArray() : f.Dispose() : Next
    End Sub

    Protected Sub Exec(sql As String, ParamArray values() As Object)
        Dim cmd As New OleDbCommand(sql, con)
        For Each v In values : cmd.Parameters.AddWithValue("?", v) : Next
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>The rows of a query as "a,b;c,d".</summary>
    Protected Function Rows(sql As String) As String
        Dim dr = New OleDbCommand(sql, con).ExecuteReader()
        Dim all As New List(Of String)
        While dr.Read()
            all.Add(String.Join(",", Enumerable.Range(0, dr.FieldCount).Select(Function(i) CStr(dr.Item(i)))))
        End While
        dr.Close()
        Return String.Join(";", all)
    End Function

    ''' <summary>A saved result of the candidate in ResultsBrief (or Muser_ResultsBrief), with its file when lines are given.</summary>
    Protected Sub Result(table As String, file As String, score As Integer, result As String, Optional lines As String = Nothing)
        Exec("insert into " & table & " values (7,'Ann','Ann','CCNA',?,?,?,70,100,?,?,?)", New Date(2024, 3, 5), New Date(1899, 12, 30, 14, 5, 7), score, score, result, file)
        If lines IsNot Nothing Then IO.File.WriteAllText(Path.Combine(Dir, "results", file), lines)
    End Sub

    ''' <summary>Runs the program's start for Ann and, once its window is up, the given action; then closes what is left.</summary>
    Protected Sub Start(action As Action(Of frmsavedres))
        Dim err As Exception = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               Try
                                   action(Application.OpenForms.OfType(Of frmsavedres).Single())
                               Catch ex As Exception
                                   err = ex
                               End Try
                               For Each f In Application.OpenForms.Cast(Of Form).ToArray() : f.Close() : Next
                           End Sub
        t.Start()
        con.Close()
        ' Main's idle handler stays after it returns and would end a later test's message box.
        Dim drv = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI").GetField("driver", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim idle = drv.GetType().GetField("Idle", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim handlers = idle.GetValue(drv)
        Main({"Ann", "7"})
        idle.SetValue(drv, handlers)
        t.Dispose()
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>A double-click on a row of the saved-results grid.</summary>
    Protected Sub DoubleClick(form As frmsavedres, row As Integer)
        form.dgsavedres.CurrentCell = form.dgsavedres.Rows(row).Cells(0)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.dgsavedres, {New DataGridViewCellEventArgs(0, row)})
    End Sub

    Protected Function Grade() As frmgrade
        Return Application.OpenForms.OfType(Of frmgrade).Single()
    End Function
End Class
