''' <summary>
''' A password-reset request form that asks for an email address and a six-character captcha drawn
''' as an image. The code is regenerated on load, on request and after every failed submit, so each
''' code can be tried only once. Submitting checks the captcha first, then the email format, and
''' only then calls Utils.ForgotPassword. On success the inputs are locked and the form closes
''' itself.
''' </summary>
Public Class ForgotPassword

    ''' <summary>
    ''' The only captcha answer accepted; each Recaptcha call overwrites it, so any older image
    ''' stops matching.
    ''' </summary>
    Private CaptchaStr As String

    Private Sub ForgotPassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Recaptcha()
    End Sub


    Sub Recaptcha()
        ' The GUID's first hyphen sits at index 8, so the first six characters are hex digits,
        ' upper-cased here: "3f2a9c1e-…" gives "3F2A9C".
        CaptchaStr = Guid.NewGuid.ToString.Substring(0, 6).ToUpper()
        Dim captcha As New CaptchaImage(CaptchaStr, 210, 55)
        pbCaptcha.Image = captcha.Image
        ' Cleared so that text typed for the previous image is not compared against the new code.
        txtCaptcha.Text = ""
    End Sub

    Private Sub btnSendPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendPassword.Click

        ' Both sides are upper-cased, so a typed "3f2a9c" matches "3F2A9C".
        If txtCaptcha.Text.ToUpper = CaptchaStr.ToUpper Then
            If Utils.IsEmailValid(txtEmail.Text) Then
                If Utils.ForgotPassword(txtEmail.Text) Then
                    lblError.Visible = True
                    lblError.ForeColor = Color.Green
                    MSG.ShowMessage("Change Password", "We have sent the password to your email.", Color.Black)
                    btnSendPassword.Enabled = False
                    txtCaptcha.Enabled = False
                    txtEmail.Enabled = False
                    btnRecaptcha.Visible = False
                    ' Mono's ShowDialog never returns for a form disposed while shown: it is disposed
                    ' after closing.
                    Close()
                    BeginInvoke(New MethodInvoker(AddressOf Dispose))
                Else
                    lblError.Visible = True
                    lblError.ForeColor = Color.Red
                    MSG.ShowMessage("Error", "There was an error or your email address is not correct.", Color.Red)
                    txtEmail.Focus()
                    ' A failed server request also spends the captcha.
                    Recaptcha()
                End If
            Else
                lblError.Visible = True
                lblError.ForeColor = Color.Red
                MSG.ShowMessage("Error", "The Email Address is not in a correct format.", Color.Red)
                Recaptcha()
                txtEmail.Focus()
            End If
        Else
            lblError.Visible = True
            MSG.ShowMessage("Captcha Error", "The captcha is not correct, please enter the correct captcha.", Color.Red)
            Recaptcha()
            txtCaptcha.Focus()
        End If

    End Sub

    Private Sub btnRecaptcha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecaptcha.Click
        Recaptcha()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
        BeginInvoke(New MethodInvoker(AddressOf Dispose))
    End Sub

    Private Sub txtEmail_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmail.KeyPress
        ' Enter in the email box moves on to the captcha box instead of submitting.
        If e.KeyChar = ChrW(Keys.Return) Then
            txtCaptcha.Focus()
        End If
    End Sub

    Private Sub txtCaptcha_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCaptcha.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            ' Enter here submits by calling the click handler directly; that handler reads neither
            ' sender nor e.
            btnSendPassword_Click(Nothing, Nothing)
        End If
    End Sub
End Class
