''' <summary>
''' Checks a first start and the settings behind it: the servers, type and status Main starts with
''' when the account service answers and when it does not, how Configs writes settings.inf and reads
''' it back through CheckConfigFile, rebuilding it when missing or unreadable, the servers checksum
''' flag, and Main's close and minimise handlers and About's site link. Private handlers are called
''' by reflection through CallPrivate; any that open a modal dialog are started with Post, after
''' which OpenDialog waits for the dialog and Dismiss answers it. Most tests begin with FreshStart,
''' while the first only deletes settings.inf and the About test needs neither.
''' </summary>
Public Class StartTests

    Public Sub New()
        Enter()
    End Sub

    <Fact>
    Public Sub MainStartsWithTheServiceServersOnPptpAndDisconnected()
        File.Delete("settings.inf")
        Dim main As Form = MyForm("Main")
        Run(Sub() main.Show())
        ' The server list fills after Show returns, so its count is polled rather than read once.
        Assert.True(WaitFor(Function() Find(Of ComboBox)(main, "cmbServers").Items.Count = 3))
        Run(Sub()
                ' On a first start the first of the three servers and PPTP are selected, and
                ' nothing is connected.
                Assert.Equal("US-NewYork", Find(Of ComboBox)(main, "cmbServers").SelectedItem)
                Assert.Equal("PPTP", Find(Of ComboBox)(main, "cmbType").SelectedItem)
                Assert.Equal("Disconnected", Find(Of Label)(main, "lblStatus").Text)
            End Sub)
        Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub MainStartsDisconnectedWithNoServersWhenTheServiceCannotBeReached()
        FreshStart()
        ' FreshStart's CheckConfigFile has just written settings.inf with the servers, so deleting
        ' it again leaves Main nothing stored to fall back on.
        File.Delete("settings.inf")
        ' The default address points at a port where nothing answers, and is put back in Finally
        ' even if an assert fails.
        WithTheDefaultServiceDown(Sub()
                                      Dim main As Main = ShowMain()
                                      Assert.Equal("Disconnected", Text(main, "lblStatus"))
                                      Assert.Equal(0, Run(Function() Find(Of ComboBox)(main, "cmbServers").Items.Count))
                                      Run(Sub() main.Close())
                                  End Sub)
    End Sub

    <Fact>
    Public Sub AMissingOrUnreadableSettingsFileIsWrittenAfreshFromTheService()
        FreshStart()
        Dim address As String = New Melrebex.ElriNor.ElriNor().Url
        ' The selected address is the service's own Url, and it is also among the stored service
        ' addresses.
        Assert.Equal(address, Configs.GetSelectedURL())
        Assert.Contains(address, Configs.GetServiceURL())
        Assert.Equal("PPTP", Configs.GetSelectedMode())
        Assert.Equal("", Configs.GetAccount().Username)
        Assert.Equal("", Configs.GetAccount().Password)
        Assert.Equal({"US-NewYork", "DE-Frankfurt", "GB-London"}, Configs.GetServers().Select(Function(s) s.ServerName))
        Assert.Equal("US-NewYork", Configs.GetSelectedServer())
        ' Right after a fresh write, the stored servers match the service, so the checksum flag is
        ' True.
        Assert.True(Main.IsValidServersCheckSum)

        Configs.SetSelectedMode("OVPN")
        File.WriteAllText("settings.inf", "not the settings")
        ' Contents that are not valid settings make CheckConfigFile write the file afresh, so the
        ' OVPN choice is lost and the mode is back to PPTP.
        Run(Sub() Configs.CheckConfigFile())
        Assert.Equal("PPTP", Configs.GetSelectedMode())
    End Sub

    <Fact>
    Public Sub SettingsGoThroughSettingsInfAndAreReadOnTheNextStart()
        FreshStart()
        Configs.SetSelectedMode("L2TP")
        Configs.SetSelectedServer("GB-London")
        Configs.StoreAccount(New AccountInfo With {.Username = "a@example.com", .Password = "p<&>"})
        Configs.SetServers(New List(Of ServerInfo) From {New ServerInfo With {.ServerName = "FR-Paris", .HostName = "localhost", .Country = "France", .Secret = ""}})
        Configs.SetServiceURLs(New List(Of ServiceURLInfo) From {New ServiceURLInfo With {.Id = 1, .ServiceUrl = "http://localhost:1/"}, New ServiceURLInfo With {.Id = 2, .ServiceUrl = "http://localhost:2/"}})
        Configs.SetServersCheckSum("sum")

        ' The stored values do not appear as plain text in settings.inf, while LoadConfig gives
        ' back XML beginning with <Config>.
        Assert.DoesNotContain("GB-London", File.ReadAllText("settings.inf"))
        Assert.StartsWith("<Config>", Melrebex.IO.LoadConfig())
        Run(Sub() Configs.CheckConfigFile())
        Assert.Equal("L2TP", Configs.GetSelectedMode())
        Assert.Equal("GB-London", Configs.GetSelectedServer())
        ' A password holding <, & and > must survive the XML round trip unchanged.
        Assert.Equal("p<&>", Configs.GetAccount().Password)
        Assert.Equal("France", Configs.GetServers().Single().Country)
        ' Both service addresses come back in the order they were stored.
        Assert.Equal({"http://localhost:1/", "http://localhost:2/"}, Configs.GetServiceURL())
        Assert.Equal("sum", Configs.GetServersCheckSum())
    End Sub

    <Fact>
    Public Sub TheServersCheckSumFlagSaysWhetherTheStoredServersAreTheServices()
        FreshStart()
        Assert.True(Main.IsValidServersCheckSum)
        Configs.SetServersCheckSum("an older list")
        Run(Sub() Configs.CheckConfigFile())
        ' Once the stored checksum differs from the service's, rereading the settings clears the
        ' flag.
        Assert.False(Main.IsValidServersCheckSum)
    End Sub

    <Fact>
    Public Sub TheCloseBoxAsksAndOnlyYesClosesTheProgram()
        FreshStart()
        Dim main As Form = MyForm("Main")
        Run(Sub() main.Show())
        Post(Sub() CallPrivate(main, "pnlClose_Click", Nothing, EventArgs.Empty))
        Dismiss(OpenDialog("ConfirmMSG"), "btnNo")
        ' After No, Main is still there and no ConfirmMSG remains open; both are checked in one
        ' call on the forms thread.
        Assert.False(Run(Function() main.IsDisposed OrElse Application.OpenForms.Cast(Of Form).Any(Function(f) f.Name = "ConfirmMSG")))

        Post(Sub() CallPrivate(main, "pnlClose_Click", Nothing, EventArgs.Empty))
        Dismiss(OpenDialog("ConfirmMSG"), "btnYes")
        ' After Yes, Main is disposed, not merely hidden.
        Assert.True(WaitFor(Function() main.IsDisposed))
    End Sub

    <Fact>
    Public Sub TheMinimiseBoxMinimisesMainAndTheTrayIconsDoubleClickBringsItBack()
        FreshStart()
        Dim main As Form = ShowMain()
        CallPrivate(main, "pnlMinimize_Click", Nothing, EventArgs.Empty)
        Assert.True(WaitFor(Function() main.WindowState = FormWindowState.Minimized))
        ' A paint while minimised must leave the state as it is.
        Run(Sub() main.Refresh())
        ' The 2-second wait must time out: the window stays minimised for the whole interval.
        Assert.False(WaitFor(Function() main.WindowState <> FormWindowState.Minimized, 2))
        ' A left-button double click (two clicks) on the tray icon restores the normal window
        ' state.
        CallPrivate(main, "niMiddle_MouseDoubleClick", Nothing, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
        Assert.True(WaitFor(Function() main.WindowState = FormWindowState.Normal))
        Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub AboutsSiteLinkHandsItsAddressToTheBrowserAndTheDialogStays()
        Dim browser As String = Path.Combine(Work, "browser.sh")
        ' The script writes its first argument and a newline to opened.txt; the test expects the
        ' link to reach it through the BROWSER variable.
        File.WriteAllText(browser, "#!/bin/sh" & vbLf & "echo ""$1"" > opened.txt" & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & browser).WaitForExit()
        ' Clears the result of an earlier run so only this click can make the file.
        File.Delete("opened.txt")
        Environment.SetEnvironmentVariable("BROWSER", browser)
        Dim about As Form = MyForm("About")
        ' ShowDialog blocks until the dialog closes, so it is posted and the test waits for the
        ' dialog instead.
        Post(Sub() about.ShowDialog())
        OpenDialog("About")
        Run(Sub()
                Dim link As LinkLabel = Find(Of LinkLabel)(about, "lnklblMiddleSite")
                ' OnLinkClicked is not public, so it is invoked by reflection with the label's
                ' first link, as a real click would raise it.
                GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
            End Sub)
        ' Waits for the newline that ends the script's output, so the file is complete before its
        ' address is compared.
        Assert.True(WaitFor(Function() File.Exists("opened.txt") AndAlso File.ReadAllText("opened.txt").Contains(vbLf)))
        Assert.Equal("https://www.vpn-provider.example", File.ReadAllText("opened.txt").Trim())
        ' Following the link must not close About; btnClose then ends the dialog.
        Assert.True(Run(Function() about.Visible))
        Dismiss(about, "btnClose")
    End Sub

End Class
