Imports System.Web.Script.Serialization

Module modMain
    ' ZenraTec.exe <server address> <user name>
    Public Sub Main(ByVal args() As String)
        ' The users form opens only when SignIn returns True; on False, Main returns and the
        ' program ends.
        If SignIn(args) Then Application.Run(New frmUsers)
    End Sub

    ' Signs the user in, fills the local tables from the server and runs the sync.
    Public Function SignIn(ByVal args() As String) As Boolean
        If args.Length < 2 Then
            MsgBox("Start with: ZenraTec <server address> <user name>")
            Return False
        End If
        vDomain = args(0)
        Dim a As String = GetHttpResponse(vDomain & "/index.php?fetch=userdetails&username=" & args(1) & "&userid=0")
        ' A reply of ten characters or fewer counts as an unknown user; an empty JSON list, "[]",
        ' is two characters long and ends up here.
        If Len(a) <= 10 Then
            MsgBox("User " & args(1) & " is not known to the server")
            Return False
        End If
        ' Only the first element of the returned array is read, and Val turns each field into a
        ' number, giving 0 where it has no leading digits.
        Dim u As Object = New JavaScriptSerializer().Deserialize(Of List(Of Object))(a)(0)
        vUserID = Val(u("userid"))
        vBalance = Val(u("balance"))
        vAddUser = Val(u("adduser"))
        vcampaignid = Val(u("campaignid"))
        vgroupid = Val(u("groupid"))

        RefreshUsers()
        Refreshcampaigns()
        RefreshGroups()
        SendReport()
        Checkcontacts()
        checkCampaign()
        Return True
    End Function
End Module
