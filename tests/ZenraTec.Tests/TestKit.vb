Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

<Assembly: CollectionBehavior(CollectionBehavior.CollectionPerAssembly)>

' Helpers: the server stand-in on a free loopback port, a fresh start for each test, clicks as a
' user makes them, and answers to the dialogs the forms open.
Public Module TestKit
    Private domainUrl As String

    Public ReadOnly Property Domain As String
        Get
            If domainUrl Is Nothing Then
                Dim probe As New TcpListener(IPAddress.Loopback, 0)
                probe.Start()
                domainUrl = "http://127.0.0.1:" & CType(probe.LocalEndpoint, IPEndPoint).Port
                probe.Stop()
                Server.Start(domainUrl & "/")
            End If
            Return domainUrl
        End Get
    End Property

    ' Seed data on the server, empty local tables, then the program's own start for the owner.
    Public Sub SignInOwner()
        Dim url As String = Domain
        Server.Load()
        OpenDB()
        For Each table As String In {"users", "campaign", "groups", "wa", "Printing", "sentnumbers", "Recharge"}
            cn.Execute("Delete From " & table)
        Next
        If IO.Directory.Exists(Application.StartupPath & "/campaigns") Then IO.Directory.Delete(Application.StartupPath & "/campaigns", True)
        Assert.True(SignIn({url, "owner"}))
    End Sub

    Public Function Shown(Of T As {Form, New})() As T
        Dim f As New T
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' The field of the first row, or Nothing when there is no row.
    Public Function Value(ByVal sql As String, ByVal field As String) As Object
        Dim rs As New ADODB.Recordset
        SetRS(rs, sql)
        Return If(rs.EOF, Nothing, rs.Fields(field).Value)
    End Function

    Public Function ServerUser(ByVal name As String) As Dictionary(Of String, Object)
        Return Server.Users.FirstOrDefault(Function(u) u("username") = name)
    End Function

    Public Sub Click(ByVal control As Control)
        control.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    Public Sub ClickCell(ByVal grid As DataGridView, ByVal column As String, ByVal userName As String)
        Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value = userName)
        grid.CurrentCell = row.Cells(0)
        Dim args As New DataGridViewCellEventArgs(grid.Columns(column).Index, row.Index)
        GetType(DataGridView).GetMethod("OnCellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {args})
    End Sub

    Public Function Cells(ByVal grid As DataGridView, ByVal column As String) As List(Of String)
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(column).Value)).ToList()
    End Function

    ' Runs the action and answers each dialog it opens with the next answer: a MsgBox with a
    ' DialogResult name (OK when none is left), an InputBox with the text typed, or Nothing to
    ' cancel it. Returns the dialogs' prompts.
    Public Function Answering(ByVal action As Action, ByVal ParamArray answers() As String) As List(Of String)
        Dim prompts As New List(Of String)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Visible).ToList()
                    Dim answer As String = If(prompts.Count < answers.Length, answers(prompts.Count), "OK")
                    Dim box As TextBox = f.Controls.OfType(Of TextBox).FirstOrDefault()
                    If box IsNot Nothing Then
                        prompts.Add(f.Controls.OfType(Of Label).First().Text)
                        box.Text = answer
                        f.DialogResult = If(answer Is Nothing, DialogResult.Cancel, DialogResult.OK)
                    Else
                        prompts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                        f.DialogResult = [Enum].Parse(GetType(DialogResult), answer)
                    End If
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return prompts
    End Function
End Module
