' A signup dialog that shows a generated captcha and checks the typed captcha and the two email
' entries. It then sends the encrypted email to the ElriNor service at the configured URL and
' reports the outcome in a message box. Recaptcha sets the shared CaptchaStr and the picture
' together on load and after most failures, so the text checked matches the image shown. Pressing
' Enter moves focus from email to confirmation to captcha and finally runs the signup handler.
Imports Melrebex.ElriNor

Public Class Signup
    Dim CaptchaStr As String
    Dim mPrevPos As Point

    Private Sub btnRecaptcha_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecaptcha.Click
        Recaptcha()
    End Sub

    Public Sub Recaptcha()
        ' Takes the first six characters of a new GUID's text form, which are hex digits, and
        ' upper-cases them, giving for example "3F2A9C".
        CaptchaStr = Guid.NewGuid().ToString().Substring(0, 6).ToUpper()
        Dim ci As New CaptchaImage(CaptchaStr, 210, 55)
        pbCaptcha.Image = ci.Image
        ' Clears the old answer so it is not submitted against the new image.
        txtCaptcha.Text = ""
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Mono's ShowDialog never returns for a form disposed while shown: it is disposed after closing.
        Me.Close()
        ' Dispose is queued to run after Close has returned, rather than called while the form is
        ' still shown.
        Me.BeginInvoke(New MethodInvoker(AddressOf Dispose))
    End Sub

    Private Sub Signup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Recaptcha()
    End Sub

    Private Sub btnSignup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSignup.Click
        Dim Connection As New ElriNor.ElriNor()
        Connection.Url = Configs.GetSelectedURL
        ' Both sides are upper-cased, so the captcha match ignores case. The captcha, matching
        ' emails and email format are all checked before any network call is made.
        If txtCaptcha.Text.ToUpper = CaptchaStr.ToUpper Then
            If txtEmail.Text = txtConfirmEmail.Text Then
                If IsEmailValid(txtEmail.Text) Then
                    ' A call that fails, for example with the network down, is an unknown error.
                    Dim Result As SignupMessages = SignupMessages.UnknownError
                    Try
                        ' If this call throws, Result keeps UnknownError from its initialisation.
                        Result = Connection.Signup(Encrypt(txtEmail.Text))
                    Catch ex As Exception
                    End Try
                    Select Case Result
                        Case SignupMessages.AlreadySignedUp
                            MSG.ShowMessage("Signup Error", "The email address is already signed up on our system, you " & vbNewLine & " may use the forgot password option in the Login Information form.", Color.Red)
                            ResetControls()
                        Case SignupMessages.EmailIsNotValid
                            MSG.ShowMessage("Error", "The email address is not valid.", Color.Red)
                            ResetControls()
                        ' No ResetControls here, so the entries and the captcha stay as they are
                        ' and the user can retry without retyping.
                        Case SignupMessages.UnknownError
                            MSG.ShowMessage("Error", "There was an error creating your account please try again later.", Color.Red)
                        Case SignupMessages.Successful
                            MSG.ShowMessage("Signup", "Your account has been successfully created and" & vbNewLine & " your password has been emailed to you.", Color.Green)
                            Me.Close()
                            ' Uses the same close-then-dispose order as Cancel.
                            Me.BeginInvoke(New MethodInvoker(AddressOf Dispose))
                    End Select
                Else
                    MSG.ShowMessage("Error", "The entered email address is not valid.", Color.Red)
                    ResetControls()
                End If
            Else
                MSG.ShowMessage("Error", "The entered email addresses are not the same.", Color.Red)
                ' The typed emails are kept, but a new captcha is issued and its box is cleared.
                Recaptcha()
                txtEmail.Focus()
            End If
        Else
            MSG.ShowMessage("Error", "The Entered Captcha is not correct.", Color.Red)
            Recaptcha()
            txtCaptcha.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Clears all three inputs and issues a new captcha. It is used when the email itself was
    ''' rejected.
    ''' </summary>
    Public Sub ResetControls()
        txtEmail.Text = ""
        txtConfirmEmail.Text = ""
        txtCaptcha.Text = ""
        Recaptcha()
        txtEmail.Focus()
    End Sub

    Private Sub txtEmail_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmail.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            txtConfirmEmail.Focus()
        End If
    End Sub

    Private Sub txtConfirmEmail_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConfirmEmail.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            txtCaptcha.Focus()
        End If
    End Sub

    Private Sub txtCaptcha_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCaptcha.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            ' Passes Nothing for sender and arguments, which the signup handler never reads.
            btnSignup_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub pnlTop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTop.MouseMove
        ' The panel and title handlers pass the same mPrevPos, so dragging from either area shares
        ' one stored position.
        TopMouseMove(e, Me, mPrevPos)
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        TopMouseMove(e, Me, mPrevPos)
    End Sub
End Class
