''' <summary>
''' Implements a small dialog window. On load, each control it contains is passed to a shared helper
''' for centring. Its two link labels hand fixed addresses to an opening helper, and the close
''' button closes the form. Mouse movement over the top panel and the title label goes to one
''' helper, which shares the mPrevPos field.
''' </summary>
Public Class About
    Private mPrevPos As Point

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub lnklblMiddleSite_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnklblMiddleSite.LinkClicked
        Utils.OpenAddress("https://www.vpn-provider.example")
    End Sub

    Private Sub About_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each c As Control In Me.Controls
            Utils.CentralizeControl(Me, c)
        Next
    End Sub

    Private Sub lnkEmail_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkEmail.LinkClicked
        Utils.OpenAddress("mailto:support@vpn-provider.example")
    End Sub
    Private Sub pnlTop_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlTop.MouseMove
        Utils.TopMouseMove(e, Me, mPrevPos)
    End Sub
    Private Sub lblTitle_MouseMove(sender As Object, e As MouseEventArgs) Handles lblTitle.MouseMove
        Utils.TopMouseMove(e, Me, mPrevPos)
    End Sub
End Class
