' Stand-in for System.Data.OleDb and the Jet engine, which Mono does not have. It holds only the
' members that the forms call and hands the work to SQLite through Mono.Data.Sqlite. The database is
' the SQLite file that Data Source names; Provider and the Jet database password are ignored.
' Both programs compile it as source when they are not built on Windows.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        [Integer] = 3
        VarChar = 200
    End Enum

    Public Class OleDbConnection
        Public Property ConnectionString As String
        Private sqlite As SqliteConnection
        Private sqliteFor As String

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Sub Open()
            ToSqlite().Open()
        End Sub

        Public Sub Close()
            ToSqlite().Close()
        End Sub

        ' The connection to the file that Data Source names, its backslashes read as folder
        ' separators. As in Jet, a file that does not exist fails to open and is not created.
        Friend Function ToSqlite() As SqliteConnection
            If sqlite Is Nothing OrElse sqliteFor <> ConnectionString Then
                Dim file As String = Regex.Match(ConnectionString, "Data Source=([^;]*)").Groups(1).Value
                sqlite = New SqliteConnection("Data Source=" & file.Replace("\", "/") & ";FailIfMissing=True")
                sqliteFor = ConnectionString
            End If
            Return sqlite
        End Function
    End Class

    Public Class OleDbParameter
        Public Property Value As Object
        Friend Type As OleDbType
        Friend SourceColumn As String

        ' A parameter with a source column takes that column's value from the row that the adapter
        ' sends; one without takes its own Value, an Integer converted here as the command runs.
        Friend Function ToSqlite(ByVal name As String) As SqliteParameter
            Dim parameter As New SqliteParameter(name)
            If SourceColumn <> "" Then
                parameter.SourceColumn = SourceColumn
            ElseIf Type = OleDbType.Integer Then
                parameter.Value = Convert.ToInt32(Value)
            Else
                parameter.Value = Value
            End If
            Return parameter
        End Function
    End Class

    Public Class OleDbParameterCollection
        Inherits Collections.ObjectModel.Collection(Of OleDbParameter)

        ' The name and size are taken and not used: parameters bind by position, as in OleDb.
        Public Overloads Function Add(ByVal name As String, ByVal type As OleDbType, Optional ByVal size As Integer = 0, Optional ByVal sourceColumn As String = Nothing) As OleDbParameter
            Dim parameter As New OleDbParameter With {.Type = type, .SourceColumn = sourceColumn}
            Add(parameter)
            Return parameter
        End Function
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New(ByVal commandText As String)
            Me.CommandText = commandText
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ToSqlite().ExecuteReader())
        End Function

        ' The command as SQLite runs it: each placeholder, whatever its name, takes the parameter
        ' in the same place.
        Friend Function ToSqlite() As SqliteCommand
            Dim position As Integer = 0
            Dim sql As String = Regex.Replace(CommandText, "@\w+|\?", Function(placeholder As Match)
                                                                          position += 1
                                                                          Return "@p" & position
                                                                      End Function)
            Dim command As New SqliteCommand(sql, Connection.ToSqlite())
            For index As Integer = 0 To Parameters.Count - 1
                command.Parameters.Add(Parameters(index).ToSqlite("@p" & (index + 1)))
            Next
            Return command
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly reader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            Me.reader = reader
        End Sub

        Public Function Read() As Boolean
            Return reader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return reader(name)
            End Get
        End Property
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand
        Public Property InsertCommand As OleDbCommand
        Public Property UpdateCommand As OleDbCommand

        ' Creates or extends ds.Tables(0) from the SELECT.
        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return New SqliteDataAdapter(SelectCommand.ToSqlite()).Fill(dataSet)
        End Function

        ' Sends the added rows through InsertCommand and the modified rows through UpdateCommand.
        Public Function Update(ByVal dataSet As DataSet) As Integer
            Dim adapter As New SqliteDataAdapter()
            If InsertCommand IsNot Nothing Then adapter.InsertCommand = InsertCommand.ToSqlite()
            If UpdateCommand IsNot Nothing Then adapter.UpdateCommand = UpdateCommand.ToSqlite()
            Return adapter.Update(dataSet)
        End Function
    End Class
End Namespace
