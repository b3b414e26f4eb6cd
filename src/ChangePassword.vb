''' <summary>
''' A dialog that changes the signed-in account's password through the web service at the selected
''' URL and keeps the stored account in step. On save, it first checks that the new and confirm
''' boxes match. It then sends the encrypted username, current password and new password, and on
''' success writes the new password back through Configs. Pressing Enter steps focus from the
''' current box to the new box to the confirm box, and Enter in the confirm box runs the save.
''' Dragging the top panel or the title label moves the form, with both handlers sharing one stored
''' position.
''' </summary>
Public Class ChangePassword

    ''' <summary>
    ''' Passed by both the top panel and title mouse-move handlers to Utils.TopMouseMove, so a drag
    ''' over either one uses the same value.
    ''' </summary>
    Private mPrevPos As Point

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.txtCurrentPassword.Text = ""
        Me.txtNewPassword.Text = ""
        Me.txtConfirmPassword.Text = ""
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Both buttons stay disabled while the call runs, and every branch below turns them back
        ' on.
        Me.btnCancel.Enabled = False
        Me.btnSave.Enabled = False

        ' Two empty boxes count as a match, so an empty new password is sent to the service.
        If (Me.txtNewPassword.Text = Me.txtConfirmPassword.Text) Then
            Dim _services As New ElriNor.ElriNor
            Dim _account As AccountInfo = Configs.GetAccount()
            Dim _changed As Boolean = False
            _services.Url = Configs.GetSelectedURL

            ' A call that fails, for example with the network down, counts as a refusal.
            Try
                _changed = _services.ChangePassword(Utils.Encrypt(_account.Username), Utils.Encrypt(Me.txtCurrentPassword.Text), Utils.Encrypt(Me.txtNewPassword.Text))
            Catch ex As Exception
            End Try
            If (_changed) Then
                ' The account keeps the new password as typed, not the encrypted form sent to the
                ' service.
                _account.Password = txtNewPassword.Text
                Configs.StoreAccount(_account)
                MSG.ShowMessage("Change Password", "Password Successfully Changed.", Color.Green)
                Me.txtCurrentPassword.Text = ""
                Me.txtNewPassword.Text = ""
                Me.txtConfirmPassword.Text = ""
                Me.btnCancel.Enabled = True
                Me.btnSave.Enabled = True
                Me.Close()
            Else
                ' Reached both on a refusal and on a swallowed exception.
                MSG.ShowMessage("Error", "The provided information probably the" & vbCrLf & " current password is not correct.", Color.Red)
                Me.btnCancel.Enabled = True
                Me.btnSave.Enabled = True
            End If
        Else
            MSG.ShowMessage("Error", "Your New Passwords Doesn't Match.", Color.Red)
            Me.btnCancel.Enabled = True
            Me.btnSave.Enabled = True
        End If
    End Sub

    Private Sub ChangePassword_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblEmail.Text = Configs.GetAccount().Username

        For Each _c As Control In Me.Controls
            ' Buttons keep their designer position, and every other control is centred.
            If (_c.GetType() IsNot GetType(Button)) Then
                Utils.CentralizeControl(Me, _c)
            End If
        Next

        txtNewPassword.Focus()
    End Sub

    Private Sub txtCurrentPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCurrentPassword.KeyPress
        If (e.KeyChar = Chr(13)) Then
            txtNewPassword.Focus()
        End If
    End Sub

    Private Sub txtConfirmPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConfirmPassword.KeyPress
        If (e.KeyChar = Chr(13)) Then
            ' The save handler ignores its sender and event arguments, so passing Nothing is
            ' harmless.
            btnSave_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub txtNewPassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNewPassword.KeyPress
        If (e.KeyChar = Chr(13)) Then
            txtConfirmPassword.Focus()
        End If
    End Sub

    Private Sub pnlTop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTop.MouseMove
        Utils.TopMouseMove(e, Me, mPrevPos)
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        Utils.TopMouseMove(e, Me, mPrevPos)
    End Sub

End Class
