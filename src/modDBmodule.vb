Imports ADODB
Imports System.Windows.Forms
Imports System.IO
Imports System.Net
Imports System.Web.Script
Imports System.Web.Script.Serialization
Imports System.Data.OleDb

Module modDBmodule
    Public vUserName As String
    Public vPassword As String
    Public vBalance As Double
    Public vOwnerID As Integer
    Public vAddUser As Integer
    Public vAddContacts As Integer
    Public vEditMsg As Integer
    Public vFullName As String
    Public vCity As String
    Public vMobile As String
    Public vEmail As String
    Public vUserID As Integer
    Public vcampaignid As Integer
    Public vcampaignname As String
    Public vgroupid As Integer
    Public vgroupname As String
    Public vDomain As String
    Public cn As New ADODB.Connection


    Public Function OpenDB() As Boolean
        OpenDB = False
        If System.IO.File.Exists(Application.StartupPath & "\c.mdb") = True Then
            OpenDB = True

            Dim rr As New ADODB.Recordset
            If cn.State = 0 Then
                cn.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\c.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
                ' The client-side cursor lets recordsets opened on cn report a real RecordCount,
                ' which Checkcontacts relies on.
                cn.CursorLocation = CursorLocationEnum.adUseClient
                ' The connection opens only when its state is 0 (closed), so repeated calls reuse
                ' the one shared connection.
                cn.Open()
            End If
        End If
    End Function


    ''' <summary>
    ''' Reopens the given recordset on the shared connection cn, closing it first if it is already
    ''' open. The arguments 3, 3 are the ADO values for a static cursor and optimistic locking,
    ''' which permit AddNew and Update on the result. cn must already be open, so callers run OpenDB
    ''' first.
    ''' </summary>
    Public Sub SetRS(ByRef rs As Recordset, ByVal VSQL As String)
        'open rs if closed 
        If rs.State = 0 Then
            rs.Open(VSQL, cn, 3, 3)
        Else
            rs.Close()
            rs.Open(VSQL, cn, 3, 3)
        End If

    End Sub



    ''' <summary>
    ''' Builds the full path for an attachment name inside dir1 and refuses any name that resolves
    ''' outside it. The base is normalised to end in exactly one separator so the prefix test cannot
    ''' match a sibling folder such as "campaigns2". For example, dir1 "C:\App\campaigns" with name
    ''' "..\x.jpg" resolves to "C:\App\x.jpg". That path lacks the "C:\App\campaigns\" prefix, so
    ''' the function throws.
    ''' </summary>
    Private Function CampaignFilePath(ByVal dir1 As String, ByVal name As String) As String
        Dim baseDir As String = Path.GetFullPath(dir1).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim full As String = Path.GetFullPath(baseDir & name)
        If Not full.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase) Then
            Throw New IOException("Attachment file name is outside the campaigns folder.")
        End If
        Return full
    End Function

    ''' <summary>
    ''' Performs a GET and returns the whole body as a string (the declared type is Object).
    ''' Exceptions from the request or the read are not caught, so a network failure stops the
    ''' calling routine. The reader is closed before the response that owns its stream.
    ''' </summary>
    Public Function GetHttpResponse(ByVal url As String)
        Dim response As HttpWebResponse = HttpWebRequest.Create(url).GetResponse
        Dim reader As New StreamReader(response.GetResponseStream())
        GetHttpResponse = reader.ReadToEnd
        reader.Close()
        response.Close()
    End Function
    ''' <summary>
    ''' Fills a ComboBox from its own OleDb connection rather than the shared ADODB cn. If no
    ''' connection string is given, it falls back to the same database file. The data adapter opens
    ''' and closes that connection itself during Fill. Only the first table of the result is bound.
    ''' </summary>
    Sub FillCombo(ByVal Cmb As ComboBox, ByVal Sql As String, ByVal Dmember As String, ByVal Vmember As String, Optional ByVal Constr As String = "")

        Dim dacon As OleDbConnection
        Dim DA As OleDbDataAdapter
        Dim DS As DataSet
        Dim cbConStr = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Application.StartupPath & "\c.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD"
        If Constr = "" Then
            Constr = cbConStr
        End If
        dacon = New OleDbConnection(Constr)


        DA = New OleDbDataAdapter
        DS = New DataSet
        DA.SelectCommand = New OleDbCommand(Sql, dacon)
        DA.Fill(DS)
        Cmb.DataSource = DS.Tables(0)
        Cmb.ValueMember = Vmember
        Cmb.DisplayMember = Dmember

    End Sub
    ''' <summary>
    ''' Reports locally logged sent numbers to the server, one batch per distinct user, campaign,
    ''' group, owner and send date. Only rows whose Status is null or 0 are included. A batch is
    ''' marked Status=1 only when the server answers with a positive number. Afterwards every row
    ''' with Status=1 is deleted, and unaccepted rows stay for the next run.
    ''' </summary>
    Public Sub SendReport()
        Dim wanumbers As String = ""
        Dim rsgroupnumbers As New ADODB.Recordset
        Dim rs As New ADODB.Recordset
        Dim count As Integer
        SetRS(rsgroupnumbers, "Select Distinct userid, campaignid, groupid, ownerid, senton from sentnumbers")
        Do Until rsgroupnumbers.EOF
            ' The date is embedded between # marks, matching only rows of this exact group tuple.
            SetRS(rs, "Select contactnos from sentnumbers where userid=" & rsgroupnumbers.Fields("userid").Value & " AND campaignid=" & rsgroupnumbers.Fields("campaignid").Value & " AND ownerid=" & rsgroupnumbers.Fields("ownerid").Value & " AND groupid=" & rsgroupnumbers.Fields("groupid").Value & "  AND senton = #" & rsgroupnumbers.Fields("SentOn").Value & "# AND (Status IS NULL OR Status = 0) ")
            wanumbers = ""
            If rs.EOF = False Then
                ' Builds a quoted, comma-separated array. For example, rows 111 and 222 give
                ' "[\"111\",\"222\"," and the Mid call then trims the final comma, so after the
                ' "]" is added the result is ["111","222"] with count 2.
                wanumbers = "["
                count = 0
                Do Until rs.EOF
                    wanumbers = wanumbers & """"
                    wanumbers = wanumbers & rs.Fields("contactnos").Value
                    wanumbers = wanumbers & """"
                    wanumbers = wanumbers & ","
                    rs.MoveNext()
                    count = count + 1
                Loop
                wanumbers = Mid(wanumbers, 1, Len(wanumbers) - 1)
                wanumbers = wanumbers & "]"
                ' This guards against a bracket-only result, so no request is sent for an empty
                ' batch.
                If wanumbers = "]" Or wanumbers = "[]" Then wanumbers = ""
            End If
            If wanumbers <> "" Then
                ' The array goes into the query string unencoded, and the date is sent as
                ' yyyy-MM-dd. Val turns a non-numeric reply into 0, which counts as not accepted.
                If Val(GetHttpResponse(vDomain & "/index.php?insertsentnumbers=insertsentnumbers&n=" & wanumbers & "&u=" & rsgroupnumbers.Fields("userid").Value & "&g=" & rsgroupnumbers.Fields("groupid").Value & "&c=" & rsgroupnumbers.Fields("campaignid").Value & "&o=" & rsgroupnumbers.Fields("ownerid").Value & "&s=" & Format(rsgroupnumbers.Fields("senton").Value, "yyyy-MM-dd") & "&t=" & count.ToString())) > 0 Then
                    ' This marks every row of the tuple, not only the ones just collected.
                    cn.Execute("Update sentnumbers Set Status=1 where userid=" & rsgroupnumbers.Fields("Userid").Value & " and groupid=" & rsgroupnumbers.Fields("groupid").Value & " and campaignid=" & rsgroupnumbers.Fields("campaignid").Value & " and ownerid=" & rsgroupnumbers.Fields("ownerid").Value & " and senton=#" & rsgroupnumbers.Fields("senton").Value & "#")
                End If
            End If
            rsgroupnumbers.MoveNext()
        Loop
        cn.Execute("Delete From sentnumbers where status=1") ' delete sent numbers which are reported
    End Sub


    ''' <summary>
    ''' Replaces the local Users table with the sub-users the server lists for vUserID. The table is
    ''' emptied before the permission check, so when vAddUser is not 1 it is left empty. A reply of
    ''' 10 characters or fewer is treated as no data.
    ''' </summary>
    Public Sub RefreshUsers()
        OpenDB()
        cn.Execute("Delete From Users")
        Dim a As String
        If vAddUser = 1 Then
            a = GetHttpResponse(vDomain & "/index.php?fetch=subusers&ownerid=" & vUserID)
            If Len(a) > 10 Then
                ' Each array element deserialises to a string-keyed dictionary, so str("key")
                ' reads one JSON property by late binding.
                Dim o As Object = New JavaScriptSerializer().Deserialize(Of List(Of Object))(a)
                For Each str As Object In o
                    Dim rs As New ADODB.Recordset
                    ' The table is reopened for every element so that AddNew appends to a fresh
                    ' recordset.
                    SetRS(rs, "Select * From users")

                    rs.AddNew()
                    ' Val yields 0 for missing or non-numeric text, so numeric columns never
                    ' receive text.
                    rs.Fields("userid").Value = Val(str("userid"))
                    rs.Fields("username").Value = str("username").ToString
                    rs.Fields("password").Value = IIf(IsDBNull(str("password")), "", str("password"))
                    rs.Fields("ownerid").Value = Val(str("ownerid"))
                    rs.Fields("balance").Value = Val(str("balance"))
                    rs.Fields("consumed").Value = Val(str("consumed"))
                    rs.Fields("adduser").Value = Val(str("adduser"))
                    rs.Fields("addcontacts").Value = Val(str("addcontacts"))
                    rs.Fields("editmsg").Value = Val(str("editmsg"))
                    rs.Fields("entrydate").Value = Val(str("entrydate"))
                    rs.Fields("fullname").Value = IIf(IsDBNull(str("fullname")), "", str("fullname"))
                    rs.Fields("city").Value = IIf(IsDBNull(str("city")), "", str("city"))
                    rs.Fields("state").Value = IIf(IsDBNull(str("state")), "", str("state"))
                    rs.Fields("mobile").Value = IIf(IsDBNull(str("mobile")), "", str("mobile"))
                    rs.Fields("email").Value = IIf(IsDBNull(str("email")), "", str("email"))
                    rs.Fields("campaignid").Value = IIf(IsDBNull(str("campaignid")), 0, str("campaignid"))
                    rs.Fields("campaignname").Value = IIf(IsDBNull(str("campaignname")), "", str("campaignname"))
                    rs.Fields("groupid").Value = IIf(IsDBNull(str("groupid")), 0, str("groupid"))
                    rs.Fields("groupname").Value = IIf(IsDBNull(str("groupname")), "", str("groupname"))
                    rs.Update()
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same pattern as RefreshUsers for campaigns. Here a1 to a3 are stored as numbers through Val,
    ''' while checkCampaign reads the server's a1 to a3 as URLs.
    ''' </summary>
    Public Sub Refreshcampaigns()
        OpenDB()
        cn.Execute("Delete From campaign")
        If vAddUser = 1 Then
            Dim a As String = GetHttpResponse(vDomain & "/index.php?fetch=allcampaigns&userid=" & vUserID)
            If Len(a) > 10 Then
                Dim o As Object = New JavaScriptSerializer().Deserialize(Of List(Of Object))(a)
                For Each str As Object In o
                    Dim rs As New ADODB.Recordset
                    SetRS(rs, "Select * From campaign")
                    rs.AddNew()
                    rs.Fields("campaignid").Value = Val(str("campaignid"))
                    rs.Fields("campaignname").Value = str("campaignname").ToString
                    rs.Fields("msg").Value = IIf(IsDBNull(str("msg")), "", str("msg"))
                    rs.Fields("a1").Value = Val(str("a1"))
                    rs.Fields("a2").Value = Val(str("a2"))
                    rs.Fields("a3").Value = Val(str("a3"))
                    rs.Update()
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same pattern as RefreshUsers, rebuilding the groups table from the server.
    ''' </summary>
    Public Sub RefreshGroups()
        OpenDB()
        cn.Execute("Delete From groups")
        If vAddUser = 1 Then
            Dim a As String = GetHttpResponse(vDomain & "/index.php?fetch=allgroups&userid=" & vUserID)
            If Len(a) > 10 Then
                Dim o As Object = New JavaScriptSerializer().Deserialize(Of List(Of Object))(a)
                For Each str As Object In o
                    Dim rs As New ADODB.Recordset
                    SetRS(rs, "Select * From groups")

                    rs.AddNew()
                    rs.Fields("groupid").Value = Val(str("groupid"))
                    rs.Fields("groupname").Value = str("groupname").ToString
                    rs.Update()
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Downloads contact numbers for the selected group only when fewer than 100 rows exist in wa
    ''' for this user and a group is chosen. New rows are appended without clearing existing ones.
    ''' </summary>
    Public Sub Checkcontacts()
        Dim rs As New ADODB.Recordset
        OpenDB()
        SetRS(rs, "Select * From wa Where n3=" & vUserID)

        Dim a As String
        If rs.RecordCount < 100 AndAlso vgroupid <> 0 Then
            a = GetHttpResponse(vDomain & "/index.php?fetch=mycontacts&userid=" & vUserID & "&groupid=" & vgroupid)
            If Len(a) > 10 Then
                Dim o As Object = New JavaScriptSerializer().Deserialize(Of List(Of Object))(a)
                Dim count As Integer = 1
                For Each str As Object In o
                    ' Each number is stored as Pending with N1 numbering from 1. The count
                    ' restarts on every call.
                    cn.Execute("Insert Into wa(wanumber,N2,T1,N1,N3,N4) values ('" & Val(str.ToString()) & "','1','Pending','" & count & "','" & vUserID & "','" & vgroupid & "')")
                    count += 1
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Prepares the single Printing row for the current campaign and does nothing when no campaign
    ''' is selected. The server is contacted only when no row for this user and campaign exists yet.
    ''' If the reply lists several elements, the last one's values win.
    ''' </summary>
    Public Sub checkCampaign()
        Dim rs As New ADODB.Recordset
        Dim file1, file2, file3 As String
        If vcampaignid = 0 Then Exit Sub
        OpenDB()
        SetRS(rs, "Select * From Printing Where N3 = " & vUserID & " AND N4 = " & vcampaignid)
        If rs.EOF Then
            Dim msg, a1, a2, a3 As String

            msg = ""
            a1 = ""
            a2 = ""
            a3 = ""
            Dim d As String = GetHttpResponse(vDomain & "/index.php?fetch=campaigndetails&campaignid=" & vcampaignid)
            If Len(d) > 10 Then
                Dim o As Object = New JavaScriptSerializer().Deserialize(Of List(Of Object))(d)
                For Each str As Object In o
                    msg = str("msg").ToString()
                    a1 = IIf(IsDBNull(str("a1")), "", str("a1"))
                    a2 = IIf(IsDBNull(str("a2")), "", str("a2"))
                    a3 = IIf(IsDBNull(str("a3")), "", str("a3"))
                Next
            End If


            ' Attachments are cached under the campaigns folder, which is created on first use.
            Dim dir1 As String = Application.StartupPath & "\campaigns"
            If Not System.IO.Directory.Exists(dir1) Then
                System.IO.Directory.CreateDirectory(dir1)
            End If
            file1 = ""
            file2 = ""
            file3 = ""

            If a1 <> "" Then
                ' The name is built from a prefix, the campaign id, the slot and the last six
                ' characters of the URL. For example, campaign 7 with a1 "abc/12345.jpg" gives
                ' "a_7_1_45.jpg". A URL shorter than six characters gives Mid a start below 1,
                ' which raises an error. An existing file is not downloaded again.
                file1 = "a_" & vcampaignid & "_1_" & Mid(a1, Len(a1) - 5)
                If Not (System.IO.File.Exists(CampaignFilePath(dir1, file1))) Then My.Computer.Network.DownloadFile(a1, CampaignFilePath(dir1, file1))
            End If
            If a2 <> "" Then
                file2 = "b_" & vcampaignid & "_2_" & Mid(a2, Len(a2) - 5)
                If Not (System.IO.File.Exists(CampaignFilePath(dir1, file2))) Then My.Computer.Network.DownloadFile(a2, CampaignFilePath(dir1, file2))
            End If
            If a3 <> "" Then
                file3 = "c_" & vcampaignid & "_3_" & Mid(a3, Len(a3) - 5)
                If Not (System.IO.File.Exists(CampaignFilePath(dir1, file3))) Then My.Computer.Network.DownloadFile(a3, CampaignFilePath(dir1, file3))
            End If

            ' Printing is cleared first, so it only ever holds the row for the latest campaign.
            cn.Execute("Delete from Printing")
            SetRS(rs, "Select * From Printing")

            rs.AddNew()
            rs.Fields("M1").Value = msg
            rs.Fields("N3").Value = vUserID
            rs.Fields("N4").Value = vcampaignid
            ' Each attachment slot fills a pair of columns: the bare file name and its full path
            ' in the campaigns folder.
            If file1 <> "" Then
                rs.Fields("m3").Value = file1
                rs.Fields("M2").Value = Application.StartupPath & "\campaigns\" & file1
            End If
            If file2 <> "" Then
                rs.Fields("m9").Value = file2
                rs.Fields("M8").Value = Application.StartupPath & "\campaigns\" & file2
            End If
            If file3 <> "" Then
                rs.Fields("m11").Value = file3
                rs.Fields("M10").Value = Application.StartupPath & "\campaigns\" & file3
            End If
            rs.Update()
        End If
    End Sub

End Module
