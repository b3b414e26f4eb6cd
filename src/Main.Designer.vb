<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.btnConnect = New System.Windows.Forms.Button()
        Me.TimerStats = New System.Windows.Forms.Timer(Me.components)
        Me.MSMain = New System.Windows.Forms.MenuStrip()
        Me.ProgramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoginInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangePasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SignupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HowToSubscribeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.niMiddle = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmsNotify = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ProgramToolStripMenuConnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgramToolStripMenuDisconnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.imglist = New System.Windows.Forms.ImageList(Me.components)
        Me.pbFlag = New System.Windows.Forms.PictureBox()
        Me.lblSelectedServerPrompt = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblModePrompt = New System.Windows.Forms.Label()
        Me.lblBytesSent = New System.Windows.Forms.Label()
        Me.lblTxSpeed = New System.Windows.Forms.Label()
        Me.lbllRxSpeed = New System.Windows.Forms.Label()
        Me.lbllTxSpeed = New System.Windows.Forms.Label()
        Me.lbllBytesReceived = New System.Windows.Forms.Label()
        Me.lbllBytesSent = New System.Windows.Forms.Label()
        Me.lblRxSpeed = New System.Windows.Forms.Label()
        Me.lblBytesReceived = New System.Windows.Forms.Label()
        Me.Browser = New System.Windows.Forms.WebBrowser()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblMainTitle = New System.Windows.Forms.Label()
        Me.pnlClose = New System.Windows.Forms.Panel()
        Me.pnlMinimize = New System.Windows.Forms.Panel()
        Me.cmbServers = New System.Windows.Forms.ComboBox()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.lbllnkSignup = New System.Windows.Forms.Label()
        Me.lbllnkAccount = New System.Windows.Forms.Label()
        Me.lbllnkPassword = New System.Windows.Forms.Label()
        Me.lbllnkPurchase = New System.Windows.Forms.Label()
        Me.lblRemainingDays = New System.Windows.Forms.Label()
        Me.lbllnkAbout = New System.Windows.Forms.Label()
        Me.pnlTwitter = New System.Windows.Forms.Panel()
        Me.pnlFacebook = New System.Windows.Forms.Panel()
        Me.pnlLinkedIn = New System.Windows.Forms.Panel()
        Me.pnlGoogle = New System.Windows.Forms.Panel()
        Me.BrowserTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MSMain.SuspendLayout()
        Me.cmsNotify.SuspendLayout()
        CType(Me.pbFlag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnConnect
        '
        Me.btnConnect.BackColor = System.Drawing.Color.Transparent
        Me.btnConnect.BackgroundImage = My.Resources.Resources.btn_connection
        Me.btnConnect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnConnect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnConnect.FlatAppearance.BorderSize = 0
        Me.btnConnect.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnConnect.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnConnect.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnConnect.Font = New System.Drawing.Font("Segoe UI", 10.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConnect.Location = New System.Drawing.Point(39, 246)
        Me.btnConnect.Margin = New System.Windows.Forms.Padding(0)
        Me.btnConnect.Name = "btnConnect"
        Me.btnConnect.Size = New System.Drawing.Size(181, 55)
        Me.btnConnect.TabIndex = 0
        Me.btnConnect.Text = "Connect"
        Me.btnConnect.UseVisualStyleBackColor = False
        '
        'TimerStats
        '
        Me.TimerStats.Interval = 1000
        '
        'MSMain
        '
        Me.MSMain.BackColor = System.Drawing.Color.Transparent
        Me.MSMain.Dock = System.Windows.Forms.DockStyle.None
        Me.MSMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProgramToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.MSMain.Location = New System.Drawing.Point(39, 301)
        Me.MSMain.Name = "MSMain"
        Me.MSMain.Padding = New System.Windows.Forms.Padding(9, 2, 0, 2)
        Me.MSMain.Size = New System.Drawing.Size(134, 25)
        Me.MSMain.TabIndex = 5
        Me.MSMain.Text = "MSMain"
        Me.MSMain.Visible = False
        '
        'ProgramToolStripMenuItem
        '
        Me.ProgramToolStripMenuItem.BackColor = System.Drawing.Color.Transparent
        Me.ProgramToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AccountToolStripMenuItem, Me.SignupToolStripMenuItem, Me.PurchaseToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.ProgramToolStripMenuItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgramToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.ProgramToolStripMenuItem.Name = "ProgramToolStripMenuItem"
        Me.ProgramToolStripMenuItem.Size = New System.Drawing.Size(74, 21)
        Me.ProgramToolStripMenuItem.Text = "Program"
        '
        'AccountToolStripMenuItem
        '
        Me.AccountToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
        Me.AccountToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LoginInformationToolStripMenuItem, Me.ChangePasswordToolStripMenuItem})
        Me.AccountToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.AccountToolStripMenuItem.Name = "AccountToolStripMenuItem"
        Me.AccountToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.AccountToolStripMenuItem.Text = "Account"
        '
        'LoginInformationToolStripMenuItem
        '
        Me.LoginInformationToolStripMenuItem.Name = "LoginInformationToolStripMenuItem"
        Me.LoginInformationToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.LoginInformationToolStripMenuItem.Text = "Login Information"
        '
        'ChangePasswordToolStripMenuItem
        '
        Me.ChangePasswordToolStripMenuItem.Name = "ChangePasswordToolStripMenuItem"
        Me.ChangePasswordToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.ChangePasswordToolStripMenuItem.Text = "Change Password"
        '
        'SignupToolStripMenuItem
        '
        Me.SignupToolStripMenuItem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.SignupToolStripMenuItem.Name = "SignupToolStripMenuItem"
        Me.SignupToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.SignupToolStripMenuItem.Text = "Signup"
        '
        'PurchaseToolStripMenuItem
        '
        Me.PurchaseToolStripMenuItem.ForeColor = System.Drawing.Color.Green
        Me.PurchaseToolStripMenuItem.Name = "PurchaseToolStripMenuItem"
        Me.PurchaseToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.PurchaseToolStripMenuItem.Text = "Purchase"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HowToSubscribeToolStripMenuItem, Me.HelpToolStripMenuItem, Me.AboutToolStripMenuItem1})
        Me.AboutToolStripMenuItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(49, 21)
        Me.AboutToolStripMenuItem.Text = "Help"
        '
        'HowToSubscribeToolStripMenuItem
        '
        Me.HowToSubscribeToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.HowToSubscribeToolStripMenuItem.Name = "HowToSubscribeToolStripMenuItem"
        Me.HowToSubscribeToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.HowToSubscribeToolStripMenuItem.Text = "How to Subscribe"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.ForeColor = System.Drawing.Color.Black
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem1
        '
        Me.AboutToolStripMenuItem1.ForeColor = System.Drawing.Color.Black
        Me.AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        Me.AboutToolStripMenuItem1.Size = New System.Drawing.Size(186, 22)
        Me.AboutToolStripMenuItem1.Text = "About"
        '
        'niMiddle
        '
        Me.niMiddle.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.niMiddle.BalloonTipText = "te"
        Me.niMiddle.BalloonTipTitle = "te"
        Me.niMiddle.ContextMenuStrip = Me.cmsNotify
        Me.niMiddle.Text = "MelreBex VPN"
        Me.niMiddle.Visible = True
        '
        'cmsNotify
        '
        Me.cmsNotify.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProgramToolStripMenuConnect, Me.ProgramToolStripMenuDisconnect, Me.ExitToolStripMenuExit})
        Me.cmsNotify.Name = "cmsNotify"
        Me.cmsNotify.Size = New System.Drawing.Size(134, 70)
        '
        'ProgramToolStripMenuConnect
        '
        Me.ProgramToolStripMenuConnect.Name = "ProgramToolStripMenuConnect"
        Me.ProgramToolStripMenuConnect.Size = New System.Drawing.Size(133, 22)
        Me.ProgramToolStripMenuConnect.Text = "Connect"
        '
        'ProgramToolStripMenuDisconnect
        '
        Me.ProgramToolStripMenuDisconnect.Name = "ProgramToolStripMenuDisconnect"
        Me.ProgramToolStripMenuDisconnect.Size = New System.Drawing.Size(133, 22)
        Me.ProgramToolStripMenuDisconnect.Text = "Disconnect"
        '
        'ExitToolStripMenuExit
        '
        Me.ExitToolStripMenuExit.Name = "ExitToolStripMenuExit"
        Me.ExitToolStripMenuExit.Size = New System.Drawing.Size(133, 22)
        Me.ExitToolStripMenuExit.Text = "Exit"
        '
        'imglist
        '
        Me.imglist.ImageStream = CType(resources.GetObject("imglist.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglist.TransparentColor = System.Drawing.Color.Transparent
        Me.imglist.Images.SetKeyName(0, "logo-main-offbig256.ico")
        Me.imglist.Images.SetKeyName(1, "logo-main-onbig256.ico")
        '
        'pbFlag
        '
        Me.pbFlag.BackColor = System.Drawing.Color.Transparent
        Me.pbFlag.Location = New System.Drawing.Point(222, 138)
        Me.pbFlag.Name = "pbFlag"
        Me.pbFlag.Size = New System.Drawing.Size(48, 48)
        Me.pbFlag.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbFlag.TabIndex = 7
        Me.pbFlag.TabStop = False
        '
        'lblSelectedServerPrompt
        '
        Me.lblSelectedServerPrompt.AutoSize = True
        Me.lblSelectedServerPrompt.BackColor = System.Drawing.Color.Transparent
        Me.lblSelectedServerPrompt.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblSelectedServerPrompt.ForeColor = System.Drawing.Color.Black
        Me.lblSelectedServerPrompt.Location = New System.Drawing.Point(56, 130)
        Me.lblSelectedServerPrompt.Name = "lblSelectedServerPrompt"
        Me.lblSelectedServerPrompt.Size = New System.Drawing.Size(74, 12)
        Me.lblSelectedServerPrompt.TabIndex = 4
        Me.lblSelectedServerPrompt.Text = "Server Location:"
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblStatus.ForeColor = System.Drawing.Color.Black
        Me.lblStatus.Image = My.Resources.Resources.tabs_click
        Me.lblStatus.Location = New System.Drawing.Point(525, 80)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(91, 31)
        Me.lblStatus.TabIndex = 3
        Me.lblStatus.Text = "Disconnected"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblModePrompt
        '
        Me.lblModePrompt.AutoSize = True
        Me.lblModePrompt.BackColor = System.Drawing.Color.Transparent
        Me.lblModePrompt.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblModePrompt.ForeColor = System.Drawing.Color.Black
        Me.lblModePrompt.Location = New System.Drawing.Point(58, 185)
        Me.lblModePrompt.Name = "lblModePrompt"
        Me.lblModePrompt.Size = New System.Drawing.Size(28, 12)
        Me.lblModePrompt.TabIndex = 0
        Me.lblModePrompt.Text = "Type:"
        '
        'lblBytesSent
        '
        Me.lblBytesSent.BackColor = System.Drawing.Color.Transparent
        Me.lblBytesSent.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblBytesSent.Image = My.Resources.Resources.input_bgs_sml
        Me.lblBytesSent.Location = New System.Drawing.Point(385, 181)
        Me.lblBytesSent.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBytesSent.Name = "lblBytesSent"
        Me.lblBytesSent.Size = New System.Drawing.Size(91, 31)
        Me.lblBytesSent.TabIndex = 28
        Me.lblBytesSent.Text = "0"
        Me.lblBytesSent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTxSpeed
        '
        Me.lblTxSpeed.BackColor = System.Drawing.Color.Transparent
        Me.lblTxSpeed.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblTxSpeed.Image = My.Resources.Resources.input_bgs_sml
        Me.lblTxSpeed.Location = New System.Drawing.Point(511, 179)
        Me.lblTxSpeed.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTxSpeed.Name = "lblTxSpeed"
        Me.lblTxSpeed.Size = New System.Drawing.Size(91, 31)
        Me.lblTxSpeed.TabIndex = 27
        Me.lblTxSpeed.Text = "0"
        Me.lblTxSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbllRxSpeed
        '
        Me.lbllRxSpeed.AutoSize = True
        Me.lbllRxSpeed.BackColor = System.Drawing.Color.Transparent
        Me.lbllRxSpeed.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lbllRxSpeed.Location = New System.Drawing.Point(511, 222)
        Me.lbllRxSpeed.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbllRxSpeed.Name = "lbllRxSpeed"
        Me.lbllRxSpeed.Size = New System.Drawing.Size(82, 12)
        Me.lbllRxSpeed.TabIndex = 26
        Me.lbllRxSpeed.Text = "Download Speed:"
        '
        'lbllTxSpeed
        '
        Me.lbllTxSpeed.AutoSize = True
        Me.lbllTxSpeed.BackColor = System.Drawing.Color.Transparent
        Me.lbllTxSpeed.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lbllTxSpeed.Location = New System.Drawing.Point(516, 157)
        Me.lbllTxSpeed.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbllTxSpeed.Name = "lbllTxSpeed"
        Me.lbllTxSpeed.Size = New System.Drawing.Size(72, 12)
        Me.lbllTxSpeed.TabIndex = 25
        Me.lbllTxSpeed.Text = "Upload Speed :"
        '
        'lbllBytesReceived
        '
        Me.lbllBytesReceived.AutoSize = True
        Me.lbllBytesReceived.BackColor = System.Drawing.Color.Transparent
        Me.lbllBytesReceived.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lbllBytesReceived.Location = New System.Drawing.Point(392, 222)
        Me.lbllBytesReceived.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbllBytesReceived.Name = "lbllBytesReceived"
        Me.lbllBytesReceived.Size = New System.Drawing.Size(69, 12)
        Me.lbllBytesReceived.TabIndex = 24
        Me.lbllBytesReceived.Text = "Data Received:"
        '
        'lbllBytesSent
        '
        Me.lbllBytesSent.AutoSize = True
        Me.lbllBytesSent.BackColor = System.Drawing.Color.Transparent
        Me.lbllBytesSent.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lbllBytesSent.Location = New System.Drawing.Point(392, 158)
        Me.lbllBytesSent.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbllBytesSent.Name = "lbllBytesSent"
        Me.lbllBytesSent.Size = New System.Drawing.Size(49, 12)
        Me.lbllBytesSent.TabIndex = 23
        Me.lbllBytesSent.Text = "Data Sent:"
        '
        'lblRxSpeed
        '
        Me.lblRxSpeed.BackColor = System.Drawing.Color.Transparent
        Me.lblRxSpeed.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblRxSpeed.Image = My.Resources.Resources.input_bgs_sml
        Me.lblRxSpeed.Location = New System.Drawing.Point(511, 246)
        Me.lblRxSpeed.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRxSpeed.Name = "lblRxSpeed"
        Me.lblRxSpeed.Size = New System.Drawing.Size(91, 31)
        Me.lblRxSpeed.TabIndex = 22
        Me.lblRxSpeed.Text = "0"
        Me.lblRxSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBytesReceived
        '
        Me.lblBytesReceived.BackColor = System.Drawing.Color.Transparent
        Me.lblBytesReceived.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblBytesReceived.Image = My.Resources.Resources.input_bgs_sml
        Me.lblBytesReceived.Location = New System.Drawing.Point(385, 246)
        Me.lblBytesReceived.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBytesReceived.Name = "lblBytesReceived"
        Me.lblBytesReceived.Size = New System.Drawing.Size(91, 31)
        Me.lblBytesReceived.TabIndex = 21
        Me.lblBytesReceived.Text = "0"
        Me.lblBytesReceived.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Browser
        '
        Me.Browser.Location = New System.Drawing.Point(12, 320)
        Me.Browser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Browser.Name = "Browser"
        Me.Browser.ScriptErrorsSuppressed = True
        Me.Browser.ScrollBarsEnabled = False
        Me.Browser.Size = New System.Drawing.Size(468, 60)
        Me.Browser.TabIndex = 29
        Me.Browser.Url = New System.Uri("", System.UriKind.Relative)
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.lblMainTitle)
        Me.pnlTop.Controls.Add(Me.pnlClose)
        Me.pnlTop.Controls.Add(Me.pnlMinimize)
        Me.pnlTop.Location = New System.Drawing.Point(2, 3)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(646, 33)
        Me.pnlTop.TabIndex = 30
        '
        'lblMainTitle
        '
        Me.lblMainTitle.AutoSize = True
        Me.lblMainTitle.Font = New System.Drawing.Font("Segoe UI", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainTitle.Location = New System.Drawing.Point(57, 9)
        Me.lblMainTitle.Name = "lblMainTitle"
        Me.lblMainTitle.Size = New System.Drawing.Size(90, 13)
        Me.lblMainTitle.TabIndex = 31
        Me.lblMainTitle.Text = "Melrebex VPN"
        '
        'pnlClose
        '
        Me.pnlClose.Location = New System.Drawing.Point(611, 9)
        Me.pnlClose.Name = "pnlClose"
        Me.pnlClose.Size = New System.Drawing.Size(15, 15)
        Me.pnlClose.TabIndex = 1
        '
        'pnlMinimize
        '
        Me.pnlMinimize.Location = New System.Drawing.Point(589, 9)
        Me.pnlMinimize.Name = "pnlMinimize"
        Me.pnlMinimize.Size = New System.Drawing.Size(15, 15)
        Me.pnlMinimize.TabIndex = 0
        '
        'cmbServers
        '
        Me.cmbServers.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServers.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbServers.ForeColor = System.Drawing.Color.Black
        Me.cmbServers.FormattingEnabled = True
        Me.cmbServers.Location = New System.Drawing.Point(52, 153)
        Me.cmbServers.Name = "cmbServers"
        Me.cmbServers.Size = New System.Drawing.Size(156, 20)
        Me.cmbServers.TabIndex = 31
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbType.ForeColor = System.Drawing.Color.Black
        Me.cmbType.FormattingEnabled = True
        Me.cmbType.Items.AddRange(New Object() {"PPTP", "L2TP", "OVPN"})
        Me.cmbType.Location = New System.Drawing.Point(52, 206)
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(156, 20)
        Me.cmbType.TabIndex = 32
        '
        'lbllnkSignup
        '
        Me.lbllnkSignup.AutoSize = True
        Me.lbllnkSignup.BackColor = System.Drawing.Color.Transparent
        Me.lbllnkSignup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbllnkSignup.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lbllnkSignup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(4, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.lbllnkSignup.Location = New System.Drawing.Point(124, 56)
        Me.lbllnkSignup.Name = "lbllnkSignup"
        Me.lbllnkSignup.Size = New System.Drawing.Size(48, 13)
        Me.lbllnkSignup.TabIndex = 33
        Me.lbllnkSignup.Text = "Signup!"
        '
        'lbllnkAccount
        '
        Me.lbllnkAccount.AutoSize = True
        Me.lbllnkAccount.BackColor = System.Drawing.Color.Transparent
        Me.lbllnkAccount.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbllnkAccount.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lbllnkAccount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lbllnkAccount.Location = New System.Drawing.Point(214, 56)
        Me.lbllnkAccount.Name = "lbllnkAccount"
        Me.lbllnkAccount.Size = New System.Drawing.Size(50, 13)
        Me.lbllnkAccount.TabIndex = 34
        Me.lbllnkAccount.Text = "Account"
        '
        'lbllnkPassword
        '
        Me.lbllnkPassword.AutoSize = True
        Me.lbllnkPassword.BackColor = System.Drawing.Color.Transparent
        Me.lbllnkPassword.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbllnkPassword.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lbllnkPassword.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lbllnkPassword.Location = New System.Drawing.Point(304, 56)
        Me.lbllnkPassword.Name = "lbllnkPassword"
        Me.lbllnkPassword.Size = New System.Drawing.Size(100, 13)
        Me.lbllnkPassword.TabIndex = 35
        Me.lbllnkPassword.Text = "Change Password"
        '
        'lbllnkPurchase
        '
        Me.lbllnkPurchase.AutoSize = True
        Me.lbllnkPurchase.BackColor = System.Drawing.Color.Transparent
        Me.lbllnkPurchase.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbllnkPurchase.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lbllnkPurchase.ForeColor = System.Drawing.Color.FromArgb(CType(CType(67, Byte), Integer), CType(CType(4, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.lbllnkPurchase.Location = New System.Drawing.Point(34, 56)
        Me.lbllnkPurchase.Name = "lbllnkPurchase"
        Me.lbllnkPurchase.Size = New System.Drawing.Size(54, 13)
        Me.lbllnkPurchase.TabIndex = 36
        Me.lbllnkPurchase.Text = "Purchase"
        '
        'lblRemainingDays
        '
        Me.lblRemainingDays.AutoSize = True
        Me.lblRemainingDays.BackColor = System.Drawing.Color.Transparent
        Me.lblRemainingDays.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.lblRemainingDays.Location = New System.Drawing.Point(52, 86)
        Me.lblRemainingDays.Name = "lblRemainingDays"
        Me.lblRemainingDays.Size = New System.Drawing.Size(17, 19)
        Me.lblRemainingDays.TabIndex = 38
        Me.lblRemainingDays.Text = "0"
        Me.lblRemainingDays.Visible = False
        '
        'lbllnkAbout
        '
        Me.lbllnkAbout.AutoSize = True
        Me.lbllnkAbout.BackColor = System.Drawing.Color.Transparent
        Me.lbllnkAbout.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbllnkAbout.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lbllnkAbout.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(51, Byte), Integer))
        Me.lbllnkAbout.Location = New System.Drawing.Point(550, 56)
        Me.lbllnkAbout.Name = "lbllnkAbout"
        Me.lbllnkAbout.Size = New System.Drawing.Size(40, 13)
        Me.lbllnkAbout.TabIndex = 40
        Me.lbllnkAbout.Text = "About"
        '
        'pnlTwitter
        '
        Me.pnlTwitter.BackColor = System.Drawing.Color.Transparent
        Me.pnlTwitter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlTwitter.Location = New System.Drawing.Point(565, 320)
        Me.pnlTwitter.Name = "pnlTwitter"
        Me.pnlTwitter.Size = New System.Drawing.Size(66, 29)
        Me.pnlTwitter.TabIndex = 41
        '
        'pnlFacebook
        '
        Me.pnlFacebook.BackColor = System.Drawing.Color.Transparent
        Me.pnlFacebook.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlFacebook.Location = New System.Drawing.Point(488, 320)
        Me.pnlFacebook.Name = "pnlFacebook"
        Me.pnlFacebook.Size = New System.Drawing.Size(76, 29)
        Me.pnlFacebook.TabIndex = 42
        '
        'pnlLinkedIn
        '
        Me.pnlLinkedIn.BackColor = System.Drawing.Color.Transparent
        Me.pnlLinkedIn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlLinkedIn.Location = New System.Drawing.Point(568, 351)
        Me.pnlLinkedIn.Name = "pnlLinkedIn"
        Me.pnlLinkedIn.Size = New System.Drawing.Size(64, 24)
        Me.pnlLinkedIn.TabIndex = 43
        '
        'pnlGoogle
        '
        Me.pnlGoogle.BackColor = System.Drawing.Color.Transparent
        Me.pnlGoogle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pnlGoogle.Location = New System.Drawing.Point(489, 353)
        Me.pnlGoogle.Name = "pnlGoogle"
        Me.pnlGoogle.Size = New System.Drawing.Size(74, 22)
        Me.pnlGoogle.TabIndex = 43
        '
        'BrowserTimer
        '
        Me.BrowserTimer.Interval = 60000
        '
        'Main
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.app_bg_red
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(650, 392)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlLinkedIn)
        Me.Controls.Add(Me.pnlGoogle)
        Me.Controls.Add(Me.pnlFacebook)
        Me.Controls.Add(Me.pnlTwitter)
        Me.Controls.Add(Me.lbllnkAbout)
        Me.Controls.Add(Me.lblRemainingDays)
        Me.Controls.Add(Me.lbllnkPurchase)
        Me.Controls.Add(Me.lbllnkPassword)
        Me.Controls.Add(Me.lbllnkAccount)
        Me.Controls.Add(Me.lbllnkSignup)
        Me.Controls.Add(Me.cmbType)
        Me.Controls.Add(Me.cmbServers)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.Browser)
        Me.Controls.Add(Me.lblBytesSent)
        Me.Controls.Add(Me.pbFlag)
        Me.Controls.Add(Me.lblTxSpeed)
        Me.Controls.Add(Me.lbllRxSpeed)
        Me.Controls.Add(Me.lbllTxSpeed)
        Me.Controls.Add(Me.lbllBytesReceived)
        Me.Controls.Add(Me.lblSelectedServerPrompt)
        Me.Controls.Add(Me.lbllBytesSent)
        Me.Controls.Add(Me.btnConnect)
        Me.Controls.Add(Me.lblRxSpeed)
        Me.Controls.Add(Me.lblBytesReceived)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.MSMain)
        Me.Controls.Add(Me.lblModePrompt)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Arial Black", 7.8!, System.Drawing.FontStyle.Bold)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MSMain
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Main"
        Me.Text = "Melrebex VPN"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.MSMain.ResumeLayout(False)
        Me.MSMain.PerformLayout()
        Me.cmsNotify.ResumeLayout(False)
        CType(Me.pbFlag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents TimerStats As System.Windows.Forms.Timer
    Friend WithEvents MSMain As System.Windows.Forms.MenuStrip
    Friend WithEvents ProgramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoginInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangePasswordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SignupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents niMiddle As System.Windows.Forms.NotifyIcon
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HowToSubscribeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imglist As System.Windows.Forms.ImageList
    Friend WithEvents cmsNotify As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ProgramToolStripMenuConnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramToolStripMenuDisconnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblBytesSent As System.Windows.Forms.Label
    Friend WithEvents lblTxSpeed As System.Windows.Forms.Label
    Friend WithEvents lbllRxSpeed As System.Windows.Forms.Label
    Friend WithEvents lbllTxSpeed As System.Windows.Forms.Label
    Friend WithEvents lbllBytesReceived As System.Windows.Forms.Label
    Friend WithEvents lbllBytesSent As System.Windows.Forms.Label
    Friend WithEvents lblRxSpeed As System.Windows.Forms.Label
    Friend WithEvents lblBytesReceived As System.Windows.Forms.Label
    Friend WithEvents lblModePrompt As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblSelectedServerPrompt As System.Windows.Forms.Label
    Friend WithEvents pbFlag As System.Windows.Forms.PictureBox
    Friend WithEvents PurchaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Browser As System.Windows.Forms.WebBrowser
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlMinimize As System.Windows.Forms.Panel
    Friend WithEvents pnlClose As System.Windows.Forms.Panel
    Friend WithEvents lblMainTitle As System.Windows.Forms.Label
    Friend WithEvents cmbServers As System.Windows.Forms.ComboBox
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents lbllnkSignup As System.Windows.Forms.Label
    Friend WithEvents lbllnkAccount As System.Windows.Forms.Label
    Friend WithEvents lbllnkPassword As System.Windows.Forms.Label
    Friend WithEvents lbllnkPurchase As System.Windows.Forms.Label
    Friend WithEvents lblRemainingDays As System.Windows.Forms.Label
    Friend WithEvents lbllnkAbout As System.Windows.Forms.Label
    Friend WithEvents pnlTwitter As System.Windows.Forms.Panel
    Friend WithEvents pnlFacebook As System.Windows.Forms.Panel
    Friend WithEvents pnlGoogle As System.Windows.Forms.Panel
    Friend WithEvents pnlLinkedIn As System.Windows.Forms.Panel
    Friend WithEvents BrowserTimer As System.Windows.Forms.Timer

End Class
