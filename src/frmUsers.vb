Imports ADODB
Imports System.Web


Public Class frmUsers
    ''' <summary>
    ''' Form-level recordset that LoadGrid refills through SetRS on every reload and then walks to
    ''' fill the grid; the other handlers open their own local recordsets instead.
    ''' </summary>
    Dim rsUsers As New ADODB.Recordset

    Private Sub frmUsers_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' OpenDB must run first because LoadGrid and both FillCombo calls query the database.
        ' SetGrid has to come before LoadGrid, since LoadGrid writes cells by column name and
        ' those columns exist only after SetGrid creates them.
        OpenDB()
        SetGrid()
        LoadGrid()
        ' Each combo shows the name column and carries the ID as its value; the assign handlers
        ' later send SelectedValue as the ID and Text as the name.
        FillCombo(cboCampaign, "Select CampaignID, CampaignName From Campaign Order By CampaignName", "CampaignName", "CampaignID", "")
        FillCombo(cboGroup, "Select groupid , groupname From groups Order By groupname", "groupname", "groupid", "")

        ' Both assignment panels start hidden and are shown only from the Set columns of the grid.
        fraCampaign.Visible = False
        fraGroup.Visible = False

        lblBalance.Text = vBalance
    End Sub

    ''' <summary>
    ''' Saves the form. After the input checks and a name lookup on the server, a blank user ID
    ''' creates the user on the server and copies it into the local Users table, and a numeric ID
    ''' updates both. In both branches the server is called before the local table is touched.
    ''' </summary>
    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click

        ' Required fields are checked in this order and focus goes to the first blank one; State,
        ' Email and Balance may stay empty.
        If txtUserName.Text = "" Then txtUserName.Focus() : Exit Sub
        If txtPassword.Text = "" Then txtPassword.Focus() : Exit Sub
        If txtFullName.Text = "" Then txtFullName.Focus() : Exit Sub
        If txtCity.Text = "" Then txtCity.Focus() : Exit Sub
        If txtMobile.Text = "" Then txtMobile.Focus() : Exit Sub

        ' Rejects space and 27 punctuation characters. Letters, digits and unlisted characters
        ' such as "-", "=", "?", "<" and ">" pass. For example, "john_doe" is refused because of
        ' "_", while "john-doe" is accepted. Or evaluates every Contains call rather than stopping
        ' at the first match.
        If txtUserName.Text.Contains(" ") Or txtUserName.Text.Contains("!") Or txtUserName.Text.Contains("@") _
            Or txtUserName.Text.Contains("#") Or txtUserName.Text.Contains("$") Or txtUserName.Text.Contains("%") _
            Or txtUserName.Text.Contains("^") Or txtUserName.Text.Contains("&") Or txtUserName.Text.Contains("*") _
            Or txtUserName.Text.Contains("(") Or txtUserName.Text.Contains(")") Or txtUserName.Text.Contains("+") _
            Or txtUserName.Text.Contains("/") Or txtUserName.Text.Contains(",") Or txtUserName.Text.Contains(".") _
            Or txtUserName.Text.Contains(";") Or txtUserName.Text.Contains("""") Or txtUserName.Text.Contains("'") _
            Or txtUserName.Text.Contains(":") Or txtUserName.Text.Contains("[") Or txtUserName.Text.Contains("]") _
            Or txtUserName.Text.Contains("{") Or txtUserName.Text.Contains("}") Or txtUserName.Text.Contains("\") _
            Or txtUserName.Text.Contains("|") Or txtUserName.Text.Contains("~") Or txtUserName.Text.Contains("`") _
            Or txtUserName.Text.Contains("_") Then
            MsgBox("User Name should not contain any Special Character")
            txtUserName.Focus()
            Exit Sub
        End If


        ' The password is held to the same character list as the user name.
        If txtPassword.Text.Contains(" ") Or txtPassword.Text.Contains("!") Or txtPassword.Text.Contains("@") _
            Or txtPassword.Text.Contains("#") Or txtPassword.Text.Contains("$") Or txtPassword.Text.Contains("%") _
            Or txtPassword.Text.Contains("^") Or txtPassword.Text.Contains("&") Or txtPassword.Text.Contains("*") _
            Or txtPassword.Text.Contains("(") Or txtPassword.Text.Contains(")") Or txtPassword.Text.Contains("+") _
            Or txtPassword.Text.Contains("/") Or txtPassword.Text.Contains(",") Or txtPassword.Text.Contains(".") _
            Or txtPassword.Text.Contains(";") Or txtPassword.Text.Contains("""") Or txtPassword.Text.Contains("'") _
            Or txtPassword.Text.Contains(":") Or txtPassword.Text.Contains("[") Or txtPassword.Text.Contains("]") _
            Or txtPassword.Text.Contains("{") Or txtPassword.Text.Contains("}") Or txtPassword.Text.Contains("\") _
            Or txtPassword.Text.Contains("|") Or txtPassword.Text.Contains("~") Or txtPassword.Text.Contains("`") _
            Or txtPassword.Text.Contains("_") Then
            MsgBox("Password should not contain any Special Character")
            txtPassword.Focus()
            Exit Sub
        End If


        Dim res As String
        ' The current user ID is sent with the name. Any reply longer than 10 characters counts as
        ' "taken", so an empty reply or a short status lets the save go on; for a new user the ID
        ' part is blank.
        res = GetHttpResponse(vDomain & "/index.php?userexists=userexists&username=" & txtUserName.Text & "&userid=" & txtUserID.Text)

        If Len(res) > 10 Then
            MsgBox("Username " & txtUserName.Text & " has been already taken by someone else " & vbCrLf & "Please choose some another username")
            Exit Sub
        End If


        ' Val of a blank or non-numeric ID is 0, so an empty txtUserID means create, and a
        ' positive ID (filled by the Edit column) means update.
        If Val(txtUserID.Text) = 0 Then
            ' A blank balance gives Val 0 and is allowed; it only skips the recharge step further
            ' down.
            If Val(txtBalance.Text) < 0 Then MsgBox("Enter a positive number in balance or leave it blank") : txtBalance.Focus() : Exit Sub

            ' The server creates the account and replies with the new user ID. Only the free-text
            ' fields go through Uri.EscapeDataString; the name and password are sent as typed
            ' after the character check above.
            res = GetHttpResponse(vDomain & "/index.php?createnewuser=createnewuser&username=" & txtUserName.Text & "&password=" & txtPassword.Text & _
                                  "&ownerid=" & vUserID & "&adduser=" & IIf(chkAddUsers.Checked, 1, 0) & "&addcontacts=" & IIf(chkAddContacts.Checked, 1, 0) & _
                                  "&editmsg=" & IIf(chkEditMsg.Checked, 1, 0) & "&fullname=" & Uri.EscapeDataString(txtFullName.Text) & "&city=" & Uri.EscapeDataString(txtCity.Text) & "&state=" & Uri.EscapeDataString(txtState.Text) & _
                                  "&mobile=" & Uri.EscapeDataString(txtMobile.Text) & "&email=" & Uri.EscapeDataString(txtEmail.Text) & "&balance=" & txtBalance.Text)

            ' A reply whose Val is 0 or less, such as an error text or an empty reply, skips the
            ' local insert and leaves the form filled in, with no message.
            If Val(res) > 0 Then


                Dim rs As New ADODB.Recordset

                SetRS(rs, "Select * From users")
                rs.AddNew()
                ' The local row reuses the server's ID as userid, so later recharge, delete and
                ' assignment calls address the same user on both sides.
                rs.Fields("userid").Value = Val(res)

                rs.Fields("username").Value = txtUserName.Text
                rs.Fields("password").Value = txtPassword.Text
                rs.Fields("ownerid").Value = vUserID
                ' The local balance starts at 0 even when an amount was typed; that amount is
                ' added only by the Update after a successful recharge call below.
                rs.Fields("balance").Value = 0
                rs.Fields("adduser").Value = IIf(chkAddUsers.Checked, 1, 0)
                rs.Fields("addcontacts").Value = IIf(chkAddContacts.Checked, 1, 0)
                rs.Fields("editmsg").Value = IIf(chkEditMsg.Checked, 1, 0)
                rs.Fields("entrydate").Value = Now.Date
                rs.Fields("fullname").Value = txtFullName.Text
                rs.Fields("city").Value = txtCity.Text
                rs.Fields("state").Value = txtState.Text
                rs.Fields("mobile").Value = txtMobile.Text
                rs.Fields("email").Value = txtEmail.Text

                rs.Update()
                rs.Close()

                ' With no opening balance the job ends here, with the fields cleared and the grid
                ' reloaded.
                If Val(txtBalance.Text) = 0 Then
                    clrtxt()
                    LoadGrid()
                    Exit Sub
                End If

                ' The new ID is used, with the signed-in user as both owner and recharger. The
                ' reply is read as a number: positive means done, negative is the shortage, and 0
                ' (also for an empty or non-numeric reply) is treated as the server being
                ' unavailable.
                Dim rescheck = GetHttpResponse(vDomain & "/index.php?recharge=recharge&userid=" & Val(res) & "&username=" & txtUserName.Text & "&ownerid=" & vUserID & "&rechargeby=" & vUserID & "&balance=" & Val(txtBalance.Text))


                If Val(rescheck) > 0 Then

                    ' The same recordset object is reopened on Recharge to log the transfer before
                    ' the balances change.
                    SetRS(rs, "Select * From Recharge")
                    rs.AddNew()
                    rs.Fields("userid").Value = Val(res)
                    rs.Fields("username").Value = txtUserName.Text
                    rs.Fields("ownerid").Value = vUserID
                    rs.Fields("rechargeby").Value = vUserID
                    rs.Fields("balance").Value = Val(txtBalance.Text)
                    rs.Fields("EntryDate").Value = Now.Date
                    rs.Update()
                    rs.Close()

                    ' The amount moves from the signed-in user to the new user. With 500 typed,
                    ' the new user goes from 0 to 500 and the owner loses 500 in the table, in
                    ' vBalance and on lblBalance.
                    cn.Execute("Update Users Set balance = balance + " & Val(txtBalance.Text) & " Where UserID = " & Val(res))
                    cn.Execute("Update Users Set balance = balance - " & Val(txtBalance.Text) & " Where UserID = " & vUserID)

                    vBalance = vBalance - Val(txtBalance.Text)
                    lblBalance.Text = vBalance

                ElseIf Val(rescheck) < 0 Then

                    ' The owner's available balance is rebuilt from the request and the negative
                    ' reply: requesting 500 with a reply of -200 shows balance 300 and shortage
                    ' 200. The user itself stays created.
                    MsgBox("User Created, But You have no sufficient balance to recharge this user" & vbCrLf _
                           & "Your Balance is : " & Val(txtBalance.Text) + (Val(rescheck)) & vbCrLf _
                           & "Recharge Request : " & txtBalance.Text & "  Shortage : " & Math.Abs(Val(rescheck)))


                ElseIf Val(rescheck) = 0 Then

                    MsgBox("Recharge Server is not available right now.")

                End If

                ' Reached after every recharge outcome, so the form is cleared even when the
                ' recharge did not go through.
                clrtxt()
                LoadGrid()
                Exit Sub

            End If

        Else
            ' The update call sends the ID from txtUserID and carries neither owner nor balance.
            ' Only a reply of exactly "success" updates the local table; anything else leaves the
            ' form as it is.
            res = GetHttpResponse(vDomain & "/index.php?updateuser=updateuser&username=" & txtUserName.Text & "&password=" & txtPassword.Text & _
                                  "&adduser=" & IIf(chkAddUsers.Checked, 1, 0) & "&addcontacts=" & IIf(chkAddContacts.Checked, 1, 0) & _
                                  "&editmsg=" & IIf(chkEditMsg.Checked, 1, 0) & "&fullname=" & Uri.EscapeDataString(txtFullName.Text) & "&city=" & Uri.EscapeDataString(txtCity.Text) & "&state=" & Uri.EscapeDataString(txtState.Text) & _
                                  "&mobile=" & Uri.EscapeDataString(txtMobile.Text) & "&email=" & Uri.EscapeDataString(txtEmail.Text) & "&userid=" & txtUserID.Text)

            If res = "success" Then

                Dim rs As New ADODB.Recordset
                SetRS(rs, "Select * From users Where userid=" & Val(txtUserID.Text))

                ' If the user is missing from the local table, a new row is added so the local
                ' copy catches up with the server.
                If rs.EOF Then
                    rs.AddNew()

                End If


                rs.Fields("userid").Value = Val(txtUserID.Text)
                rs.Fields("username").Value = txtUserName.Text
                rs.Fields("password").Value = txtPassword.Text
                rs.Fields("adduser").Value = IIf(chkAddUsers.Checked, 1, 0)
                rs.Fields("addcontacts").Value = IIf(chkAddContacts.Checked, 1, 0)
                rs.Fields("editmsg").Value = IIf(chkEditMsg.Checked, 1, 0)
                ' entrydate is rewritten with today's date on every edit, as it is on creation.
                rs.Fields("entrydate").Value = Now.Date
                rs.Fields("fullname").Value = txtFullName.Text
                rs.Fields("city").Value = txtCity.Text
                rs.Fields("state").Value = txtState.Text
                rs.Fields("mobile").Value = txtMobile.Text
                rs.Fields("email").Value = txtEmail.Text

                rs.Update()
                rs.Close()

                clrtxt()
                LoadGrid()
            End If

        End If

    End Sub


    ''' <summary>
    ''' Clears the main edit fields. Because a blank txtUserID reads as 0, this also returns BtnOK
    ''' to create mode. The IDs held for the assignment panels are not touched.
    ''' </summary>
    Private Sub clrtxt()
        txtUserID.Text = ""
        txtUserName.Text = ""
        txtBalance.Text = ""
        txtFullName.Text = ""
        txtCity.Text = ""
        txtEmail.Text = ""
        txtMobile.Text = ""
        txtPassword.Text = ""
        txtState.Text = ""

    End Sub
    ''' <summary>
    ''' Lists only users whose ownerid is the signed-in user, sorted by name. The grid is emptied
    ''' first, so repeated calls don't duplicate rows.
    ''' </summary>
    Private Sub LoadGrid()
        SetRS(rsUsers, "Select * From Users where ownerid=" & vUserID & " Order By UserName")
        Grid.Rows.Clear()

        Dim row As DataGridViewRow

        While Not rsUsers.EOF

            row = Grid.Rows(Grid.Rows.Add)

            row.Cells("UserName").Value = rsUsers.Fields("USerName").Value
            row.Cells("City").Value = rsUsers.Fields("City").Value
            row.Cells("Mobile").Value = rsUsers.Fields("Mobile").Value
            row.Cells("FullName").Value = rsUsers.Fields("FullName").Value
            row.Cells("UserID").Value = rsUsers.Fields("UserID").Value
            row.Cells("ownerid").Value = rsUsers.Fields("ownerid").Value
            row.Cells("Balance").Value = rsUsers.Fields("Balance").Value
            ' The flag columns hold 1 for allowed and are turned into booleans for the checkbox
            ' columns; any other value shows unchecked.
            row.Cells("adduser").Value = (rsUsers.Fields("adduser").Value = 1)
            row.Cells("addcontacts").Value = (rsUsers.Fields("addcontacts").Value = 1)
            row.Cells("editmsg").Value = (rsUsers.Fields("editmsg").Value = 1)
            row.Cells("campaignname").Value = rsUsers.Fields("campaignname").Value
            row.Cells("groupname").Value = rsUsers.Fields("groupname").Value

            rsUsers.MoveNext()
        End While


    End Sub
    Private Sub SetGrid()

        ' Any error while building the columns jumps to Err1, shows the error number and text, and
        ' leaves the grid with whatever columns were added so far.
        On Error GoTo Err1

        With Grid
            ' Columns are cleared first, so a second call rebuilds the grid instead of appending
            ' to it.
            .Columns.Clear()
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            .AllowUserToOrderColumns = False
            .MultiSelect = False
            .ReadOnly = False
            .ScrollBars = ScrollBars.Vertical
            .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            ' Columns that keep their own width size to AllCells: Mono's Fill sizing leaves ColumnHeader columns out and pushes them out of view.
            .RowHeadersVisible = False
            .AllowUserToResizeRows = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect


            ' The order in which columns are added fixes their indexes, which
            ' Grid_CellContentClick relies on: UserName 0, UserID 1, fullname 2, City 3, Mobile 4,
            ' Balance 5, the three flags 6 to 8, Edit 9, Del 10, Recharge 11, campaignname 12,
            ' campaign Set 13, groupname 14, group Set 15 and ownerid 16. Inserting or moving a
            ' column shifts these numbers.
            Dim Col1 As New DataGridViewTextBoxColumn
            Col1.Width = 300
            Col1.HeaderText = "UserName"
            Col1.Name = "UserName"
            Col1.ReadOnly = True
            Col1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Col1.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns.Add(Col1)


            ' Hidden column holding the ID that every grid action sends to the server and uses in
            ' its SQL.
            Dim Col99 As New DataGridViewTextBoxColumn
            Col99.Visible = False
            Col99.HeaderText = "ID"
            Col99.Name = "UserID"
            Col99.ReadOnly = True
            Col99.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Add(Col99)

            Dim Col2 As New DataGridViewTextBoxColumn
            Col2.Width = 80
            Col2.Visible = True
            Col2.HeaderText = "Full Name"
            Col2.Name = "fullname"
            Col2.ReadOnly = True
            Col2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Col2.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns.Add(Col2)


            Dim Col3 As New DataGridViewTextBoxColumn
            Col3.Width = 80
            Col3.Visible = True
            Col3.HeaderText = "City"
            Col3.Name = "City"
            Col3.ReadOnly = True
            Col3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Col3.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns.Add(Col3)

            Dim col4 As New DataGridViewTextBoxColumn
            col4.Width = 80
            col4.Visible = True
            col4.HeaderText = "Mobile"
            col4.Name = "Mobile"
            col4.ReadOnly = True
            col4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Add(col4)

            Dim Col5 As New DataGridViewTextBoxColumn
            Col5.Width = 70
            Col5.Visible = True
            Col5.HeaderText = "Balance"
            Col5.Name = "Balance"
            Col5.ReadOnly = True
            Col5.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Col5.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns.Add(Col5)

            ' The flag checkboxes are read-only, so flags change only through the edit fields and
            ' BtnOK.
            Dim col6 As New DataGridViewCheckBoxColumn
            col6.Width = 40
            col6.Visible = True
            col6.HeaderText = "user"
            col6.Name = "adduser"
            col6.ReadOnly = True
            col6.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            col6.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns.Add(col6)

            Dim col7 As New DataGridViewCheckBoxColumn
            col7.Width = 40
            col7.Visible = True
            col7.HeaderText = "Contacts"
            col7.Name = "addcontacts"
            col7.ReadOnly = True
            col7.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            col7.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns.Add(col7)

            Dim col8 As New DataGridViewCheckBoxColumn
            col8.Width = 40
            col8.Visible = True
            col8.HeaderText = "msg"
            col8.Name = "editmsg"
            col8.ReadOnly = True
            col8.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            col8.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns.Add(col8)

            ' The image columns act as buttons; their clicks reach Grid_CellContentClick by column
            ' index.
            Dim col9 As DataGridViewImageColumn = New DataGridViewImageColumn()
            col9.Width = 30
            col9.HeaderText = "Edit"
            col9.Name = "Edit"
            col9.Image = imgEdit.Image
            col9.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns.Add(col9)

            Dim col10 As DataGridViewImageColumn = New DataGridViewImageColumn()
            col10.Width = 30
            col10.HeaderText = "Del"
            col10.Name = "Del"
            col10.Image = imgDelete.Image
            col10.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns.Add(col10)

            Dim col11 As DataGridViewImageColumn = New DataGridViewImageColumn()
            col11.Width = 30
            col11.HeaderText = "Recharge"
            col11.Name = "Recharge"
            col11.Image = imgPlus.Image
            col11.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns.Add(col11)

            Dim Col12 As New DataGridViewTextBoxColumn
            Col12.Width = 80
            Col12.HeaderText = "Campaign"
            Col12.Name = "campaignname"
            Col12.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns.Add(Col12)

            Dim col13 As DataGridViewImageColumn = New DataGridViewImageColumn()
            col13.Width = 30
            col13.HeaderText = "Set"
            col13.Name = "Campaignid"
            col13.Image = imgDetails.Image
            col13.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns.Add(col13)

            Dim Col14 As New DataGridViewTextBoxColumn
            Col14.Width = 80
            Col14.HeaderText = "Group"
            Col14.Name = "groupname"
            Col14.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns.Add(Col14)

            Dim col15 As DataGridViewImageColumn = New DataGridViewImageColumn()
            col15.Width = 30
            col15.HeaderText = "Set"
            col15.Name = "groupid"
            col15.Image = imgDetails.Image
            col15.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns.Add(col15)

            ' Hidden owner column; the Recharge action sends it to the server and logs it as the
            ' user's owner.
            Dim col16 As New DataGridViewTextBoxColumn
            col16.Visible = False
            col16.HeaderText = "ownerid"
            col16.Name = "ownerid"
            col16.ReadOnly = True
            col16.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            col16.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns.Add(col16)

            .ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(22, 181, 214)
            .ColumnHeadersDefaultCellStyle.ForeColor = Color.White

        End With
        ' Exit Sub keeps the normal path from falling into the error handler.
        Exit Sub

Err1:
        MsgBox(Err.Number & vbCrLf & Err.Description)

    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Dispatches grid button clicks by column index. Edit loads the user into the form, Del
    ''' deletes, Recharge changes the balance, and the two Set columns open the campaign and group
    ''' panels; clicks on other columns do nothing.
    ''' </summary>
    Private Sub Grid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Grid.CellContentClick
        Select Case e.ColumnIndex
            Case 9

                Dim rs As New ADODB.Recordset

                ' The user is reloaded from the local table rather than taken from the grid, so
                ' the password, state and email, which the grid does not show, are filled in too.
                SetRS(rs, "Select * From Users where userid=" & Val(Grid.CurrentRow.Cells("userid").Value))

                If rs.EOF Then rs.Close() : Exit Sub

                ' Filling txtUserID switches BtnOK to update mode for this user.
                txtUserID.Text = rs.Fields("userid").Value
                txtUserName.Text = rs.Fields("username").Value
                txtPassword.Text = rs.Fields("password").Value
                txtBalance.Text = rs.Fields("Balance").Value
                txtFullName.Text = rs.Fields("Fullname").Value
                txtCity.Text = rs.Fields("City").Value
                txtState.Text = rs.Fields("State").Value
                txtMobile.Text = rs.Fields("Mobile").Value
                txtEmail.Text = rs.Fields("Email").Value
                chkAddContacts.Checked = (rs.Fields("addcontacts").Value = 1)
                chkAddUsers.Checked = (rs.Fields("adduser").Value = 1)
                chkEditMsg.Checked = (rs.Fields("editmsg").Value = 1)
                rs.Close()
            Case 10

                ' Deletion is refused while the grid shows a nonzero balance. The message suggests
                ' recharging a negative amount, such as -120 for a balance of 120, to bring it to
                ' 0.
                If Not Grid.CurrentRow.Cells("balance").Value = 0 Then

                    MsgBox("User can not be deleted until its balance is cleared" & vbCrLf & _
                           "Deduct the balance : Click on Recharge and enter -" & Grid.CurrentRow.Cells("balance").Value)

                    Exit Sub

                End If

                If MsgBox("Are You sure to delete this user" & vbCrLf & Grid.CurrentRow.Cells("UserName").Value, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Delete User") = vbYes Then

                    ' The server is asked first; the local row and the grid row are removed only
                    ' when it replies exactly "success".
                    If GetHttpResponse(vDomain & "/index.php?deluser=deluser&userid=" & Grid.CurrentRow.Cells("userid").Value) = "success" Then

                        cn.Execute("Delete From Users Where UserID = " & Grid.CurrentRow.Cells("userid").Value)

                        ' The row is taken out of the grid directly instead of calling LoadGrid.
                        Grid.Rows.RemoveAt(e.RowIndex)

                    End If
                End If

            Case 11
                Dim res As String
                res = InputBox("Enter No. of Messages to recharge this user" & Grid.CurrentRow.Cells("username").Value)

                ' Cancel and an empty entry both return "" and end the action.
                If res = "" Then Exit Sub

                If IsNumeric(res) = False Then
                    MsgBox("Enter numbers only")
                    Exit Sub
                End If
                ' Zero is ignored; a negative amount is a deduction from the user.
                If Val(res) = 0 Then
                    Exit Sub
                End If

                If Val(res) < 0 Then
                    ' A deduction may not take the user below 0 as shown in the grid. With a
                    ' balance of 100, -150 gives -50 and is refused, while -100 is allowed.
                    If Val(Grid.CurrentRow.Cells("balance").Value) + Val(res) < 0 Then
                        MsgBox("No Sufficient credits to deduct from this user")
                        Exit Sub
                    End If
                End If

                ' Unlike the create path, the owner comes from the row and the signed-in user is
                ' only the recharger. The reply follows the same sign rule as in BtnOK_Click.
                Dim rescheck = GetHttpResponse(vDomain & "/index.php?recharge=recharge&userid=" & Grid.CurrentRow.Cells("userid").Value & "&username=" & Grid.CurrentRow.Cells("username").Value & "&ownerid=" & Grid.CurrentRow.Cells("ownerid").Value & "&rechargeby=" & vUserID & "&balance=" & Val(res))


                If Val(rescheck) > 0 Then

                    Dim rs As New ADODB.Recordset
                    SetRS(rs, "Select * From Recharge")
                    rs.AddNew()
                    rs.Fields("userid").Value = Grid.CurrentRow.Cells("userid").Value
                    rs.Fields("username").Value = Grid.CurrentRow.Cells("username").Value
                    rs.Fields("ownerid").Value = Grid.CurrentRow.Cells("ownerid").Value
                    rs.Fields("rechargeby").Value = vUserID
                    rs.Fields("balance").Value = Val(res)
                    rs.Fields("EntryDate").Value = Now.Date
                    rs.Update()
                    rs.Close()

                    ' A negative amount reverses both moves: with -50 the user's balance drops by
                    ' 50 and the signed-in user's rises by 50, both in the table and in vBalance.
                    cn.Execute("Update Users Set balance = balance + " & Val(res) & " Where UserID = " & Grid.CurrentRow.Cells("userid").Value)

                    cn.Execute("Update Users Set balance = balance - " & Val(res) & " Where UserID = " & vUserID)

                    ' LoadGrid re-reads the table, so the Balance column shows the new value.
                    LoadGrid()

                    vBalance = vBalance - Val(res)
                    lblBalance.Text = vBalance

                ElseIf Val(rescheck) < 0 Then
                    ' This uses the same rebuild as in BtnOK_Click: a request of 300 with a reply
                    ' of -100 shows balance 200 and shortage 100.
                    MsgBox("You have no sufficient balance to recharge this user" & vbCrLf _
                           & "Your Balance is : " & Val(res) + (Val(rescheck)) & vbCrLf _
                           & " Recharge Request : " & res & "  Shortage : " & Math.Abs(Val(rescheck)))
                ElseIf Val(rescheck) = 0 Then
                    MsgBox("Recharge Server is not available right now.")
                End If

            Case 13

                ' The chosen user's ID is kept in txtUserID1 for cmdAssign_Click to use when the
                ' panel's button is pressed.
                txtUserID1.Text = Grid.CurrentRow.Cells("userid").Value
                fraCampaign.Visible = True

            Case 15

                ' Same pattern for groups, using txtUserID2 and cmdAssign1_Click.
                txtUserID2.Text = Grid.CurrentRow.Cells("UserID").Value
                fraGroup.Visible = True


        End Select

    End Sub

    Private Sub frmUsers_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Return
                ' Enter moves focus to the next control, as Tab would.
                SendKeys.Send("{Tab}")
        End Select

    End Sub

    Private Sub lblClose1_Click(sender As Object, e As EventArgs) Handles lblClose1.Click
        fraCampaign.Visible = False
    End Sub


    Private Sub cmdAssign_Click(sender As Object, e As EventArgs) Handles cmdAssign.Click
        ' The server is told first, and the local row changes only on a reply of exactly
        ' "success"; the panel closes either way.
        If GetHttpResponse(vDomain & "/index.php?setcampaign=setcampaign&userid=" & txtUserID1.Text & "&campaignid=" _
                           & cboCampaign.SelectedValue & "&campaignname=" & Uri.EscapeDataString(cboCampaign.Text)) = "success" Then
            Dim rs As New ADODB.Recordset
            ' The ID came from a grid row, so the query is expected to find it, and the fields are
            ' written straight to that current row.
            SetRS(rs, "Select * From users Where userid=" & Val(txtUserID1.Text))
            rs.Fields("campaignid").Value = cboCampaign.SelectedValue
            rs.Fields("campaignname").Value = cboCampaign.Text
            rs.Update()
            rs.Close()

            ' clrtxt also clears the main edit fields, which drops any user that was loaded for
            ' editing.
            clrtxt()
            LoadGrid()
        End If
        fraCampaign.Visible = False
    End Sub

    Private Sub lblClose2_Click(sender As Object, e As EventArgs) Handles lblClose2.Click
        fraGroup.Visible = False
    End Sub

    Private Sub cmdAssign1_Click(sender As Object, e As EventArgs) Handles cmdAssign1.Click
        If GetHttpResponse(vDomain & "/index.php?setgroup=setgroup&userid=" & txtUserID2.Text & "&groupid=" _
                           & cboGroup.SelectedValue & "&groupname=" & Uri.EscapeDataString(cboGroup.Text)) = "success" Then
            Dim rs As New ADODB.Recordset
            SetRS(rs, "Select * From users Where userid=" & Val(txtUserID2.Text))
            rs.Fields("groupid").Value = cboGroup.SelectedValue
            rs.Fields("groupname").Value = cboGroup.Text
            rs.Update()
            rs.Close()

            clrtxt()
            LoadGrid()
        End If
        fraGroup.Visible = False
    End Sub

    Private Sub cmdCampaign_Click(sender As Object, e As EventArgs) Handles cmdCampaign.Click
        ' Each click opens a new, non-modal instance. The campaign combo here is filled only on
        ' load, so campaigns added there show up once this form is opened again.
        Dim frm As New frmCampaign
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.Show()


    End Sub
  
    Private Sub cmdGroup_Click(sender As Object, e As EventArgs) Handles cmdGroup.Click
        Dim frm As New frmGroup
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.Show()
    End Sub

    ''' <summary>
    ''' Checks the name before saving, using the same character rules as BtnOK_Click. It queries
    ''' fetch=userdetails rather than userexists and sends the ID through Val, so a blank ID goes as
    ''' 0, but it keeps the same more-than-10-characters threshold.
    ''' </summary>
    Private Sub imgUserExists_Click(sender As Object, e As EventArgs) Handles imgUserExists.Click

        If txtUserName.Text.Contains(" ") Or txtUserName.Text.Contains("!") Or txtUserName.Text.Contains("@") _
          Or txtUserName.Text.Contains("#") Or txtUserName.Text.Contains("$") Or txtUserName.Text.Contains("%") _
          Or txtUserName.Text.Contains("^") Or txtUserName.Text.Contains("&") Or txtUserName.Text.Contains("*") _
          Or txtUserName.Text.Contains("(") Or txtUserName.Text.Contains(")") Or txtUserName.Text.Contains("+") _
          Or txtUserName.Text.Contains("/") Or txtUserName.Text.Contains(",") Or txtUserName.Text.Contains(".") _
          Or txtUserName.Text.Contains(";") Or txtUserName.Text.Contains("""") Or txtUserName.Text.Contains("'") _
          Or txtUserName.Text.Contains(":") Or txtUserName.Text.Contains("[") Or txtUserName.Text.Contains("]") _
          Or txtUserName.Text.Contains("{") Or txtUserName.Text.Contains("}") Or txtUserName.Text.Contains("\") _
          Or txtUserName.Text.Contains("|") Or txtUserName.Text.Contains("~") Or txtUserName.Text.Contains("`") _
          Or txtUserName.Text.Contains("_") Then
            MsgBox("User Name should not contain any Special Character")
            txtUserName.Focus()
            Exit Sub
        End If


        If txtPassword.Text.Contains(" ") Or txtPassword.Text.Contains("!") Or txtPassword.Text.Contains("@") _
            Or txtPassword.Text.Contains("#") Or txtPassword.Text.Contains("$") Or txtPassword.Text.Contains("%") _
            Or txtPassword.Text.Contains("^") Or txtPassword.Text.Contains("&") Or txtPassword.Text.Contains("*") _
            Or txtPassword.Text.Contains("(") Or txtPassword.Text.Contains(")") Or txtPassword.Text.Contains("+") _
            Or txtPassword.Text.Contains("/") Or txtPassword.Text.Contains(",") Or txtPassword.Text.Contains(".") _
            Or txtPassword.Text.Contains(";") Or txtPassword.Text.Contains("""") Or txtPassword.Text.Contains("'") _
            Or txtPassword.Text.Contains(":") Or txtPassword.Text.Contains("[") Or txtPassword.Text.Contains("]") _
            Or txtPassword.Text.Contains("{") Or txtPassword.Text.Contains("}") Or txtPassword.Text.Contains("\") _
            Or txtPassword.Text.Contains("|") Or txtPassword.Text.Contains("~") Or txtPassword.Text.Contains("`") _
            Or txtPassword.Text.Contains("_") Then
            MsgBox("Password should not contain any Special Character")
            txtPassword.Focus()
            Exit Sub
        End If

        If Len(GetHttpResponse(vDomain & "/index.php?fetch=userdetails&username=" & txtUserName.Text & "&userid=" & Val(txtUserID.Text))) > 10 Then
            MsgBox("Username " & txtUserName.Text & " has been already taken by someone else " & vbCrLf & "Please choose some another username")
        Else
            MsgBox("Username " & txtUserName.Text & " can be taken..  nobody else using this")
        End If

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Each click flips the password box between masked with "*" and plain text.
        If txtPassword.PasswordChar = "*" Then
            txtPassword.PasswordChar = ""

        Else
            txtPassword.PasswordChar = "*"
        End If
    End Sub

    Private Sub Label10_Click(sender As Object, e As EventArgs) Handles Label10.Click
        ' RefreshUsers runs first, so LoadGrid lists the refreshed table.
        RefreshUsers()
        LoadGrid()
    End Sub
End Class
