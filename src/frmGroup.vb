Public Class frmGroup
    ''' <summary>
    ''' Form-level recordset reused by every LoadGrid call, which passes it to SetRS with the
    ''' name-sorted query and walks it to EOF.
    ''' </summary>
    Dim rsgroups As New ADODB.Recordset

    ''' <summary>
    ''' A txtGroupID value of 0 means a new group and anything else means a rename of that id; Val
    ''' returns 0 for an empty or non-numeric box. The local table is only written after the server
    ''' reply is accepted, so a rejected request leaves the grid and both text boxes unchanged.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click

        ' An empty name only puts focus back in the box; no request is sent.
        If txtGroupName.Text = "" Then
            txtGroupName.Focus()
            Exit Sub
        End If

        Dim str As String
        If Val(txtGroupID.Text) = 0 Then
            str = GetHttpResponse(vDomain & "/index.php?addgroup=addgroup&groupname=" & Uri.EscapeDataString(txtGroupName.Text) & "&userid=" & vUserID)
            ' The add reply is read as the new group id: "17" gives Val 17, which is stored as
            ' groupid, while a non-numeric reply gives 0 and nothing is stored.
            If Val(str) > 0 Then

                Dim adoRs As New ADODB.Recordset
                SetRS(adoRs, "Select * From groups")
                adoRs.AddNew()
                adoRs.Fields("groupid").Value = Val(str)
                adoRs.Fields("groupname").Value = txtGroupName.Text
                adoRs.Update()
                adoRs.Close()

                clrtxt()
                LoadGrid()
            End If
        Else
            str = GetHttpResponse(vDomain & "/index.php?updategroup=updategroup&groupname=" & Uri.EscapeDataString(txtGroupName.Text) & "&groupid=" & txtGroupID.Text)

            ' Only the exact reply "success" is taken as confirmation of the rename.
            If str = "success" Then
                Dim adoRs As New ADODB.Recordset
                SetRS(adoRs, "Select * From groups Where groupid=" & Val(txtGroupID.Text))
                ' If the id has no local row, the rename inserts one, so the local table holds the
                ' group either way.
                If adoRs.EOF Then
                    adoRs.AddNew()
                End If

                adoRs.Fields("groupid").Value = Val(txtGroupID.Text)
                adoRs.Fields("groupname").Value = txtGroupName.Text
                adoRs.Update()
                adoRs.Close()

                clrtxt()
                LoadGrid()
            End If

        End If

    End Sub
    ''' <summary>
    ''' Clearing txtGroupID returns the form to add mode, because Val("") is 0 on the next save.
    ''' </summary>
    Private Sub clrtxt()
        txtGroupID.Text = ""
        txtGroupName.Text = ""

    End Sub

    ''' <summary>
    ''' SetGrid must run before LoadGrid, which writes cells by the column names groupName and
    ''' groupID that SetGrid creates.
    ''' </summary>
    Private Sub frmGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        OpenDB()
        SetGrid()
        LoadGrid()

    End Sub

    ''' <summary>
    ''' Rows are cleared and rebuilt on each call in groupName order, so a saved or refreshed group
    ''' shows up in its sorted place.
    ''' </summary>
    Private Sub LoadGrid()
        SetRS(rsgroups, "Select * From groups Order By groupName")
        Grid.Rows.Clear()
        Do While rsgroups.EOF = False
            With Grid.Rows(Grid.Rows.Add)
                .Cells("groupName").Value = rsgroups.Fields("groupName").Value
                .Cells("groupID").Value = rsgroups.Fields("groupID").Value
            End With
            rsgroups.MoveNext()
        Loop

    End Sub

    Private Sub SetGrid()

        ' Any error while building the columns shows its number and description and leaves the
        ' grid only partly set up.
        On Error GoTo Err1
        With Grid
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

            Dim txtcol As New DataGridViewTextBoxColumn
            txtcol.Width = 300
            txtcol.HeaderText = "groupName"
            txtcol.Name = "groupName"
            txtcol.ReadOnly = True
            txtcol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Add(txtcol)

            ' The hidden groupID column carries each row's id for the edit and delete clicks.
            Dim txtgroupid As New DataGridViewTextBoxColumn
            txtgroupid.Visible = False
            txtgroupid.HeaderText = "ID"
            txtgroupid.Name = "groupID"
            txtgroupid.ReadOnly = True
            txtgroupid.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns.Add(txtgroupid)

            ' The Edit and Del columns take their pictures from the hidden picture boxes, and
            ' their positions 2 and 3 are what Grid_CellContentClick switches on, so any added or
            ' reordered column must keep them there.
            Dim ImgCol As New DataGridViewImageColumn
            ImgCol.Width = 30
            ImgCol.HeaderText = "Edit"
            ImgCol.Name = "Edit"
            ImgCol.Image = imgEdit.Image
            ImgCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns.Add(ImgCol)

            Dim ImgCol1 As New DataGridViewImageColumn
            ImgCol1.Width = 30
            ImgCol1.HeaderText = "Del"
            ImgCol1.Name = "Del"
            ImgCol1.Image = imgDelete.Image
            ImgCol1.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns.Add(ImgCol1)

            .ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(22, 181, 214)
            .ColumnHeadersDefaultCellStyle.ForeColor = Color.White


        End With
        Exit Sub
Err1:
        MsgBox(Err.Number & Chr(13) & Err.Description)

    End Sub


    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Column 2 loads the clicked group from the local table into the text boxes, which puts the
    ''' form into rename mode. Column 3 asks for confirmation, deletes on the server, and only on
    ''' "success" deletes the local row and removes it from the grid.
    ''' </summary>
    Private Sub Grid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Grid.CellContentClick
        Select Case e.ColumnIndex
            Case 2
                Dim adoRs As New ADODB.Recordset
                SetRS(adoRs, "Select * From groups where groupid=" & Val(Grid.CurrentRow.Cells("groupid").Value))
                If adoRs.EOF Then adoRs.Close() : Exit Sub

                txtGroupID.Text = adoRs.Fields("groupid").Value
                txtGroupName.Text = adoRs.Fields("groupname").Value
                adoRs.Close()

            Case 3
                If MsgBox("Are You sure to delete this group" & Chr(13) & Grid.CurrentRow.Cells("groupName").Value, vbYesNo + vbQuestion, "Delete group") = vbYes Then
                    Dim str As String = GetHttpResponse(vDomain & "/index.php?delgroup=delgroup&groupid=" & Grid.CurrentRow.Cells("groupid").Value)
                    If str = "success" Then
                        cn.Execute("Delete From groups Where groupID = " & Grid.CurrentRow.Cells("groupid").Value)
                        Grid.Rows.RemoveAt(e.RowIndex)
                    End If
                End If

        End Select
    End Sub

    ''' <summary>
    ''' KeyPreview is on, so Enter in any control on the form moves focus to the next control.
    ''' </summary>
    Private Sub frmGroup_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                SendKeys.Send("{Tab}")
        End Select
    End Sub

    ''' <summary>
    ''' RefreshGroups is called first so that LoadGrid reads the local table only after that call
    ''' has returned.
    ''' </summary>
    Private Sub lblRefresh_Click(sender As Object, e As EventArgs) Handles lblRefresh.Click
        RefreshGroups()
        LoadGrid()
    End Sub
End Class
