Public Class StartTests

    Public Sub New()
        Enter()
    End Sub

    <Fact>
    Public Sub MainStartsWithTheServiceServersOnPptpAndDisconnected()
        File.Delete("settings.inf")
        Dim main As Form = MyForm("Main")
        Run(Sub() main.Show())
        Assert.True(WaitFor(Function() Find(Of ComboBox)(main, "cmbServers").Items.Count = 3))
        Run(Sub()
                Assert.Equal("US-NewYork", Find(Of ComboBox)(main, "cmbServers").SelectedItem)
                Assert.Equal("PPTP", Find(Of ComboBox)(main, "cmbType").SelectedItem)
                Assert.Equal("Disconnected", Find(Of Label)(main, "lblStatus").Text)
            End Sub)
        Run(Sub() main.Close())
    End Sub

End Class
