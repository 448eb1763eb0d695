' Stand-in for the product's web server (index.php), which can't be had here. It answers the
' requests that the program makes, from seed.json beside it, keeps changes in memory while it runs
' and serves the campaign attachments in files/. Start: Server.exe http://127.0.0.1:8085/
Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.Web.Script.Serialization

Public Module Server
    Public Users, Campaigns, Groups As List(Of Dictionary(Of String, Object))
    Public Reports As New List(Of Dictionary(Of String, String))
    Private Recharges As Integer
    Private ReadOnly Json As New JavaScriptSerializer()
    Private ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory

    Public Sub Main(ByVal args() As String)
        Start(args(0))
        Console.WriteLine("Serving " & args(0))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ' Loads the seed data afresh; changes made since are dropped.
    Public Sub Load()
        Dim seed = Json.Deserialize(Of Dictionary(Of String, List(Of Dictionary(Of String, Object))))(File.ReadAllText(Path.Combine(Folder, "seed.json")))
        Users = seed("users")
        Campaigns = seed("campaigns")
        Groups = seed("groups")
        Reports.Clear()
        Recharges = 0
    End Sub

    Public Sub Start(ByVal prefix As String)
        Load()
        Dim listener As New HttpListener()
        listener.Prefixes.Add(prefix)
        listener.Start()
        Dim serve As New Thread(
            Sub()
                Do
                    Dim ctx As HttpListenerContext = listener.GetContext()
                    Try
                        Dim body() As Byte = Respond(ctx.Request)
                        ctx.Response.OutputStream.Write(body, 0, body.Length)
                    Catch ex As Exception
                        ctx.Response.StatusCode = If(TypeOf ex Is FileNotFoundException, 404, 500)
                        Console.Error.WriteLine(ctx.Request.RawUrl & ": " & ex.Message)
                    End Try
                    ctx.Response.Close()
                Loop
            End Sub)
        serve.IsBackground = True
        serve.Start()
    End Sub

    Private Function Respond(ByVal request As HttpListenerRequest) As Byte()
        Dim parts() As String = request.RawUrl.Split({"?"c}, 2)
        If parts(0).StartsWith("/files/") Then
            Return File.ReadAllBytes(Path.Combine(Folder, "files", Path.GetFileName(Uri.UnescapeDataString(parts(0)))))
        End If
        Dim q As New Dictionary(Of String, String)
        For Each pair As String In If(parts.Length > 1, parts(1), "").Split("&"c)
            Dim kv() As String = pair.Split({"="c}, 2)
            q(kv(0)) = Uri.UnescapeDataString(If(kv.Length > 1, kv(1), ""))
        Next
        Dim base As String = "http://" & request.Url.Authority & "/files/"
        Return Text.Encoding.UTF8.GetBytes(Answer(q, base))
    End Function

    Private Function Find(ByVal list As List(Of Dictionary(Of String, Object)), ByVal key As String, ByVal id As String) As Dictionary(Of String, Object)
        Return list.FirstOrDefault(Function(r) Val(r(key)) = Val(id))
    End Function

    Private Function Pick(ByVal r As Dictionary(Of String, Object), ByVal ParamArray keys() As String) As Dictionary(Of String, Object)
        Return keys.ToDictionary(Function(k) k, Function(k) r(k))
    End Function

    Private Function Url(ByVal name As Object, ByVal base As String) As Object
        Return If(name Is Nothing, Nothing, base & name)
    End Function

    Public Function Answer(ByVal q As Dictionary(Of String, String), ByVal base As String) As String
        Select Case True
            Case q.ContainsKey("userexists"), q.ContainsKey("fetch") AndAlso q("fetch") = "userdetails"
                Return Json.Serialize(Users.Where(Function(u) String.Equals(u("username"), q("username"), StringComparison.OrdinalIgnoreCase) AndAlso Val(u("userid")) <> Val(q("userid"))))
            Case q.ContainsKey("fetch") AndAlso q("fetch") = "subusers"
                Return Json.Serialize(Users.Where(Function(u) Val(u("ownerid")) = Val(q("ownerid"))))
            Case q.ContainsKey("fetch") AndAlso q("fetch") = "allcampaigns"
                Return Json.Serialize(Campaigns.Where(Function(c) Val(c("userid")) = Val(q("userid"))).Select(
                    Function(c) New Dictionary(Of String, Object) From {{"campaignid", c("campaignid")}, {"campaignname", c("campaignname")},
                        {"msg", c("msg")}, {"a1", Url(c("a1"), base)}, {"a2", Url(c("a2"), base)}, {"a3", Url(c("a3"), base)}}))
            Case q.ContainsKey("fetch") AndAlso q("fetch") = "campaigndetails"
                Return Json.Serialize(Campaigns.Where(Function(c) Val(c("campaignid")) = Val(q("campaignid"))).Select(
                    Function(c) New Dictionary(Of String, Object) From {{"msg", c("msg")}, {"a1", Url(c("a1"), base)}, {"a2", Url(c("a2"), base)}, {"a3", Url(c("a3"), base)}}))
            Case q.ContainsKey("fetch") AndAlso q("fetch") = "allgroups"
                Return Json.Serialize(Groups.Where(Function(g) Val(g("userid")) = Val(q("userid"))).Select(Function(g) Pick(g, "groupid", "groupname")))
            Case q.ContainsKey("fetch") AndAlso q("fetch") = "mycontacts"
                Dim g = Find(Groups, "groupid", q("groupid"))
                Return Json.Serialize(If(g Is Nothing, New Object() {}, g("contacts")))
            Case q.ContainsKey("createnewuser")
                Dim u As New Dictionary(Of String, Object)
                For Each key As String In {"username", "password", "fullname", "city", "state", "mobile", "email"}
                    u(key) = q(key)
                Next
                For Each key As String In {"ownerid", "adduser", "addcontacts", "editmsg"}
                    u(key) = CInt(Val(q(key)))
                Next
                u("userid") = Users.Max(Function(x) CInt(x("userid"))) + 1
                u("balance") = 0
                u("consumed") = 0
                u("entrydate") = Date.Today.ToString("yyyy-MM-dd")
                For Each key As String In {"campaignid", "campaignname", "groupid", "groupname"}
                    u(key) = Nothing
                Next
                Users.Add(u)
                Return u("userid").ToString()
            Case q.ContainsKey("recharge")
                Dim u = Find(Users, "userid", q("userid")), by = Find(Users, "userid", q("rechargeby"))
                Dim n As Double = Val(q("balance"))
                If Val(by("balance")) - n < 0 Then Return Str(Val(by("balance")) - n).Trim()
                by("balance") = Val(by("balance")) - n
                u("balance") = Val(u("balance")) + n
                Recharges += 1
                Return Recharges.ToString()
            Case q.ContainsKey("updateuser")
                Dim u = Find(Users, "userid", q("userid"))
                If u Is Nothing Then Return "no such user"
                For Each key As String In {"username", "password", "fullname", "city", "state", "mobile", "email"}
                    u(key) = q(key)
                Next
                For Each key As String In {"adduser", "addcontacts", "editmsg"}
                    u(key) = CInt(Val(q(key)))
                Next
                Return "success"
            Case q.ContainsKey("deluser")
                Return If(Users.Remove(Find(Users, "userid", q("userid"))), "success", "no such user")
            Case q.ContainsKey("setcampaign"), q.ContainsKey("setgroup")
                Dim u = Find(Users, "userid", q("userid"))
                If u Is Nothing Then Return "no such user"
                Dim kind As String = If(q.ContainsKey("setgroup"), "group", "campaign")
                u(kind & "id") = CInt(Val(q(kind & "id")))
                u(kind & "name") = q(kind & "name")
                Return "success"
            Case q.ContainsKey("addgroup")
                Dim id As Integer = If(Groups.Count = 0, 0, Groups.Max(Function(x) CInt(x("groupid")))) + 1
                Groups.Add(New Dictionary(Of String, Object) From {{"groupid", id}, {"groupname", q("groupname")}, {"userid", CInt(Val(q("userid")))}, {"contacts", New Object() {}}})
                Return id.ToString()
            Case q.ContainsKey("updategroup")
                Dim g = Find(Groups, "groupid", q("groupid"))
                If g Is Nothing Then Return "no such group"
                g("groupname") = q("groupname")
                Return "success"
            Case q.ContainsKey("delgroup")
                Return If(Groups.Remove(Find(Groups, "groupid", q("groupid"))), "success", "no such group")
            Case q.ContainsKey("insertsentnumbers")
                Dim report As New Dictionary(Of String, String)(q)
                Reports.Add(report)
                Return Json.Deserialize(Of List(Of Object))(q("n")).Count.ToString()
        End Select
        Return "unknown request"
    End Function
End Module
