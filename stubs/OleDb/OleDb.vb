' A stand-in for the System.Data.OleDb classes and the Jet provider, which do not run on this
' machine: only the members that the code calls, handing the work to SQLite (Mono.Data.Sqlite).
' The Access file is a SQLite file here; when it is absent and the SQL text of the same name
' (CCST-Networking.sql) lies beside it, the database is made from that text.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend Inner As SqliteConnection
        Private ReadOnly file As String

        Public Sub New(connectionString As String)
            file = Regex.Match(connectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Replace("\", Path.DirectorySeparatorChar)
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                If Inner Is Nothing Then Return ConnectionState.Closed
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Dim script As String = Path.ChangeExtension(file, ".sql")
            ' When the database file is missing but its SQL script exists, Open builds the
            ' database from the script; the Jet provider never creates a database on Open.
            Dim create As Boolean = Not IO.File.Exists(file) AndAlso IO.File.Exists(script)
            If Not IO.File.Exists(file) AndAlso Not create Then
                Throw New FileNotFoundException("Could not find file '" & file & "'.", file)
            End If
            Inner = New SqliteConnection("Data Source=" & file & ";Journal Mode=WAL")
            Inner.Open()
            If create Then
                Using cmd As New SqliteCommand(IO.File.ReadAllText(script), Inner)
                    cmd.ExecuteNonQuery()
                End Using
            End If
        End Sub

        Public Sub Close()
            If Inner IsNot Nothing Then Inner.Close()
            Inner = Nothing
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Inner As SqliteParameterCollection

        Friend Sub New(inner As SqliteParameterCollection)
            Me.Inner = inner
        End Sub

        ' Jet binds parameters by their place, whatever their names: so does this.
        Public Function AddWithValue(name As String, value As Object) As SqliteParameter
            ' Returns a SqliteParameter instead of the OleDbParameter that the real collection
            ' gives, and stores a Nothing value as DBNull, where the real method keeps Nothing.
            Dim p As New SqliteParameter()
            p.Value = If(value, DBNull.Value)
            Inner.Add(p)
            Return p
        End Function
    End Class

    Public Class OleDbCommand
        Implements IDisposable
        Friend ReadOnly Inner As New SqliteCommand()
        Public ReadOnly Parameters As New OleDbParameterCollection(Inner.Parameters)

        Public Sub New()
        End Sub

        Public Sub New(sql As String, Optional connection As OleDbConnection = Nothing)
            Inner.CommandText = JetToSqlite(sql)
            If connection IsNot Nothing Then Inner.Connection = connection.Inner
        End Sub

        ' Rewrites, outside the quoted strings, the Jet-only syntax that SQLite rejects.
        Friend Shared Function JetToSqlite(sql As String) As String
            Dim parts() As String = sql.Split("'"c)
            For i As Integer = 0 To parts.Length - 1 Step 2
                Dim s As String = Regex.Replace(parts(i), "\bdelete\s+\*\s+from\b", "DELETE FROM", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "(?<!\[)\bIndex\b(?!\])", "[Index]", RegexOptions.IgnoreCase)
                s = Regex.Replace(s, "\byes\b", "TRUE", RegexOptions.IgnoreCase)
                parts(i) = Regex.Replace(s, "\bno\b", "FALSE", RegexOptions.IgnoreCase)
            Next
            Return String.Join("'", parts)
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Inner.ExecuteReader())
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Unlike the real OleDbDataReader, this reader is not IDisposable, so callers cannot wrap it
    ''' in Using and must call Close.
    ''' </summary>
    Public Class OleDbDataReader
        Private ReadOnly inner As SqliteDataReader

        Friend Sub New(reader As SqliteDataReader)
            inner = reader
        End Sub

        Public Function Read() As Boolean
            Return inner.Read()
        End Function

        Public ReadOnly Property HasRows As Boolean
            Get
                Return inner.HasRows
            End Get
        End Property

        Public ReadOnly Property FieldCount As Integer
            Get
                Return inner.FieldCount
            End Get
        End Property

        Default Public ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return inner.GetValue(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return inner.GetValue(inner.GetOrdinal(name))
            End Get
        End Property

        Public Function GetFieldType(ordinal As Integer) As Type
            Return inner.GetFieldType(ordinal)
        End Function

        Public Function GetName(ordinal As Integer) As String
            Return inner.GetName(ordinal)
        End Function

        Public Sub Close()
            inner.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable
        Public ReadOnly SelectCommand As OleDbCommand

        Public Sub New(sql As String, connection As OleDbConnection)
            SelectCommand = New OleDbCommand(sql, connection)
        End Sub

        Public Function Fill(dataSet As DataSet, tableName As String) As Integer
            Return New SqliteDataAdapter(SelectCommand.Inner).Fill(dataSet, tableName)
        End Function

        Public Function Fill(table As DataTable) As Integer
            Return New SqliteDataAdapter(SelectCommand.Inner).Fill(table)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            SelectCommand.Dispose()
        End Sub
    End Class
End Namespace
