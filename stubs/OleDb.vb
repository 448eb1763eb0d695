' Stand-in for System.Data.OleDb, whose classes throw NotImplementedException under Mono. Compiled
' into the program's own assembly, where it takes the place of System.Data's types of the same
' names. Only what FillCombo calls; it reads the SQLite file that the connection string names.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Public ReadOnly ConnectionString As String

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub
    End Class

    Public Class OleDbCommand
        Public ReadOnly CommandText As String
        Public ReadOnly Connection As OleDbConnection

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Using con As SqliteConnection = ADODB.SqliteFile.Connect(SelectCommand.Connection.ConnectionString),
                  cmd As SqliteCommand = ADODB.SqliteFile.Command(con, SelectCommand.CommandText)
                Return New SqliteDataAdapter(cmd).Fill(dataSet)
            End Using
        End Function
    End Class

End Namespace
