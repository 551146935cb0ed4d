''' <summary>
''' A fresh database made from the shipped SQL, opened as a host opens it, with no window left open.
''' </summary>
Module TestDatabase
    Sub FreshDatabase()
        If con IsNot Nothing Then con.Close()
        For Each f In {"", "-wal", "-shm"}
            File.Delete(App_path() & "/CCST-Networking.mdb" & f)
        Next
        con = New OleDbConnection("provider=microsoft.jet.oledb.4.0;Data Source=" & App_path() & "\CCST-Networking.mdb")
        con.Open()
        While Application.OpenForms.Count > 0
            Application.OpenForms(0).Dispose()
        End While
    End Sub

    ' The first value of the first row (Nothing when there is none).
    Function Sql(q As String) As Object
        Dim dr = New OleDbCommand(q, con).ExecuteReader()
        Sql = If(dr.Read(), dr(0), Nothing)
        dr.Close()
    End Function
End Module
