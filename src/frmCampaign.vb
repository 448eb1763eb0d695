''' <summary>
''' Lists the campaigns stored in the local campaign table in a read-only grid that selects whole
''' rows, with labels to refresh and to close. On load the database is opened, the columns are built
''' and only then filled, because LoadGrid writes each cell by the column name that SetGrid gave it.
''' The campaign ID goes into a hidden column, so it is kept with each row but not shown. Refresh
''' calls Refreshcampaigns before reloading, so the grid shows the table as that call leaves it.
''' </summary>
Public Class frmCampaign
    Dim rscampaigns As New ADODB.Recordset

    Private Sub frmCampaign_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        OpenDB()
        SetGrid()
        LoadGrid()

    End Sub

    Private Sub LoadGrid()
        ' Rows arrive sorted by campaign name, and the grid is emptied before they are added, so a
        ' reload replaces the list instead of appending to it.
        SetRS(rscampaigns, "Select * From campaign Order By campaignname")
        Grid.Rows.Clear()
        Do While rscampaigns.EOF = False
            With Grid.Rows(Grid.Rows.Add)
                .Cells("campaignName").Value = rscampaigns.Fields("campaignName").Value
                .Cells("msg").Value = rscampaigns.Fields("msg").Value
                .Cells("campaignID").Value = rscampaigns.Fields("campaignID").Value
            End With
            rscampaigns.MoveNext()
        Loop

    End Sub

    Private Sub SetGrid()

        On Error GoTo Err1
        With Grid
            .Columns.Clear()

            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            .AllowUserToOrderColumns = False
            .MultiSelect = False

            .ReadOnly = True
            .ScrollBars = ScrollBars.Vertical
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .RowHeadersVisible = False
            .AllowUserToResizeRows = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            Dim txtcol As New DataGridViewTextBoxColumn
            txtcol.HeaderText = "Campaign"
            txtcol.Name = "campaignName"
            .Columns.Add(txtcol)

            Dim txtmsg As New DataGridViewTextBoxColumn
            txtmsg.HeaderText = "Message"
            txtmsg.Name = "msg"
            .Columns.Add(txtmsg)

            Dim txtcampaignid As New DataGridViewTextBoxColumn
            txtcampaignid.Visible = False
            txtcampaignid.HeaderText = "ID"
            txtcampaignid.Name = "campaignID"
            .Columns.Add(txtcampaignid)

            .ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(22, 181, 214)
            .ColumnHeadersDefaultCellStyle.ForeColor = Color.White

        End With
        Exit Sub
Err1:
        ' Any error skips the rest of the setup after this message, and Chr(13) puts the
        ' description on its own line.
        MsgBox(Err.Number & Chr(13) & Err.Description)

    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub lblRefresh_Click(sender As Object, e As EventArgs) Handles lblRefresh.Click
        Refreshcampaigns()
        LoadGrid()
    End Sub
End Class
