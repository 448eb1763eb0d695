Public Class GroupsCampaignsTests
    Private Function OpenGroups() As frmGroup
        SignInOwner()
        Return Shown(Of frmGroup)()
    End Function

    Private Function ServerGroup(ByVal name As String) As Dictionary(Of String, Object)
        Return Server.Groups.FirstOrDefault(Function(g) g("groupname") = name)
    End Function

    <Fact>
    Public Sub ListsGroupsAndAddsOne()
        Using f = OpenGroups()
            Assert.Equal({"Customers", "Dealers"}, Cells(f.Grid, "groupName"))
            Click(f.BtnOK)
            ' OK before any name is typed only moves focus back to the name box, and the server
            ' still holds just the two seed groups.
            Assert.Same(f.txtGroupName, f.ActiveControl)
            Assert.Equal(2, Server.Groups.Count)

            ' The server splits its query on & before unescaping each value, so this name arrives
            ' whole only if the form escapes it.
            f.txtGroupName.Text = "Agents & Brokers"
            Click(f.BtnOK)
            ' The new group belongs to the owner, userid 1, and gets id 3, one above the highest
            ' seed id.
            Assert.Equal(1, ServerGroup("Agents & Brokers")("userid"))
            Assert.Equal("Agents & Brokers", Value("Select * From groups Where groupid=3", "groupname"))
            Assert.Equal({"Agents & Brokers", "Customers", "Dealers"}, Cells(f.Grid, "groupName"))
        End Using
    End Sub

    <Fact>
    Public Sub EditLoadsAGroupAndSaveRenamesIt()
        Using f = OpenGroups()
            ClickCell(f.Grid, "Edit", "Dealers")
            Assert.Equal({"2", "Dealers"}, {f.txtGroupID.Text, f.txtGroupName.Text})
            f.txtGroupName.Text = "R&D"
            Click(f.BtnOK)
            Assert.Equal(2, ServerGroup("R&D")("groupid"))
            Assert.Equal("R&D", Value("Select * From groups Where groupid=2", "groupname"))
            Assert.Equal({"Customers", "R&D"}, Cells(f.Grid, "groupName"))
            Assert.Equal("", f.txtGroupID.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteAsksFirstThenDeletes()
        Using f = OpenGroups()
            ' Answering replies No to the confirmation and returns its single prompt, and the
            ' group must still be on the server afterwards.
            Assert.Equal("Are You sure to delete this group" & Chr(13) & "Dealers", Answering(Sub() ClickCell(f.Grid, "Del", "Dealers"), "No").Single())
            Assert.NotNull(ServerGroup("Dealers"))
            Answering(Sub() ClickCell(f.Grid, "Del", "Dealers"), "Yes")
            Assert.Null(ServerGroup("Dealers"))
            Assert.Null(Value("Select * From groups Where groupid=2", "groupname"))
            Assert.Equal({"Customers"}, Cells(f.Grid, "groupName"))
        End Using
    End Sub

    <Fact>
    Public Sub RefreshReloadsGroupsFromTheServer()
        Using f = OpenGroups()
            ' The server's copy is renamed without the form knowing, and only the refresh label
            ' brings the new name into the grid.
            ServerGroup("Dealers")("groupname") = "Wholesale"
            Click(f.lblRefresh)
            Assert.Equal({"Customers", "Wholesale"}, Cells(f.Grid, "groupName"))
        End Using
    End Sub

    <Fact>
    Public Sub CampaignsListRefreshesAndCloses()
        SignInOwner()
        Using f = Shown(Of frmCampaign)()
            Assert.Equal({"Diwali Sale", "Welcome"}, Cells(f.Grid, "campaignName"))
            Assert.Equal({"Diwali offers inside", "Welcome to our store"}, Cells(f.Grid, "msg"))
            ' Index 1 is the seed's second campaign, the one whose local row has campaignid 2, as
            ' the check after the refresh shows.
            Server.Campaigns(1)("msg") = "Diwali offers end today"
            Click(f.lblRefresh)
            Assert.Equal("Diwali offers end today", Value("Select * From campaign Where campaignid=2", "msg"))
            Assert.Equal({"Diwali offers end today", "Welcome to our store"}, Cells(f.Grid, "msg"))
            Click(f.lblClose)
            Assert.False(f.Visible)
        End Using
    End Sub
End Class
