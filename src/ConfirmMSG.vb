''' <summary>
''' A borderless Yes/No question. Yes closes Main, and so the program, through Main's FormClosing,
''' which hangs up a live connection; No only closes this dialog.
''' </summary>
Public Class ConfirmMSG

    Private mPrevPos As Point

    Public Sub ShowMessage(ByVal Title As String, ByVal Message As String, ByVal MessageColor As Color)
        lblTitle.Text = Title
        lblMessage.Text = Message
        lblMessage.ForeColor = MessageColor
        Utils.CentralizeControl(Me, lblTitle)
        Utils.CentralizeControl(Me, lblMessage)
        If ShowDialog() = DialogResult.Yes Then
            Main.Close()
        End If
    End Sub

    Private Sub pnlTop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTop.MouseMove
        Utils.TopMouseMove(e, Me, mPrevPos)
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        Utils.TopMouseMove(e, Me, mPrevPos)
    End Sub
End Class
