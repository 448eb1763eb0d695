Public Class StartTests
    <Fact>
    Public Sub SignInFillsTheLocalTablesFromTheServer()
        SignInOwner()
        Assert.Equal(1, vUserID)
        Assert.Equal(1000.0, vBalance)
        ' SQLite returns Count(*) as a 64-bit integer, so the expected values are the Long 2L
        ' rather than the Integer 2.
        Assert.Equal(2L, Value("Select Count(*) As n From users Where ownerid=1 And username In ('ravi','meena')", "n"))
        Assert.Equal(2L, Value("Select Count(*) As n From campaign", "n"))
        Assert.Equal("Dealers", Value("Select * From groups Where groupid=2", "groupname"))
    End Sub

    <Fact>
    Public Sub StartEndsWithoutArgumentsOrForAnUnknownUser()
        Dim results As New List(Of Boolean)
        Dim prompts = Answering(Sub()
                                    results.Add(SignIn({}))
                                    ' "nobody" is not in the seed, so the server answers with an
                                    ' empty list and SignIn's short-reply check rejects it.
                                    results.Add(SignIn({Domain, "nobody"}))
                                End Sub)
        Assert.Equal({False, False}, results)
        Assert.StartsWith("Start with", prompts(0))
        Assert.Contains("nobody is not known", prompts(1))
    End Sub

    <Fact>
    Public Sub SendReportReportsPendingNumbersPerGroupAndDeletesThem()
        SignInOwner()
        cn.Execute("Insert Into sentnumbers (userid,campaignid,groupid,ownerid,senton,contactnos) Values (1,1,1,1,#12/15/2026#,'919800000010')")
        cn.Execute("Insert Into sentnumbers (userid,campaignid,groupid,ownerid,senton,contactnos,status) Values (1,1,1,1,#12/15/2026#,'919800000011',0)")
        cn.Execute("Insert Into sentnumbers (userid,campaignid,groupid,ownerid,senton,contactnos) Values (1,1,2,1,#12/15/2026#,'919800000020')")
        ' Only this status 1 row stays out of the reports, so a missing status and status 0 are
        ' both reported, yet all four rows are deleted afterwards.
        cn.Execute("Insert Into sentnumbers (userid,campaignid,groupid,ownerid,senton,contactnos,status) Values (1,1,3,1,#12/15/2026#,'919800000030',1)")
        SendReport()
        Assert.Equal(2, Server.Reports.Count)
        ' Numbers of the same group share one report as a JSON array, and t matches how many
        ' numbers that array holds: 2 here, 1 in the second report.
        Assert.Equal("[""919800000010"",""919800000011""]", Server.Reports(0)("n"))
        Assert.Equal({"2026-12-15", "2"}, {Server.Reports(0)("s"), Server.Reports(0)("t")})
        Assert.Equal({"[""919800000020""]", "2", "1"}, {Server.Reports(1)("n"), Server.Reports(1)("g"), Server.Reports(1)("t")})
        Assert.Equal(0L, Value("Select Count(*) As n From sentnumbers", "n"))
    End Sub

    <Fact>
    Public Sub CheckcontactsBringsTheGroupsNumbersIntoWa()
        SignInOwner()
        cn.Execute("Delete From wa")
        Checkcontacts()
        Dim rs As New ADODB.Recordset
        SetRS(rs, "Select * From wa Where n3=1 And n4=1 Order By n1")
        Dim numbers As New List(Of String)
        Do Until rs.EOF
            numbers.Add(rs.Fields("wanumber").Value & "/" & rs.Fields("T1").Value)
            rs.MoveNext()
        Loop
        Assert.Equal({"919800000010/Pending", "919800000011/Pending", "919800000012/Pending"}, numbers)
    End Sub

    <Fact>
    Public Sub CheckCampaignWritesPrintingAndDownloadsTheAttachment()
        SignInOwner()
        cn.Execute("Delete From Printing")
        ' The folder that SignIn's own checkCampaign filled is removed, so the file compared below
        ' can only come from this second call.
        IO.Directory.Delete(Application.StartupPath & "/campaigns", True)
        checkCampaign()
        Assert.Equal("Welcome to our store", Value("Select * From Printing Where N3=1 And N4=1", "M1"))
        Dim name As String = Value("Select * From Printing", "m3")
        Assert.Equal("a_1_1_me.png", name)
        Assert.Equal(IO.File.ReadAllBytes(AppDomain.CurrentDomain.BaseDirectory & "/files/welcome.png"),
                     IO.File.ReadAllBytes(Application.StartupPath & "/campaigns/" & name))
    End Sub
End Class
