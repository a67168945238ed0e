' Stand-in for the Jet 4.0 OLE DB provider (System.Data.OleDb), which exists only on Windows.
' It keeps the OleDb names and members that the program calls and hands the work to SQLite
' through Mono.Data.Sqlite. The database is the file named by the connection string's Data
' Source; a file that does not exist yet is made from stn.db.screenplay.sql beside the program.
Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Inner As Mono.Data.Sqlite.SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Dim strfile As String = Text.RegularExpressions.Regex.Match(connectionString, "Data Source=([^;]*)").Groups(1).Value
            strfile = strfile.Replace("\"c, IO.Path.DirectorySeparatorChar)
            Dim blnnew As Boolean = Not IO.File.Exists(strfile)
            Inner = New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strfile)
            If blnnew Then
                Inner.Open()
                Using command As Mono.Data.Sqlite.SqliteCommand = Inner.CreateCommand()
                    command.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "stn.db.screenplay.sql"))
                    command.ExecuteNonQuery()
                End Using
                Inner.Close()
            End If
        End Sub

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Sub Close()
            Inner.Close()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(Inner.BeginTransaction())
        End Function
    End Class

    ''' <summary>
    ''' Closing the connection before Commit rolls the transaction back, as Jet does.
    ''' </summary>
    Public Class OleDbTransaction
        Friend ReadOnly Inner As Mono.Data.Sqlite.SqliteTransaction

        Friend Sub New(ByVal transaction As Mono.Data.Sqlite.SqliteTransaction)
            Inner = transaction
        End Sub

        Public Sub Commit()
            Inner.Commit()
        End Sub
    End Class

    Public Class OleDbCommand
        Friend ReadOnly Inner As Mono.Data.Sqlite.SqliteCommand
        Public ReadOnly Parameters As OleDbParameterCollection

        ''' <summary>
        ''' Access's "DELETE * FROM" becomes SQLite's "DELETE FROM".
        ''' </summary>
        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection, Optional ByVal transaction As OleDbTransaction = Nothing)
            Inner = New Mono.Data.Sqlite.SqliteCommand(Text.RegularExpressions.Regex.Replace(cmdText, "DELETE\s+\*\s+FROM", "DELETE FROM", Text.RegularExpressions.RegexOptions.IgnoreCase), connection.Inner)
            If transaction IsNot Nothing Then Inner.Transaction = transaction.Inner
            Parameters = New OleDbParameterCollection(Inner)
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Sub Dispose()
            Inner.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' As in OleDb, the "?" placeholders take the parameters in the order they are added, whatever
    ''' their names, so each one is handed to SQLite without a name.
    ''' </summary>
    Public Class OleDbParameterCollection
        Private ReadOnly command As Mono.Data.Sqlite.SqliteCommand

        Friend Sub New(ByVal owner As Mono.Data.Sqlite.SqliteCommand)
            command = owner
        End Sub

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Dim parameter As New Mono.Data.Sqlite.SqliteParameter()
            parameter.Value = value
            command.Parameters.Add(parameter)
        End Sub
    End Class

    ''' <summary>
    ''' Fill opens a closed connection and closes it again, as ADO.NET adapters do.
    ''' </summary>
    Public Class OleDbDataAdapter
        Public SelectCommand As OleDbCommand

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Using adapter As New Mono.Data.Sqlite.SqliteDataAdapter(SelectCommand.Inner)
                Return adapter.Fill(dataSet, srcTable)
            End Using
        End Function

        Public Sub Dispose()
        End Sub
    End Class

End Namespace
