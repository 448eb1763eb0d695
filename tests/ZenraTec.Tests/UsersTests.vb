''' <summary>
''' Tests for the sub-user screen, run after signing in as an owner whose balance starts at 1000,
''' with sub-users meena (balance 0) and ravi (balance 50). Each test drives the form through the
''' shared helpers and checks three places: the messages captured by Answering, the server-side
''' record returned by ServerUser, and the local tables read by Value. Create, edit, delete,
''' recharge, and campaign or group assignment are checked both for success and for each refusal
''' message. Balance moves are checked on both sides: what the sub-user gains, the owner loses.
''' </summary>
Public Class UsersTests
    ''' <summary>
    ''' Signing in must come before the form is shown, because the form reads the owner's balance
    ''' and sub-user list when it loads.
    ''' </summary>
    Private Function OpenUsers() As frmUsers
        SignInOwner()
        Return Shown(Of frmUsers)()
    End Function

    ''' <summary>
    ''' Resets every field the create check looks at, so each retry in a test differs only in name,
    ''' password and balance.
    ''' </summary>
    Private Sub Fill(ByVal f As frmUsers, ByVal name As String, ByVal password As String, ByVal balance As String)
        f.txtUserName.Text = name
        f.txtPassword.Text = password
        f.txtFullName.Text = "Sunil Rao"
        f.txtCity.Text = "Thane"
        f.txtMobile.Text = "9800000009"
        f.txtBalance.Text = balance
    End Sub

    <Fact>
    Public Sub OpensWithSubUsersCombosAndBalance()
        Using f = OpenUsers()
            ' Only sub-users are listed, never the signed-in owner.
            Assert.Equal({"meena", "ravi"}, Cells(f.Grid, "UserName"))
            Assert.Equal({"0", "50"}, Cells(f.Grid, "Balance"))
            Assert.Equal({"Diwali Sale", "Welcome"}, f.cboCampaign.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("CampaignName"))))
            Assert.Equal({"Customers", "Dealers"}, f.cboGroup.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("groupname"))))
            ' The label shows the owner's own balance, not a sub-user's.
            Assert.Equal("1000", f.lblBalance.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CreatesASubUserAndRechargesIt()
        Using f = OpenUsers()
            Fill(f, "sunil", "pass1", "30")
            ' The ampersand and hash check that these characters reach the server and the local
            ' table unchanged.
            f.txtFullName.Text = "Sunil & Sons"
            f.txtCity.Text = "Thane #2"
            ' An empty result means the form showed no message at all on success.
            Assert.Empty(Answering(Sub() Click(f.BtnOK)))
            Assert.Equal({"Sunil & Sons", "Thane #2", "9800000009"}, {CStr(ServerUser("sunil")("fullname")), CStr(ServerUser("sunil")("city")), CStr(ServerUser("sunil")("mobile"))})
            Assert.Equal(30.0, Val(ServerUser("sunil")("balance")))
            ' The owner pays for the sub-user's opening balance: 1000 - 30 = 970.
            Assert.Equal(970.0, Val(ServerUser("owner")("balance")))
            Assert.Equal(30.0, Value("Select * From users Where username='sunil'", "balance"))
            ' Both the users table and the Recharge table record the opening balance.
            Assert.Equal(30.0, Value("Select * From Recharge Where username='sunil'", "balance"))
            Assert.Equal("970", f.lblBalance.Text)
            Assert.Equal({"meena", "ravi", "sunil"}, Cells(f.Grid, "UserName"))
            ' A cleared name box shows the form resets after a successful create.
            Assert.Equal("", f.txtUserName.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CreateRefusesEmptyFieldsSpecialCharactersTakenNamesAndShortage()
        Using f = OpenUsers()
            ' A blank city is refused silently: no message, but focus moves to the city box and
            ' nothing is created.
            Fill(f, "sunil", "pass1", "")
            f.txtCity.Text = ""
            Assert.Empty(Answering(Sub() Click(f.BtnOK)))
            Assert.Same(f.txtCity, f.ActiveControl)
            Assert.Null(ServerUser("sunil"))

            ' A dot counts as a special character in the user name, and a space counts as one in
            ' the password.
            Fill(f, "sun.il", "pass1", "")
            Assert.Equal({"User Name should not contain any Special Character"}, Answering(Sub() Click(f.BtnOK)))
            Fill(f, "sunil", "pa ss", "")
            Assert.Equal({"Password should not contain any Special Character"}, Answering(Sub() Click(f.BtnOK)))
            ' Taken-name detection ignores case, so "Ravi" collides with the existing "ravi".
            Fill(f, "Ravi", "pass1", "")
            Assert.StartsWith("Username Ravi has been already taken", Answering(Sub() Click(f.BtnOK)).Single())
            Assert.Null(ServerUser("sunil"))

            ' A negative opening balance is refused, and the typed fields are left in place for
            ' correction.
            Fill(f, "sunil", "pass1", "-5")
            Assert.Equal({"Enter a positive number in balance or leave it blank"}, Answering(Sub() Click(f.BtnOK)))
            Assert.Null(ServerUser("sunil"))
            Assert.Equal("sunil", f.txtUserName.Text)

            ' The user is still created when the owner can't cover the balance: 1500 requested
            ' against 1000 held gives a shortage of 500. The new user gets 0 and the owner keeps
            ' 1000.
            Fill(f, "kiran", "pass1", "1500")
            Dim shortage As String = Answering(Sub() Click(f.BtnOK)).Single()
            Assert.StartsWith("User Created, But You have no sufficient balance", shortage)
            Assert.Contains("Your Balance is : 1000", shortage)
            Assert.Contains("Shortage : 500", shortage)
            Assert.Equal(0.0, Val(ServerUser("kiran")("balance")))
            Assert.Equal(1000.0, Val(ServerUser("owner")("balance")))
        End Using
    End Sub

    <Fact>
    Public Sub EditLoadsAUserAndSaveUpdatesIt()
        Using f = OpenUsers()
            ' Edit loads ravi, userid 2, including his permission check boxes.
            ClickCell(f.Grid, "Edit", "ravi")
            Assert.Equal({"2", "ravi", "Mumbai", "50"}, {f.txtUserID.Text, f.txtUserName.Text, f.txtCity.Text, f.txtBalance.Text})
            Assert.True(f.chkAddContacts.Checked)
            Assert.False(f.chkAddUsers.Checked)
            f.txtCity.Text = "Goa & Daman"
            f.chkAddUsers.Checked = True
            Assert.Empty(Answering(Sub() Click(f.BtnOK)))
            ' A checked box is stored on the server as 1.
            Assert.Equal({"Goa & Daman", "1"}, {CStr(ServerUser("ravi")("city")), ServerUser("ravi")("adduser").ToString()})
            Assert.Equal("Goa & Daman", Value("Select * From users Where userid=2", "city"))
            ' Row index 1 is ravi, because meena sorts first.
            Assert.Equal("Goa & Daman", Cells(f.Grid, "City")(1))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteRefusesABalanceAsksFirstThenDeletes()
        Using f = OpenUsers()
            ' ravi still holds 50, so delete is refused before any confirmation is asked.
            Assert.StartsWith("User can not be deleted until its balance is cleared", Answering(Sub() ClickCell(f.Grid, "Del", "ravi")).Single())
            ' The confirmation puts the user name on its own line. Answering "No" leaves the user
            ' in place.
            Assert.Equal("Are You sure to delete this user" & vbCrLf & "meena", Answering(Sub() ClickCell(f.Grid, "Del", "meena"), "No").Single())
            Assert.NotNull(ServerUser("meena"))
            Answering(Sub() ClickCell(f.Grid, "Del", "meena"), "Yes")
            Assert.Null(ServerUser("meena"))
            Assert.Null(Value("Select * From users Where username='meena'", "userid"))
            Assert.Equal({"ravi"}, Cells(f.Grid, "UserName"))
        End Using
    End Sub

    <Fact>
    Public Sub RechargeMovesBalancesAndRefusesBadInput()
        Using f = OpenUsers()
            ' The prompt text runs straight into the user name with no separator. Recharging 25
            ' moves meena from 0 to 25 and the owner from 1000 to 975.
            Assert.Equal({"Enter No. of Messages to recharge this usermeena"}, Answering(Sub() ClickCell(f.Grid, "Recharge", "meena"), "25"))
            Assert.Equal({25.0, 975.0}, {Val(ServerUser("meena")("balance")), Val(ServerUser("owner")("balance"))})
            Assert.Equal(25.0, Value("Select * From users Where userid=3", "balance"))
            Assert.Equal(25.0, Value("Select * From Recharge Where userid=3", "balance"))
            Assert.Equal("975", f.lblBalance.Text)
            Assert.Equal({"25", "50"}, Cells(f.Grid, "Balance"))

            ' Index 1 is the message shown after the input prompt at index 0.
            Assert.Equal("Enter numbers only", Answering(Sub() ClickCell(f.Grid, "Recharge", "ravi"), "ten")(1))
            ' A negative amount deducts from the user, and 60 exceeds ravi's 50.
            Assert.Equal("No Sufficient credits to deduct from this user", Answering(Sub() ClickCell(f.Grid, "Recharge", "ravi"), "-60")(1))
            ' 1000 requested against the owner's 975 gives a shortage of 25. Neither balance
            ' changes.
            Dim shortage As String = Answering(Sub() ClickCell(f.Grid, "Recharge", "ravi"), "1000")(1)
            Assert.StartsWith("You have no sufficient balance to recharge this user", shortage)
            Assert.Contains("Shortage : 25", shortage)
            Assert.Equal({50.0, 975.0}, {Val(ServerUser("ravi")("balance")), Val(ServerUser("owner")("balance"))})
        End Using
    End Sub

    <Fact>
    Public Sub AssignsACampaignAndAGroup()
        SignInOwner()
        ' The renames happen before the form opens, so the combos load names containing
        ' ampersands.
        cn.Execute("Update campaign Set campaignname='Diwali Sale & Offers' Where campaignid=2")
        cn.Execute("Update groups Set groupname='Dealers & Agents' Where groupid=2")
        Using f = Shown(Of frmUsers)()
            ClickCell(f.Grid, "Campaignid", "meena")
            Assert.True(f.fraCampaign.Visible)
            ' The combo is sorted by name, so index 0 is "Diwali Sale & Offers", which has
            ' campaignid 2.
            f.cboCampaign.SelectedIndex = 0
            Click(f.cmdAssign)
            Assert.False(f.fraCampaign.Visible)
            Assert.Equal({"2", "Diwali Sale & Offers"}, {ServerUser("meena")("campaignid").ToString(), CStr(ServerUser("meena")("campaignname"))})
            Assert.Equal("Diwali Sale & Offers", Value("Select * From users Where userid=3", "campaignname"))

            ClickCell(f.Grid, "groupid", "meena")
            Assert.True(f.fraGroup.Visible)
            ' Index 1 is "Dealers & Agents", which has groupid 2.
            f.cboGroup.SelectedIndex = 1
            Click(f.cmdAssign1)
            Assert.False(f.fraGroup.Visible)
            Assert.Equal({"2", "Dealers & Agents"}, {ServerUser("meena")("groupid").ToString(), CStr(ServerUser("meena")("groupname"))})
            ' The local table returns the group id as a Long.
            Assert.Equal(2L, Value("Select * From users Where userid=3", "groupid"))
            ' ravi's row keeps the group name stored before the rename, because only meena was
            ' reassigned.
            Assert.Equal({"Dealers & Agents", "Dealers"}, Cells(f.Grid, "groupname"))
        End Using
    End Sub

    <Fact>
    Public Sub UserNamePictureSaysWhetherTheNameIsFree()
        Using f = OpenUsers()
            f.txtUserName.Text = "ravi"
            Assert.StartsWith("Username ravi has been already taken", Answering(Sub() Click(f.imgUserExists)).Single())
            f.txtUserName.Text = "sunil"
            ' A free name gets a confirmation message rather than silence.
            Assert.Equal({"Username sunil can be taken..  nobody else using this"}, Answering(Sub() Click(f.imgUserExists)))
        End Using
    End Sub

    <Fact>
    Public Sub PasswordPictureShowsAndHidesIt()
        Using f = OpenUsers()
            Click(f.PictureBox1)
            ' ChrW(0) as the password character means the text is shown in plain form. A second
            ' click masks it again.
            Assert.Equal(ChrW(0), f.txtPassword.PasswordChar)
            Click(f.PictureBox1)
            Assert.Equal("*"c, f.txtPassword.PasswordChar)
        End Using
    End Sub

    <Fact>
    Public Sub RefreshReloadsSubUsersFromTheServer()
        Using f = OpenUsers()
            ' The change is made on the server only, so the grid changes only if the refresh label
            ' really reloads. "Nashik" is meena's city.
            ServerUser("ravi")("city") = "Surat"
            Click(f.Label10)
            Assert.Equal({"Nashik", "Surat"}, Cells(f.Grid, "City"))
        End Using
    End Sub

    <Fact>
    Public Sub ButtonsOpenScreensAndXCloses()
        Using f = OpenUsers()
            Click(f.cmdGroup)
            Click(f.cmdCampaign)
            ' Both buttons open their screens as separate forms. They are closed afterwards so
            ' they don't stay open into later tests.
            Dim opened = Application.OpenForms.Cast(Of Form).Where(Function(x) TypeOf x Is frmGroup OrElse TypeOf x Is frmCampaign).ToList()
            Assert.Equal(2, opened.Count)
            opened.ForEach(Sub(x) x.Close())

            ClickCell(f.Grid, "Campaignid", "meena")
            Click(f.lblClose1)
            Assert.False(f.fraCampaign.Visible)
            ClickCell(f.Grid, "groupid", "meena")
            Click(f.lblClose2)
            Assert.False(f.fraGroup.Visible)
            Click(f.lblClose)
            Assert.False(f.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub EnterMovesToTheNextField()
        Using f = OpenUsers()
            ' The form must be active with focus in the name box for Enter to have a field to move
            ' on from.
            f.Activate()
            f.txtUserName.Focus()
            Dim ticks As Integer, reached As Control = Nothing
            ' The timer runs inside the message loop started below. The first tick sends Return
            ' through the protected OnKeyDown via reflection. Later ticks wait until the fifth,
            ' about 500 ms, so focus changes are processed, then record the active control and end
            ' the loop.
            Dim timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick,
                Sub()
                    ticks += 1
                    If ticks = 1 Then f.GetType().GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyEventArgs(Keys.Return)})
                    If ticks < 5 Then Return
                    reached = f.ActiveControl
                    timer.Dispose()
                    Application.ExitThread()
                End Sub
            timer.Start()
            ' Blocks until the timer calls ExitThread, so the assertion runs only after focus has
            ' settled.
            Application.Run()
            Assert.Same(f.txtPassword, reached)
        End Using
    End Sub
End Class
