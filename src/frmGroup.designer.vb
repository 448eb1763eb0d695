<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGroup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGroup))
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.imgPlus = New System.Windows.Forms.PictureBox()
        Me.imgDetails = New System.Windows.Forms.PictureBox()
        Me.imgDelete = New System.Windows.Forms.PictureBox()
        Me.imgEdit = New System.Windows.Forms.PictureBox()
        Me.txtGroupName = New System.Windows.Forms.TextBox()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.txtGroupID = New System.Windows.Forms.TextBox()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblRefresh = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.imgPlus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Silver
        Me.Panel1.Controls.Add(Me.lblRefresh)
        Me.Panel1.Controls.Add(Me.imgPlus)
        Me.Panel1.Controls.Add(Me.imgDetails)
        Me.Panel1.Controls.Add(Me.imgDelete)
        Me.Panel1.Controls.Add(Me.imgEdit)
        Me.Panel1.Controls.Add(Me.txtGroupName)
        Me.Panel1.Controls.Add(Me.Grid)
        Me.Panel1.Controls.Add(Me.txtGroupID)
        Me.Panel1.Controls.Add(Me.lblClose)
        Me.Panel1.Controls.Add(Me.BtnOK)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(318, 313)
        Me.Panel1.TabIndex = 0
        '
        'imgPlus
        '
        Me.imgPlus.Image = CType(resources.GetObject("imgPlus.Image"), System.Drawing.Image)
        Me.imgPlus.Location = New System.Drawing.Point(158, 276)
        Me.imgPlus.Name = "imgPlus"
        Me.imgPlus.Size = New System.Drawing.Size(27, 22)
        Me.imgPlus.TabIndex = 34
        Me.imgPlus.TabStop = False
        Me.imgPlus.Visible = False
        '
        'imgDetails
        '
        Me.imgDetails.Image = CType(resources.GetObject("imgDetails.Image"), System.Drawing.Image)
        Me.imgDetails.Location = New System.Drawing.Point(191, 276)
        Me.imgDetails.Name = "imgDetails"
        Me.imgDetails.Size = New System.Drawing.Size(27, 22)
        Me.imgDetails.TabIndex = 33
        Me.imgDetails.TabStop = False
        Me.imgDetails.Visible = False
        '
        'imgDelete
        '
        Me.imgDelete.Image = CType(resources.GetObject("imgDelete.Image"), System.Drawing.Image)
        Me.imgDelete.Location = New System.Drawing.Point(125, 276)
        Me.imgDelete.Name = "imgDelete"
        Me.imgDelete.Size = New System.Drawing.Size(27, 22)
        Me.imgDelete.TabIndex = 32
        Me.imgDelete.TabStop = False
        Me.imgDelete.Visible = False
        '
        'imgEdit
        '
        Me.imgEdit.Image = CType(resources.GetObject("imgEdit.Image"), System.Drawing.Image)
        Me.imgEdit.InitialImage = CType(resources.GetObject("imgEdit.InitialImage"), System.Drawing.Image)
        Me.imgEdit.Location = New System.Drawing.Point(92, 276)
        Me.imgEdit.Name = "imgEdit"
        Me.imgEdit.Size = New System.Drawing.Size(27, 22)
        Me.imgEdit.TabIndex = 31
        Me.imgEdit.TabStop = False
        Me.imgEdit.Visible = False
        '
        'txtGroupName
        '
        Me.txtGroupName.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroupName.Location = New System.Drawing.Point(21, 30)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(208, 26)
        Me.txtGroupName.TabIndex = 30
        '
        'Grid
        '
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.AliceBlue
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle22
        Me.Grid.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(214, Byte), Integer))
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid.DefaultCellStyle = DataGridViewCellStyle24
        Me.Grid.Location = New System.Drawing.Point(21, 62)
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(276, 207)
        Me.Grid.TabIndex = 29
        '
        'txtGroupID
        '
        Me.txtGroupID.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGroupID.Location = New System.Drawing.Point(51, 272)
        Me.txtGroupID.Name = "txtGroupID"
        Me.txtGroupID.Size = New System.Drawing.Size(35, 26)
        Me.txtGroupID.TabIndex = 15
        Me.txtGroupID.Visible = False
        '
        'lblClose
        '
        Me.lblClose.AutoSize = True
        Me.lblClose.BackColor = System.Drawing.Color.MidnightBlue
        Me.lblClose.Font = New System.Drawing.Font("Calibri", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.ForeColor = System.Drawing.Color.White
        Me.lblClose.Location = New System.Drawing.Point(17, 279)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(18, 19)
        Me.lblClose.TabIndex = 17
        Me.lblClose.Text = "X"
        '
        'BtnOK
        '
        Me.BtnOK.BackColor = System.Drawing.Color.White
        Me.BtnOK.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOK.ForeColor = System.Drawing.Color.Black
        Me.BtnOK.Location = New System.Drawing.Point(235, 25)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(62, 35)
        Me.BtnOK.TabIndex = 11
        Me.BtnOK.Text = "Save"
        Me.BtnOK.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(18, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Enter Group Name"
        '
        'lblRefresh
        '
        Me.lblRefresh.AutoSize = True
        Me.lblRefresh.Font = New System.Drawing.Font("Calibri", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRefresh.ForeColor = System.Drawing.Color.White
        Me.lblRefresh.Location = New System.Drawing.Point(241, 280)
        Me.lblRefresh.Name = "lblRefresh"
        Me.lblRefresh.Size = New System.Drawing.Size(56, 18)
        Me.lblRefresh.TabIndex = 35
        Me.lblRefresh.Text = "Refresh"
        '
        'frmGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(318, 313)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmGroup"
        Me.Text = "frmUsers"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.imgPlus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents txtGroupID As System.Windows.Forms.TextBox
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents imgPlus As System.Windows.Forms.PictureBox
    Friend WithEvents imgDetails As System.Windows.Forms.PictureBox
    Friend WithEvents imgDelete As System.Windows.Forms.PictureBox
    Friend WithEvents imgEdit As System.Windows.Forms.PictureBox
    Friend WithEvents lblRefresh As System.Windows.Forms.Label
End Class
