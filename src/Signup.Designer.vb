<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Signup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Signup))
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtConfirmEmail = New System.Windows.Forms.TextBox()
        Me.pbCaptcha = New System.Windows.Forms.PictureBox()
        Me.btnRecaptcha = New System.Windows.Forms.Button()
        Me.txtCaptcha = New System.Windows.Forms.TextBox()
        Me.lblCaptcha = New System.Windows.Forms.Label()
        Me.btnSignup = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.lblConfirmEmail = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.pnlTop = New System.Windows.Forms.Panel()
        CType(Me.pbCaptcha, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.Color.White
        Me.txtEmail.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.txtEmail.Location = New System.Drawing.Point(70, 65)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(2)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(210, 20)
        Me.txtEmail.TabIndex = 1
        '
        'txtConfirmEmail
        '
        Me.txtConfirmEmail.BackColor = System.Drawing.Color.White
        Me.txtConfirmEmail.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.txtConfirmEmail.Location = New System.Drawing.Point(70, 105)
        Me.txtConfirmEmail.Margin = New System.Windows.Forms.Padding(2)
        Me.txtConfirmEmail.Name = "txtConfirmEmail"
        Me.txtConfirmEmail.Size = New System.Drawing.Size(210, 20)
        Me.txtConfirmEmail.TabIndex = 2
        '
        'pbCaptcha
        '
        Me.pbCaptcha.Location = New System.Drawing.Point(70, 130)
        Me.pbCaptcha.Margin = New System.Windows.Forms.Padding(2)
        Me.pbCaptcha.Name = "pbCaptcha"
        Me.pbCaptcha.Size = New System.Drawing.Size(210, 55)
        Me.pbCaptcha.TabIndex = 2
        Me.pbCaptcha.TabStop = False
        '
        'btnRecaptcha
        '
        Me.btnRecaptcha.BackColor = System.Drawing.Color.Transparent
        Me.btnRecaptcha.BackgroundImage = My.Resources.Resources.recaptcha
        Me.btnRecaptcha.FlatAppearance.BorderSize = 0
        Me.btnRecaptcha.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRecaptcha.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.btnRecaptcha.Location = New System.Drawing.Point(149, 190)
        Me.btnRecaptcha.Margin = New System.Windows.Forms.Padding(0)
        Me.btnRecaptcha.Name = "btnRecaptcha"
        Me.btnRecaptcha.Size = New System.Drawing.Size(46, 26)
        Me.btnRecaptcha.TabIndex = 3
        Me.btnRecaptcha.UseVisualStyleBackColor = False
        '
        'txtCaptcha
        '
        Me.txtCaptcha.BackColor = System.Drawing.Color.White
        Me.txtCaptcha.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.txtCaptcha.Location = New System.Drawing.Point(70, 234)
        Me.txtCaptcha.Margin = New System.Windows.Forms.Padding(2)
        Me.txtCaptcha.Name = "txtCaptcha"
        Me.txtCaptcha.Size = New System.Drawing.Size(210, 20)
        Me.txtCaptcha.TabIndex = 4
        '
        'lblCaptcha
        '
        Me.lblCaptcha.AutoSize = True
        Me.lblCaptcha.BackColor = System.Drawing.Color.Transparent
        Me.lblCaptcha.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblCaptcha.Location = New System.Drawing.Point(86, 219)
        Me.lblCaptcha.Name = "lblCaptcha"
        Me.lblCaptcha.Size = New System.Drawing.Size(170, 12)
        Me.lblCaptcha.TabIndex = 9
        Me.lblCaptcha.Text = "Please enter the captcha string below:"
        '
        'btnSignup
        '
        Me.btnSignup.BackColor = System.Drawing.Color.Transparent
        Me.btnSignup.BackgroundImage = My.Resources.Resources.btn_in_sml
        Me.btnSignup.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSignup.FlatAppearance.BorderSize = 0
        Me.btnSignup.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnSignup.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnSignup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSignup.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.btnSignup.Location = New System.Drawing.Point(30, 268)
        Me.btnSignup.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSignup.Name = "btnSignup"
        Me.btnSignup.Size = New System.Drawing.Size(126, 38)
        Me.btnSignup.TabIndex = 5
        Me.btnSignup.Text = "Signup"
        Me.btnSignup.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BackgroundImage = My.Resources.Resources.btn_in_sml
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.btnCancel.Location = New System.Drawing.Point(194, 268)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(126, 38)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblEmail.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblEmail.Location = New System.Drawing.Point(70, 52)
        Me.lblEmail.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(67, 12)
        Me.lblEmail.TabIndex = 12
        Me.lblEmail.Text = "Email Address:"
        '
        'lblConfirmEmail
        '
        Me.lblConfirmEmail.AutoSize = True
        Me.lblConfirmEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblConfirmEmail.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.lblConfirmEmail.Location = New System.Drawing.Point(70, 92)
        Me.lblConfirmEmail.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblConfirmEmail.Name = "lblConfirmEmail"
        Me.lblConfirmEmail.Size = New System.Drawing.Size(68, 12)
        Me.lblConfirmEmail.TabIndex = 13
        Me.lblConfirmEmail.Text = "Confirm Email:"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("Segoe UI", 7.8!)
        Me.lblTitle.Location = New System.Drawing.Point(144, 7)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(44, 13)
        Me.lblTitle.TabIndex = 14
        Me.lblTitle.Text = "Signup"
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.Transparent
        Me.pnlTop.Controls.Add(Me.lblTitle)
        Me.pnlTop.Location = New System.Drawing.Point(2, 2)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(2)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(346, 29)
        Me.pnlTop.TabIndex = 15
        '
        'Signup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = My.Resources.Resources.signup
        Me.ClientSize = New System.Drawing.Size(350, 329)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.lblConfirmEmail)
        Me.Controls.Add(Me.lblEmail)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSignup)
        Me.Controls.Add(Me.lblCaptcha)
        Me.Controls.Add(Me.txtCaptcha)
        Me.Controls.Add(Me.btnRecaptcha)
        Me.Controls.Add(Me.pbCaptcha)
        Me.Controls.Add(Me.txtConfirmEmail)
        Me.Controls.Add(Me.txtEmail)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "Signup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Signup"
        CType(Me.pbCaptcha, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtConfirmEmail As System.Windows.Forms.TextBox
    Friend WithEvents pbCaptcha As System.Windows.Forms.PictureBox
    Friend WithEvents btnRecaptcha As System.Windows.Forms.Button
    Friend WithEvents txtCaptcha As System.Windows.Forms.TextBox
    Friend WithEvents lblCaptcha As System.Windows.Forms.Label
    Friend WithEvents btnSignup As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents lblConfirmEmail As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
End Class
