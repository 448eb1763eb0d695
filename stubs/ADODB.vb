' Stand-in for ADODB (Microsoft ActiveX Data Objects, a COM library that is not to be had here).
' Only the members that the program calls; Connection and Recordset hand on to Mono.Data.Sqlite
' over the SQLite file that the connection string's Data Source names (c.mdb beside the exe).
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.ADODB

    Public Enum CursorLocationEnum
        adUseServer = 2
        adUseClient = 3
    End Enum

    Friend Module SqliteFile
        ' Opens the file named by "Data Source=" with its backslashes turned round.
        Public Function Connect(ByVal connectionString As String) As SqliteConnection
            Dim m As Match = Regex.Match(connectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase)
            Dim con As New SqliteConnection("Data Source=" & m.Groups(1).Value.Replace("\", "/"))
            con.Open()
            Return con
        End Function

        ' Builds a command; Jet's #date# literals become DateTime parameters.
        Public Function Command(ByVal con As SqliteConnection, ByVal sql As String) As SqliteCommand
            Dim cmd As SqliteCommand = con.CreateCommand()
            cmd.CommandText = Regex.Replace(sql, "#([^#']+)#",
                Function(m As Match)
                    Dim name As String = "@jet" & cmd.Parameters.Count
                    cmd.Parameters.Add(New SqliteParameter(name, DbType.DateTime) With {.Value = Date.Parse(m.Groups(1).Value)})
                    Return name
                End Function)
            Return cmd
        End Function
    End Module

    Public Class Connection
        Private con As SqliteConnection
        Public Property ConnectionString As String
        ''' <summary>
        ''' CursorLocation is stored but never read here, whereas in ADO it chooses between a server
        ''' cursor and a client cursor.
        ''' </summary>
        Public Property CursorLocation As CursorLocationEnum

        Public ReadOnly Property State As Integer
            Get
                Return If(con Is Nothing, 0, 1)
            End Get
        End Property

        Public Sub Open()
            con = Connect(ConnectionString)
        End Sub

        ''' <summary>
        ''' Execute returns nothing here, whereas ADO's Connection.Execute returns a Recordset.
        ''' </summary>
        Public Sub Execute(ByVal sql As String)
            Using cmd As SqliteCommand = Command(con, sql)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                Return con
            End Get
        End Property
    End Class

    Public Class Field
        Private ReadOnly rs As Recordset
        Private ReadOnly name As String

        Friend Sub New(ByVal rs As Recordset, ByVal name As String)
            Me.rs = rs
            Me.name = name
        End Sub

        Public Property Value As Object
            Get
                Return rs.Current(name)
            End Get
            Set(ByVal v As Object)
                rs.Current(name) = If(v, DBNull.Value)
            End Set
        End Property
    End Class

    Public Class Fields
        Private ReadOnly rs As Recordset

        Friend Sub New(ByVal rs As Recordset)
            Me.rs = rs
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Field
            Get
                Return New Field(rs, name)
            End Get
        End Property
    End Class

    ' A client-side recordset: Open reads every row; Update writes the current row back, an
    ' INSERT for a row from AddNew, else an UPDATE of the row that held the original values.
    Public Class Recordset
        Private cn As Connection
        Private table As DataTable
        Private tableName As String
        Private position As Integer

        Public ReadOnly Property State As Integer
            Get
                Return If(table Is Nothing, 0, 1)
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return position >= table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                ' This always gives the row count, whereas ADO gives -1 when the cursor cannot
                ' tell it, as with a forward-only cursor.
                Return table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property Fields As Fields
            Get
                Return New Fields(Me)
            End Get
        End Property

        Friend ReadOnly Property Current As DataRow
            Get
                Return table.Rows(position)
            End Get
        End Property

        ''' <summary>
        ''' cursorType and lockType are ignored, so every recordset here can be scrolled and
        ''' updated; in ADO the defaults give a forward-only, read-only recordset.
        ''' </summary>
        Public Sub Open(ByVal source As String, ByVal activeConnection As Connection, Optional ByVal cursorType As Integer = 0, Optional ByVal lockType As Integer = 0)
            cn = activeConnection
            tableName = Regex.Match(source, "\bfrom\s+(\w+)", RegexOptions.IgnoreCase).Groups(1).Value
            table = New DataTable()
            Using cmd As SqliteCommand = Command(cn.Sqlite, source), reader As SqliteDataReader = cmd.ExecuteReader()
                For i As Integer = 0 To reader.FieldCount - 1
                    table.Columns.Add(reader.GetName(i), GetType(Object))
                Next
                While reader.Read()
                    Dim values(reader.FieldCount - 1) As Object
                    reader.GetValues(values)
                    table.Rows.Add(values)
                End While
            End Using
            table.AcceptChanges()
            position = 0
        End Sub

        Public Sub Close()
            table = Nothing
        End Sub

        Public Sub MoveNext()
            ' The position is never checked here, whereas ADO raises an error when MoveNext is
            ' called while EOF is already True.
            position += 1
        End Sub

        Public Sub AddNew()
            table.Rows.Add(table.NewRow())
            position = table.Rows.Count - 1
        End Sub

        Public Sub Update()
            Dim row As DataRow = Current
            Dim cmd As SqliteCommand = cn.Sqlite.CreateCommand()
            Dim names As New List(Of String), values As New List(Of String), where As New List(Of String)
            For Each col As DataColumn In table.Columns
                If row.RowState = DataRowState.Added Then
                    If IsDBNull(row(col)) Then Continue For
                ElseIf Object.Equals(row(col), row(col, DataRowVersion.Original)) Then
                    Continue For
                End If
                names.Add("[" & col.ColumnName & "]")
                values.Add("@v" & col.Ordinal)
                cmd.Parameters.Add(New SqliteParameter("@v" & col.Ordinal, row(col)))
            Next
            If row.RowState = DataRowState.Added Then
                cmd.CommandText = "INSERT INTO [" & tableName & "] (" & String.Join(",", names) & ") VALUES (" & String.Join(",", values) & ")"
            ElseIf names.Count > 0 Then
                For Each col As DataColumn In table.Columns
                    where.Add("[" & col.ColumnName & "] IS @o" & col.Ordinal)
                    cmd.Parameters.Add(New SqliteParameter("@o" & col.Ordinal, row(col, DataRowVersion.Original)))
                Next
                cmd.CommandText = "UPDATE [" & tableName & "] SET " & String.Join(",", names.Select(Function(n, i) n & "=" & values(i))) &
                    " WHERE " & String.Join(" AND ", where)
            Else
                Return
            End If
            cmd.ExecuteNonQuery()
            row.AcceptChanges()
        End Sub
    End Class

End Namespace
