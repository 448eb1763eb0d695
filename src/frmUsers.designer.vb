<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUsers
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUsers))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.imgUserExists = New System.Windows.Forms.PictureBox()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.lblClose = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtBalance = New System.Windows.Forms.TextBox()
        Me.imgPlus = New System.Windows.Forms.PictureBox()
        Me.imgDetails = New System.Windows.Forms.PictureBox()
        Me.imgDelete = New System.Windows.Forms.PictureBox()
        Me.imgEdit = New System.Windows.Forms.PictureBox()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.chkAddContacts = New System.Windows.Forms.CheckBox()
        Me.chkEditMsg = New System.Windows.Forms.CheckBox()
        Me.chkAddUsers = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtMobile = New System.Windows.Forms.TextBox()
        Me.txtState = New System.Windows.Forms.TextBox()
        Me.txtCity = New System.Windows.Forms.TextBox()
        Me.txtFullName = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.fraCampaign = New System.Windows.Forms.Panel()
        Me.cmdCampaign = New System.Windows.Forms.Button()
        Me.txtUserID1 = New System.Windows.Forms.TextBox()
        Me.lblClose1 = New System.Windows.Forms.Label()
        Me.cmdAssign = New System.Windows.Forms.Button()
        Me.cboCampaign = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.fraGroup = New System.Windows.Forms.Panel()
        Me.cmdGroup = New System.Windows.Forms.Button()
        Me.txtUserID2 = New System.Windows.Forms.TextBox()
        Me.lblClose2 = New System.Windows.Forms.Label()
        Me.cmdAssign1 = New System.Windows.Forms.Button()
        Me.cboGroup = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgUserExists, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPlus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCampaign.SuspendLayout()
        Me.fraGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(214, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.imgUserExists)
        Me.Panel1.Controls.Add(Me.lblBalance)
        Me.Panel1.Controls.Add(Me.txtUserID)
        Me.Panel1.Controls.Add(Me.lblClose)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.txtBalance)
        Me.Panel1.Controls.Add(Me.imgPlus)
        Me.Panel1.Controls.Add(Me.imgDetails)
        Me.Panel1.Controls.Add(Me.imgDelete)
        Me.Panel1.Controls.Add(Me.imgEdit)
        Me.Panel1.Controls.Add(Me.BtnOK)
        Me.Panel1.Controls.Add(Me.chkAddContacts)
        Me.Panel1.Controls.Add(Me.chkEditMsg)
        Me.Panel1.Controls.Add(Me.chkAddUsers)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtEmail)
        Me.Panel1.Controls.Add(Me.txtMobile)
        Me.Panel1.Controls.Add(Me.txtState)
        Me.Panel1.Controls.Add(Me.txtCity)
        Me.Panel1.Controls.Add(Me.txtFullName)
        Me.Panel1.Controls.Add(Me.txtPassword)
        Me.Panel1.Controls.Add(Me.txtUserName)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(284, 591)
        Me.Panel1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(251, 86)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(27, 22)
        Me.PictureBox1.TabIndex = 20
        Me.PictureBox1.TabStop = False
        '
        'imgUserExists
        '
        Me.imgUserExists.Image = CType(resources.GetObject("imgUserExists.Image"), System.Drawing.Image)
        Me.imgUserExists.Location = New System.Drawing.Point(251, 35)
        Me.imgUserExists.Name = "imgUserExists"
        Me.imgUserExists.Size = New System.Drawing.Size(23, 24)
        Me.imgUserExists.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgUserExists.TabIndex = 19
        Me.imgUserExists.TabStop = False
        '
        'lblBalance
        '
        Me.lblBalance.AutoSize = True
        Me.lblBalance.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance.ForeColor = System.Drawing.Color.White
        Me.lblBalance.Location = New System.Drawing.Point(180, 361)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(0, 15)
        Me.lblBalance.TabIndex = 18
        '
        'txtUserID
        '
        Me.txtUserID.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserID.Location = New System.Drawing.Point(226, 430)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(35, 26)
        Me.txtUserID.TabIndex = 15
        Me.txtUserID.Visible = False
        '
        'lblClose
        '
        Me.lblClose.AutoSize = True
        Me.lblClose.BackColor = System.Drawing.Color.MidnightBlue
        Me.lblClose.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose.ForeColor = System.Drawing.Color.White
        Me.lblClose.Location = New System.Drawing.Point(12, 545)
        Me.lblClose.Name = "lblClose"
        Me.lblClose.Size = New System.Drawing.Size(14, 15)
        Me.lblClose.TabIndex = 17
        Me.lblClose.Text = "X"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.White
        Me.Label8.Location = New System.Drawing.Point(44, 361)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(98, 15)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Balance (Credits)"
        '
        'txtBalance
        '
        Me.txtBalance.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBalance.Location = New System.Drawing.Point(40, 380)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.Size = New System.Drawing.Size(208, 26)
        Me.txtBalance.TabIndex = 7
        '
        'imgPlus
        '
        Me.imgPlus.Image = CType(resources.GetObject("imgPlus.Image"), System.Drawing.Image)
        Me.imgPlus.Location = New System.Drawing.Point(225, 462)
        Me.imgPlus.Name = "imgPlus"
        Me.imgPlus.Size = New System.Drawing.Size(27, 22)
        Me.imgPlus.TabIndex = 14
        Me.imgPlus.TabStop = False
        Me.imgPlus.Visible = False
        '
        'imgDetails
        '
        Me.imgDetails.Image = CType(resources.GetObject("imgDetails.Image"), System.Drawing.Image)
        Me.imgDetails.Location = New System.Drawing.Point(192, 462)
        Me.imgDetails.Name = "imgDetails"
        Me.imgDetails.Size = New System.Drawing.Size(27, 22)
        Me.imgDetails.TabIndex = 13
        Me.imgDetails.TabStop = False
        Me.imgDetails.Visible = False
        '
        'imgDelete
        '
        Me.imgDelete.Image = CType(resources.GetObject("imgDelete.Image"), System.Drawing.Image)
        Me.imgDelete.Location = New System.Drawing.Point(226, 434)
        Me.imgDelete.Name = "imgDelete"
        Me.imgDelete.Size = New System.Drawing.Size(27, 22)
        Me.imgDelete.TabIndex = 12
        Me.imgDelete.TabStop = False
        Me.imgDelete.Visible = False
        '
        'imgEdit
        '
        Me.imgEdit.Image = CType(resources.GetObject("imgEdit.Image"), System.Drawing.Image)
        Me.imgEdit.InitialImage = CType(resources.GetObject("imgEdit.InitialImage"), System.Drawing.Image)
        Me.imgEdit.Location = New System.Drawing.Point(193, 434)
        Me.imgEdit.Name = "imgEdit"
        Me.imgEdit.Size = New System.Drawing.Size(27, 22)
        Me.imgEdit.TabIndex = 11
        Me.imgEdit.TabStop = False
        Me.imgEdit.Visible = False
        '
        'BtnOK
        '
        Me.BtnOK.BackColor = System.Drawing.Color.White
        Me.BtnOK.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOK.ForeColor = System.Drawing.Color.Black
        Me.BtnOK.Location = New System.Drawing.Point(142, 518)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(106, 42)
        Me.BtnOK.TabIndex = 11
        Me.BtnOK.Text = "Create User"
        Me.BtnOK.UseVisualStyleBackColor = False
        '
        'chkAddContacts
        '
        Me.chkAddContacts.AutoSize = True
        Me.chkAddContacts.Checked = True
        Me.chkAddContacts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAddContacts.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAddContacts.ForeColor = System.Drawing.Color.White
        Me.chkAddContacts.Location = New System.Drawing.Point(40, 477)
        Me.chkAddContacts.Name = "chkAddContacts"
        Me.chkAddContacts.Size = New System.Drawing.Size(134, 22)
        Me.chkAddContacts.TabIndex = 10
        Me.chkAddContacts.Text = "Can Add Contacts"
        Me.chkAddContacts.UseVisualStyleBackColor = True
        '
        'chkEditMsg
        '
        Me.chkEditMsg.AutoSize = True
        Me.chkEditMsg.Checked = True
        Me.chkEditMsg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEditMsg.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEditMsg.ForeColor = System.Drawing.Color.White
        Me.chkEditMsg.Location = New System.Drawing.Point(40, 451)
        Me.chkEditMsg.Name = "chkEditMsg"
        Me.chkEditMsg.Size = New System.Drawing.Size(135, 22)
        Me.chkEditMsg.TabIndex = 9
        Me.chkEditMsg.Text = "Can Edit Message"
        Me.chkEditMsg.UseVisualStyleBackColor = True
        '
        'chkAddUsers
        '
        Me.chkAddUsers.AutoSize = True
        Me.chkAddUsers.Checked = True
        Me.chkAddUsers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAddUsers.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAddUsers.ForeColor = System.Drawing.Color.White
        Me.chkAddUsers.Location = New System.Drawing.Point(40, 424)
        Me.chkAddUsers.Name = "chkAddUsers"
        Me.chkAddUsers.Size = New System.Drawing.Size(164, 22)
        Me.chkAddUsers.TabIndex = 8
        Me.chkAddUsers.Text = "Can Create New Users"
        Me.chkAddUsers.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(44, 310)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(36, 15)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Email"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(44, 261)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 15)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Mobile*"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(44, 213)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 15)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "State"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(44, 164)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 15)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "City*"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(44, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 15)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Full Name*"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(44, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Password*"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(44, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "User Name*"
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.Location = New System.Drawing.Point(40, 329)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(208, 26)
        Me.txtEmail.TabIndex = 6
        '
        'txtMobile
        '
        Me.txtMobile.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMobile.Location = New System.Drawing.Point(40, 280)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(208, 26)
        Me.txtMobile.TabIndex = 5
        '
        'txtState
        '
        Me.txtState.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtState.Location = New System.Drawing.Point(40, 231)
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(208, 26)
        Me.txtState.TabIndex = 4
        '
        'txtCity
        '
        Me.txtCity.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCity.Location = New System.Drawing.Point(40, 182)
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(208, 26)
        Me.txtCity.TabIndex = 3
        '
        'txtFullName
        '
        Me.txtFullName.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFullName.Location = New System.Drawing.Point(40, 133)
        Me.txtFullName.Name = "txtFullName"
        Me.txtFullName.Size = New System.Drawing.Size(208, 26)
        Me.txtFullName.TabIndex = 2
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(40, 84)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(208, 26)
        Me.txtPassword.TabIndex = 1
        '
        'txtUserName
        '
        Me.txtUserName.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserName.Location = New System.Drawing.Point(40, 35)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(208, 26)
        Me.txtUserName.TabIndex = 0
        '
        'Grid
        '
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.AliceBlue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Grid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.Grid.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(214, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Grid.DefaultCellStyle = DataGridViewCellStyle3
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid.Location = New System.Drawing.Point(284, 0)
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(961, 591)
        Me.Grid.TabIndex = 1
        '
        'fraCampaign
        '
        Me.fraCampaign.BackColor = System.Drawing.Color.DarkGray
        Me.fraCampaign.Controls.Add(Me.cmdCampaign)
        Me.fraCampaign.Controls.Add(Me.txtUserID1)
        Me.fraCampaign.Controls.Add(Me.lblClose1)
        Me.fraCampaign.Controls.Add(Me.cmdAssign)
        Me.fraCampaign.Controls.Add(Me.cboCampaign)
        Me.fraCampaign.Controls.Add(Me.Label9)
        Me.fraCampaign.Location = New System.Drawing.Point(597, 204)
        Me.fraCampaign.Name = "fraCampaign"
        Me.fraCampaign.Size = New System.Drawing.Size(386, 102)
        Me.fraCampaign.TabIndex = 2
        '
        'cmdCampaign
        '
        Me.cmdCampaign.BackColor = System.Drawing.Color.White
        Me.cmdCampaign.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCampaign.ForeColor = System.Drawing.Color.Black
        Me.cmdCampaign.Image = CType(resources.GetObject("cmdCampaign.Image"), System.Drawing.Image)
        Me.cmdCampaign.Location = New System.Drawing.Point(349, 28)
        Me.cmdCampaign.Name = "cmdCampaign"
        Me.cmdCampaign.Size = New System.Drawing.Size(27, 25)
        Me.cmdCampaign.TabIndex = 26
        Me.cmdCampaign.UseVisualStyleBackColor = False
        '
        'txtUserID1
        '
        Me.txtUserID1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserID1.Location = New System.Drawing.Point(182, 64)
        Me.txtUserID1.Name = "txtUserID1"
        Me.txtUserID1.Size = New System.Drawing.Size(35, 26)
        Me.txtUserID1.TabIndex = 19
        Me.txtUserID1.Visible = False
        '
        'lblClose1
        '
        Me.lblClose1.AutoSize = True
        Me.lblClose1.BackColor = System.Drawing.Color.White
        Me.lblClose1.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose1.ForeColor = System.Drawing.Color.Black
        Me.lblClose1.Location = New System.Drawing.Point(25, 73)
        Me.lblClose1.Name = "lblClose1"
        Me.lblClose1.Size = New System.Drawing.Size(14, 15)
        Me.lblClose1.TabIndex = 18
        Me.lblClose1.Text = "X"
        '
        'cmdAssign
        '
        Me.cmdAssign.BackColor = System.Drawing.Color.White
        Me.cmdAssign.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAssign.ForeColor = System.Drawing.Color.Black
        Me.cmdAssign.Location = New System.Drawing.Point(283, 59)
        Me.cmdAssign.Name = "cmdAssign"
        Me.cmdAssign.Size = New System.Drawing.Size(60, 31)
        Me.cmdAssign.TabIndex = 12
        Me.cmdAssign.Text = "Assign"
        Me.cmdAssign.UseVisualStyleBackColor = False
        '
        'cboCampaign
        '
        Me.cboCampaign.BackColor = System.Drawing.Color.White
        Me.cboCampaign.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCampaign.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCampaign.FormattingEnabled = True
        Me.cboCampaign.Location = New System.Drawing.Point(18, 27)
        Me.cboCampaign.Name = "cboCampaign"
        Me.cboCampaign.Size = New System.Drawing.Size(325, 26)
        Me.cboCampaign.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(15, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(116, 18)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Select Campaign  "
        '
        'fraGroup
        '
        Me.fraGroup.BackColor = System.Drawing.Color.DarkGray
        Me.fraGroup.Controls.Add(Me.cmdGroup)
        Me.fraGroup.Controls.Add(Me.txtUserID2)
        Me.fraGroup.Controls.Add(Me.lblClose2)
        Me.fraGroup.Controls.Add(Me.cmdAssign1)
        Me.fraGroup.Controls.Add(Me.cboGroup)
        Me.fraGroup.Controls.Add(Me.Label11)
        Me.fraGroup.Location = New System.Drawing.Point(597, 329)
        Me.fraGroup.Name = "fraGroup"
        Me.fraGroup.Size = New System.Drawing.Size(386, 102)
        Me.fraGroup.TabIndex = 2
        '
        'cmdGroup
        '
        Me.cmdGroup.BackColor = System.Drawing.Color.White
        Me.cmdGroup.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGroup.ForeColor = System.Drawing.Color.Black
        Me.cmdGroup.Image = CType(resources.GetObject("cmdGroup.Image"), System.Drawing.Image)
        Me.cmdGroup.Location = New System.Drawing.Point(349, 28)
        Me.cmdGroup.Name = "cmdGroup"
        Me.cmdGroup.Size = New System.Drawing.Size(27, 25)
        Me.cmdGroup.TabIndex = 26
        Me.cmdGroup.UseVisualStyleBackColor = False
        '
        'txtUserID2
        '
        Me.txtUserID2.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserID2.Location = New System.Drawing.Point(182, 64)
        Me.txtUserID2.Name = "txtUserID2"
        Me.txtUserID2.Size = New System.Drawing.Size(35, 26)
        Me.txtUserID2.TabIndex = 19
        Me.txtUserID2.Visible = False
        '
        'lblClose2
        '
        Me.lblClose2.AutoSize = True
        Me.lblClose2.BackColor = System.Drawing.Color.White
        Me.lblClose2.Font = New System.Drawing.Font("Calibri", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClose2.ForeColor = System.Drawing.Color.Black
        Me.lblClose2.Location = New System.Drawing.Point(25, 73)
        Me.lblClose2.Name = "lblClose2"
        Me.lblClose2.Size = New System.Drawing.Size(14, 15)
        Me.lblClose2.TabIndex = 18
        Me.lblClose2.Text = "X"
        '
        'cmdAssign1
        '
        Me.cmdAssign1.BackColor = System.Drawing.Color.White
        Me.cmdAssign1.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAssign1.ForeColor = System.Drawing.Color.Black
        Me.cmdAssign1.Location = New System.Drawing.Point(283, 59)
        Me.cmdAssign1.Name = "cmdAssign1"
        Me.cmdAssign1.Size = New System.Drawing.Size(60, 31)
        Me.cmdAssign1.TabIndex = 12
        Me.cmdAssign1.Text = "Assign"
        Me.cmdAssign1.UseVisualStyleBackColor = False
        '
        'cboGroup
        '
        Me.cboGroup.BackColor = System.Drawing.Color.White
        Me.cboGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGroup.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboGroup.FormattingEnabled = True
        Me.cboGroup.Location = New System.Drawing.Point(18, 27)
        Me.cboGroup.Name = "cboGroup"
        Me.cboGroup.Size = New System.Drawing.Size(325, 26)
        Me.cboGroup.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Calibri", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(15, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 18)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Select Group"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Calibri", 11.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(182, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 18)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Refresh"
        '
        'frmUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1245, 591)
        Me.Controls.Add(Me.fraGroup)
        Me.Controls.Add(Me.fraCampaign)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmUsers"
        Me.Text = "frmUsers"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgUserExists, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPlus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDetails, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCampaign.ResumeLayout(False)
        Me.fraCampaign.PerformLayout()
        Me.fraGroup.ResumeLayout(False)
        Me.fraGroup.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkAddContacts As System.Windows.Forms.CheckBox
    Friend WithEvents chkEditMsg As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddUsers As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtFullName As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents imgPlus As System.Windows.Forms.PictureBox
    Friend WithEvents imgDetails As System.Windows.Forms.PictureBox
    Friend WithEvents imgDelete As System.Windows.Forms.PictureBox
    Friend WithEvents imgEdit As System.Windows.Forms.PictureBox
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtBalance As System.Windows.Forms.TextBox
    Friend WithEvents lblClose As System.Windows.Forms.Label
    Friend WithEvents fraCampaign As System.Windows.Forms.Panel
    Friend WithEvents lblClose1 As System.Windows.Forms.Label
    Friend WithEvents cmdAssign As System.Windows.Forms.Button
    Friend WithEvents cboCampaign As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtUserID1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdCampaign As System.Windows.Forms.Button
    Friend WithEvents fraGroup As System.Windows.Forms.Panel
    Friend WithEvents cmdGroup As System.Windows.Forms.Button
    Friend WithEvents txtUserID2 As System.Windows.Forms.TextBox
    Friend WithEvents lblClose2 As System.Windows.Forms.Label
    Friend WithEvents cmdAssign1 As System.Windows.Forms.Button
    Friend WithEvents cboGroup As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblBalance As System.Windows.Forms.Label
    Friend WithEvents imgUserExists As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label10 As Label
End Class
