''' <summary>
''' A borderless message box: the text in the given colour with an OK button.
''' </summary>
Public Class MSG

    ''' <summary>
    ''' One position for the form, handed to Utils.TopMouseMove by both the top panel and the title
    ''' label handlers.
    ''' </summary>
    Private mPrevPos As Point

    Public Sub ShowMessage(ByVal Title As String, ByVal Message As String, ByVal MessageColor As Color)
        lblTitle.Text = Title
        lblMessage.Text = Message
        lblMessage.ForeColor = MessageColor
        ' Centred only after the texts are set, so the position is worked out from the new text.
        Utils.CentralizeControl(Me, lblTitle)
        Utils.CentralizeControl(Me, lblMessage)
        ' Blocks until btnOK closes the form.
        ShowDialog()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Close()
    End Sub

    Private Sub pnlTop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTop.MouseMove
        Utils.TopMouseMove(e, Me, mPrevPos)
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        Utils.TopMouseMove(e, Me, mPrevPos)
    End Sub
End Class
