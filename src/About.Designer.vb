<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(About))
        Me.lblMelrebexVPN = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.lnklblMiddleSite = New System.Windows.Forms.LinkLabel()
        Me.lblExperience = New System.Windows.Forms.Label()
        Me.pbMiddleIcon = New System.Windows.Forms.PictureBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lnkEmail = New System.Windows.Forms.LinkLabel()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        CType(Me.pbMiddleIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblMelrebexVPN
        '
        Me.lblMelrebexVPN.AutoSize = True
        Me.lblMelrebexVPN.BackColor = System.Drawing.Color.Transparent
        Me.lblMelrebexVPN.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblMelrebexVPN.ForeColor = System.Drawing.Color.Black
        Me.lblMelrebexVPN.Location = New System.Drawing.Point(129, 47)
        Me.lblMelrebexVPN.Name = "lblMelrebexVPN"
        Me.lblMelrebexVPN.Size = New System.Drawing.Size(90, 15)
        Me.lblMelrebexVPN.TabIndex = 0
        Me.lblMelrebexVPN.Text = "Melrebex VPN"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblVersion.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblVersion.ForeColor = System.Drawing.Color.Black
        Me.lblVersion.Location = New System.Drawing.Point(143, 67)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(67, 15)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "Version: 2.0"
        '
        'lblCopyright
        '
        Me.lblCopyright.AutoSize = True
        Me.lblCopyright.BackColor = System.Drawing.Color.Transparent
        Me.lblCopyright.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblCopyright.ForeColor = System.Drawing.Color.Black
        Me.lblCopyright.Location = New System.Drawing.Point(88, 203)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(172, 15)
        Me.lblCopyright.TabIndex = 2
        Me.lblCopyright.Text = "Copyright: 2015 Melrebex Inc."
        '
        'lnklblMiddleSite
        '
        Me.lnklblMiddleSite.AutoSize = True
        Me.lnklblMiddleSite.BackColor = System.Drawing.Color.Transparent
        Me.lnklblMiddleSite.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lnklblMiddleSite.Location = New System.Drawing.Point(99, 228)
        Me.lnklblMiddleSite.Name = "lnklblMiddleSite"
        Me.lnklblMiddleSite.Size = New System.Drawing.Size(161, 15)
        Me.lnklblMiddleSite.TabIndex = 3
        Me.lnklblMiddleSite.TabStop = True
        Me.lnklblMiddleSite.Text = "https://www.vpn-provider.example"
        '
        'lblExperience
        '
        Me.lblExperience.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblExperience.AutoSize = True
        Me.lblExperience.BackColor = System.Drawing.Color.Transparent
        Me.lblExperience.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblExperience.ForeColor = System.Drawing.Color.Black
        Me.lblExperience.Location = New System.Drawing.Point(78, 179)
        Me.lblExperience.Name = "lblExperience"
        Me.lblExperience.Size = New System.Drawing.Size(201, 15)
        Me.lblExperience.TabIndex = 4
        Me.lblExperience.Text = "Experience the Freedom and Security"
        '
        'pbMiddleIcon
        '
        Me.pbMiddleIcon.BackColor = System.Drawing.Color.Transparent
        Me.pbMiddleIcon.Image = CType(resources.GetObject("pbMiddleIcon.Image"), System.Drawing.Image)
        Me.pbMiddleIcon.Location = New System.Drawing.Point(132, 95)
        Me.pbMiddleIcon.Name = "pbMiddleIcon"
        Me.pbMiddleIcon.Size = New System.Drawing.Size(78, 74)
        Me.pbMiddleIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbMiddleIcon.TabIndex = 5
        Me.pbMiddleIcon.TabStop = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.Image = My.Resources.Resources.btn_in_sml
        Me.btnClose.Location = New System.Drawing.Point(91, 268)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(158, 38)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'lnkEmail
        '
        Me.lnkEmail.AutoSize = True
        Me.lnkEmail.BackColor = System.Drawing.Color.Transparent
        Me.lnkEmail.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lnkEmail.Location = New System.Drawing.Point(99, 243)
        Me.lnkEmail.Name = "lnkEmail"
        Me.lnkEmail.Size = New System.Drawing.Size(143, 15)
        Me.lnkEmail.TabIndex = 7
        Me.lnkEmail.TabStop = True
        Me.lnkEmail.Text = "support@vpn-provider.example"
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(347, 27)
        Me.pnlTop.TabIndex = 8
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Segoe UI", 7.8!)
        Me.lblTitle.Location = New System.Drawing.Point(152, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(47, 19)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "About"
        '
        'About
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Ivory
        Me.BackgroundImage = My.Resources.Resources.signup
        Me.ClientSize = New System.Drawing.Size(350, 329)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.lnkEmail)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pbMiddleIcon)
        Me.Controls.Add(Me.lblExperience)
        Me.Controls.Add(Me.lnklblMiddleSite)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblMelrebexVPN)
        Me.Font = New System.Drawing.Font("Arial Black", 7.8!, System.Drawing.FontStyle.Bold)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "About"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        CType(Me.pbMiddleIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(false)
        Me.pnlTop.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents lblMelrebexVPN As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lnklblMiddleSite As System.Windows.Forms.LinkLabel
    Friend WithEvents lblExperience As System.Windows.Forms.Label
    Friend WithEvents pbMiddleIcon As System.Windows.Forms.PictureBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lnkEmail As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
End Class
