' Dialog that collects an email and password and stores them through Configs only when
' Utils.IsEmailValid accepts the email, then closes. On load it stacks its controls under the
' centred description and fills in the stored username. Enter moves from the email box to the
' password box, then runs the save handler. Dragging the title label or the top panel moves the
' window.
Imports System.Windows.Forms
Public Class LoginInformation

    ''' <summary>
    ''' Drag state shared by both MouseMove handlers through Utils.TopMouseMove.
    ''' </summary>
    Private mPrevPos As Point

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim account As New AccountInfo
            account.Username = txtEmail.Text
            account.Password = txtPassword.Text
            If Utils.IsEmailValid(txtEmail.Text) Then
                Configs.StoreAccount(account)
                ' Remaining days are recalculated only when Main reports FoundaUrl, and only after
                ' the new account has been stored.
                If Main.FoundaUrl Then
                    Main.SetRemainingDays()
                End If
                Me.Close()

            Else
                MSG.ShowMessage("Error", "The Email address is not Valid.", Color.Red)

            End If
        Catch ex As Exception
            MSG.ShowMessage("Error", "The account information could not be saved.", Color.Red)
        End Try
    End Sub

    Private Sub LoginInformation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Utils.CentralizeControl(Me, lblDescription)
        Utils.CentralizeControl(Me, lnkForgotPassword)
        ' Each label sits 30 pixels below the control above it, and each box sits 20 pixels below
        ' its label. For example, with lblDescription.Top at 10, txtEmail lands at 60, txtPassword
        ' at 110, and the link at 140.
        lblEmail.Top = lblDescription.Top + 30
        txtEmail.Top = lblEmail.Top + 20
        lblPassword.Top = txtEmail.Top + 30
        txtPassword.Top = lblPassword.Top + 20
        lnkForgotPassword.Top = txtPassword.Top + 30
        Dim acc As AccountInfo = Configs.GetAccount
        If acc IsNot Nothing Then
            txtEmail.Text = acc.Username
        End If
        txtEmail.Focus()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Mono's ShowDialog never returns for a form disposed while shown: it is disposed after closing.
        Me.Close()
        Me.BeginInvoke(New MethodInvoker(AddressOf Dispose))
    End Sub

    Private Sub lnkForgotPassword_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkForgotPassword.LinkClicked
        Me.Close()
        ' Shown after this form closes, with this form's disposal queued the same way as in
        ' btnCancel_Click.
        ForgotPassword.ShowDialog()
        Me.BeginInvoke(New MethodInvoker(AddressOf Dispose))

    End Sub

    Private Sub txtEmail_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmail.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtPassword.Focus()
        End If
    End Sub

    Private Sub txtPassword_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPassword.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Passing Nothing is fine here because btnSave_Click reads neither its sender nor its
            ' event args.
            btnSave_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        Utils.TopMouseMove(e, Me, mPrevPos)
    End Sub

    Private Sub pnlTop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTop.MouseMove
        Utils.TopMouseMove(e, Me, mPrevPos)
    End Sub
End Class
