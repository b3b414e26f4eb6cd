<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ForgotPassword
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ForgotPassword))
        Me.txtCaptcha = New System.Windows.Forms.TextBox
        Me.btnRecaptcha = New System.Windows.Forms.Button
        Me.btnSendPassword = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.lblEmail = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblError = New System.Windows.Forms.Label
        Me.pbCaptcha = New System.Windows.Forms.PictureBox
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.lblTitle = New System.Windows.Forms.Label
        CType(Me.pbCaptcha, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtCaptcha
        '
        Me.txtCaptcha.Font = New System.Drawing.Font("Segoe UI", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCaptcha.ForeColor = System.Drawing.Color.Black
        Me.txtCaptcha.Location = New System.Drawing.Point(70, 237)
        Me.txtCaptcha.Name = "txtCaptcha"
        Me.txtCaptcha.Size = New System.Drawing.Size(210, 20)
        Me.txtCaptcha.TabIndex = 3
        '
        'btnRecaptcha
        '
        Me.btnRecaptcha.BackColor = System.Drawing.Color.Transparent
        Me.btnRecaptcha.FlatAppearance.BorderSize = 0
        Me.btnRecaptcha.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRecaptcha.Font = New System.Drawing.Font("Segoe UI", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRecaptcha.ForeColor = System.Drawing.Color.Black
        Me.btnRecaptcha.Image = My.Resources.Resources.recaptcha
        Me.btnRecaptcha.Location = New System.Drawing.Point(161, 187)
        Me.btnRecaptcha.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRecaptcha.Name = "btnRecaptcha"
        Me.btnRecaptcha.Size = New System.Drawing.Size(46, 26)
        Me.btnRecaptcha.TabIndex = 2
        Me.btnRecaptcha.UseVisualStyleBackColor = False
        '
        'btnSendPassword
        '
        Me.btnSendPassword.BackColor = System.Drawing.Color.Transparent
        Me.btnSendPassword.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSendPassword.FlatAppearance.BorderSize = 0
        Me.btnSendPassword.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnSendPassword.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSendPassword.Font = New System.Drawing.Font("Segoe UI", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSendPassword.ForeColor = System.Drawing.Color.Black
        Me.btnSendPassword.Image = My.Resources.Resources.btn_in_sml
        Me.btnSendPassword.Location = New System.Drawing.Point(30, 271)
        Me.btnSendPassword.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSendPassword.Name = "btnSendPassword"
        Me.btnSendPassword.Size = New System.Drawing.Size(126, 38)
        Me.btnSendPassword.TabIndex = 4
        Me.btnSendPassword.Text = "Send Password"
        Me.btnSendPassword.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Font = New System.Drawing.Font("Segoe UI", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.Black
        Me.btnClose.Image = My.Resources.Resources.btn_in_sml
        Me.btnClose.Location = New System.Drawing.Point(194, 271)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(126, 38)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'txtEmail
        '
        Me.txtEmail.Font = New System.Drawing.Font("Segoe UI", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEmail.ForeColor = System.Drawing.Color.Black
        Me.txtEmail.Location = New System.Drawing.Point(70, 94)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(210, 20)
        Me.txtEmail.TabIndex = 1
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblEmail.Font = New System.Drawing.Font("Segoe UI", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmail.ForeColor = System.Drawing.Color.Black
        Me.lblEmail.Location = New System.Drawing.Point(70, 75)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(67, 12)
        Me.lblEmail.TabIndex = 6
        Me.lblEmail.Text = "Email Address:"
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Font = New System.Drawing.Font("Segoe UI", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.Black
        Me.lblDescription.Location = New System.Drawing.Point(96, 49)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(183, 12)
        Me.lblDescription.TabIndex = 7
        Me.lblDescription.Text = "Please enter the account's email address:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(95, 221)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 12)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Please enter the captcha string below:"
        '
        'lblError
        '
        Me.lblError.AutoSize = True
        Me.lblError.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblError.ForeColor = System.Drawing.Color.Red
        Me.lblError.Location = New System.Drawing.Point(72, 240)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(0, 13)
        Me.lblError.TabIndex = 9
        '
        'pbCaptcha
        '
        Me.pbCaptcha.Location = New System.Drawing.Point(70, 128)
        Me.pbCaptcha.Name = "pbCaptcha"
        Me.pbCaptcha.Size = New System.Drawing.Size(210, 55)
        Me.pbCaptcha.TabIndex = 0
        Me.pbCaptcha.TabStop = False
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Location = New System.Drawing.Point(2, 1)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(348, 30)
        Me.pnlTop.TabIndex = 10
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Segoe UI", 7.8!)
        Me.lblTitle.Location = New System.Drawing.Point(128, 7)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(94, 13)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Forgot Password"
        '
        'ForgotPassword
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.signup
        Me.ClientSize = New System.Drawing.Size(350, 329)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.lblError)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSendPassword)
        Me.Controls.Add(Me.btnRecaptcha)
        Me.Controls.Add(Me.txtCaptcha)
        Me.Controls.Add(Me.pbCaptcha)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ForgotPassword"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Forgot Password"
        CType(Me.pbCaptcha, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbCaptcha As System.Windows.Forms.PictureBox
    Friend WithEvents txtCaptcha As System.Windows.Forms.TextBox
    Friend WithEvents btnRecaptcha As System.Windows.Forms.Button
    Friend WithEvents btnSendPassword As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblError As System.Windows.Forms.Label
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
End Class
