''' <summary>
''' Exercises the dial-up path: Main connecting over PPTP and back with traffic shown and byte
''' totals formatted, a connect with no stored account, a server whose host cannot resolve,
''' EntryManager's phonebook file melrebex.dat, and Connector's events for state changes and for
''' connects and disconnects in quick succession. The three Main tests begin with FreshStart and
''' drive the form through the Ui helpers on the single forms thread. The EntryManager test and the
''' dialling Connector test delete melrebex.dat themselves, and the state-change test feeds states
''' straight into Connector's private handler without a dial.
''' </summary>
Public Class RasTests

    Public Sub New()
        Enter()
    End Sub

    <Fact>
    Public Sub PptpConnectsShowsTrafficAndDisconnectsThroughMain()
        FreshStart()
        Configs.StoreAccount(New AccountInfo With {.Username = "a@example.com", .Password = "p"})
        ' No mode is set, so the PPTP default of a freshly written settings.inf is what gets
        ' dialled.
        Dim main As Main = ShowMain()
        Click(main, "btnConnect")
        Assert.True(WaitFor(Function() Text(main, "lblStatus") = "Connected"))
        Assert.Equal("Disconnect", Text(main, "btnConnect"))
        ' Loopback traffic moves the interface counters that the statistics report.
        Call New Net.WebClient().DownloadString(Utils.GetBrowserUrl("", ""))
        ' Any value but "0" passes, since the size of the response is not fixed.
        Assert.True(WaitFor(Function() Text(main, "lblBytesReceived") <> "0"))
        ' Totals of a thousand units and more, and where the group separator is not ",".
        Assert.Equal("1000.00 MB", main.GetBytesStr(1048576000))
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            ' 1572864 / 1048576 = 1.5; de-DE would write a decimal comma, so expecting "1.50"
            ' requires GetBytesStr to ignore the current culture.
            Assert.Equal("1.50 MB", main.GetBytesStr(1572864))
        Finally
            ' Restored in Finally so a failed assert cannot leave de-DE on the test thread for
            ' later tests.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try

        Click(main, "btnConnect")
        Assert.True(WaitFor(Function() Text(main, "lblStatus") = "Disconnected"))
        ' Disconnecting resets the received counter to "0" as well as the button text.
        Assert.Equal("0", Text(main, "lblBytesReceived"))
        Assert.Equal("Connect", Text(main, "btnConnect"))
        Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub ConnectWithNoAccountAsksForOneAndDialsNothingWithoutIt()
        FreshStart()
        Dim main As Main = ShowMain()
        Post(Sub() Find(Of Button)(main, "btnConnect").PerformClick())
        ' Cancelling the login dialog must leave Main exactly as before the click: Disconnected
        ' with the Connect caption.
        Dismiss(OpenDialog("LoginInformation"), "btnCancel")
        Assert.Equal("Disconnected", Text(main, "lblStatus"))
        Assert.Equal("Connect", Text(main, "btnConnect"))
        Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub AServerWhoseHostDoesNotResolveEndsInCouldNotConnect()
        FreshStart()
        Configs.StoreAccount(New AccountInfo With {.Username = "a@example.com", .Password = "p"})
        EntryManager.ClearEntries()
        ' Rewrites the entries with each server's name and secret but the reserved .invalid host,
        ' which never resolves, so entry names match what Main selects while every dial must fail.
        EntryManager.CreateEntries(Configs.GetServers().Select(Function(s) New ServerInfo With {.ServerName = s.ServerName, .HostName = "nohost.invalid", .Secret = s.Secret}).ToList())
        Dim main As Main = ShowMain()
        Post(Sub() Find(Of Button)(main, "btnConnect").PerformClick())
        Assert.Equal("Could not connect to server.", AnswerMessage())
        ' A failed dial ends in the Error status, not Disconnected.
        Assert.Equal("Error", Text(main, "lblStatus"))
        Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub EntryManagerWritesAnL2tpAndAPptpEntryForEveryServer()
        File.Delete("melrebex.dat")
        ' With melrebex.dat deleted, no entry is reported.
        Assert.False(EntryManager.RasHasEntry())
        Dim servers As New List(Of ServerInfo) From {
            New ServerInfo With {.ServerName = "US-A", .HostName = "a.example", .Secret = "s3cret"},
            New ServerInfo With {.ServerName = "DE-B", .HostName = "b.example", .Secret = ""}}
        Assert.True(EntryManager.CreateEntries(servers))
        ' Each server gives two lines, L2TP then PPTP, named server plus suffix; True and the
        ' secret appear only on the L2TP line of a server with a non-empty secret, so DE-B gets
        ' False and an empty field on both.
        Assert.Equal({"US-A-L2TP" & vbTab & "a.example" & vbTab & "L2tpOnly" & vbTab & "WAN Miniport (L2TP)" & vbTab & "True" & vbTab & "s3cret" & vbTab & "0",
                      "US-A-PPTP" & vbTab & "a.example" & vbTab & "PptpOnly" & vbTab & "WAN Miniport (PPTP)" & vbTab & "False" & vbTab & vbTab & "0",
                      "DE-B-L2TP" & vbTab & "b.example" & vbTab & "L2tpOnly" & vbTab & "WAN Miniport (L2TP)" & vbTab & "False" & vbTab & vbTab & "0",
                      "DE-B-PPTP" & vbTab & "b.example" & vbTab & "PptpOnly" & vbTab & "WAN Miniport (PPTP)" & vbTab & "False" & vbTab & vbTab & "0"},
                     File.ReadAllLines("melrebex.dat"))
        ' A second run finds the names taken.
        Assert.False(EntryManager.CreateEntries(servers))
        Assert.True(EntryManager.RasHasEntry())
        ' ClearEntries reports success and leaves no entry, so a later CreateEntries can start
        ' clean.
        Assert.True(EntryManager.ClearEntries())
        Assert.False(EntryManager.RasHasEntry())
    End Sub

    <Fact>
    Public Sub ConnectorReportsAPasswordErrorOnTwoAuthNotifiesAndCouldNotConnectOnTwoConnectDevices()
        Dim raised As New List(Of String)
        Dim connector As New Connector()
        AddHandler connector.PasswordError, Sub() raised.Add("PasswordError")
        AddHandler connector.CouldNotConnect, Sub() raised.Add("CouldNotConnect")
        For Each state As DotRas.RasConnectionState In {6, 10, 6, 14, 6, 18, 6}
            ' Each number is cast to RasConnectionState and passed to the private handler with no
            ' sender; none of these states may raise an event.
            CallPrivate(connector, "Dialer_StateChanged", Nothing, New DotRas.StateChangedEventArgs(state, IntPtr.Zero))
        Next
        Assert.Empty(raised)
        ' After that sequence, a single AuthNotify raises PasswordError.
        CallPrivate(connector, "Dialer_StateChanged", Nothing, New DotRas.StateChangedEventArgs(DotRas.RasConnectionState.AuthNotify, IntPtr.Zero))
        Assert.Equal({"PasswordError"}, raised)
        ' Two consecutive changes to state 2 add exactly one CouldNotConnect.
        For Each state As DotRas.RasConnectionState In {2, 2}
            CallPrivate(connector, "Dialer_StateChanged", Nothing, New DotRas.StateChangedEventArgs(state, IntPtr.Zero))
        Next
        Assert.Equal({"PasswordError", "CouldNotConnect"}, raised)
    End Sub

    <Fact>
    Public Sub AConnectorDialsAgainAfterAHangUpAndCancelsADialThatHasNotConnected()
        File.Delete("melrebex.dat")
        ' One server at localhost yields the entry US-A-PPTP dialled below.
        EntryManager.CreateEntries(New List(Of ServerInfo) From {New ServerInfo With {.ServerName = "US-A", .HostName = "localhost", .Secret = ""}})
        Dim raised As New List(Of String)
        Dim connector As New Connector()
        AddHandler connector.Connected, Sub() raised.Add("Connected")
        AddHandler connector.Disconnected, Sub() raised.Add("Disconnected")
        AddHandler connector.CouldNotConnect, Sub() raised.Add("CouldNotConnect")
        Dim vpn As New VpnProperties With {.EntryName = "US-A-PPTP", .Username = "a@example.com", .Password = "p"}
        connector.Connect(vpn)
        Assert.True(WaitFor(Function() raised.Count = 1))
        connector.Disconnect(vpn)
        ' Disconnecting and dialling again at once must give Disconnected and then a second
        ' Connected: three events in all.
        connector.Connect(vpn)
        Assert.True(WaitFor(Function() raised.Count = 3))
        Assert.Equal({"Connected", "Disconnected", "Connected"}, raised)
        connector.Disconnect(vpn)
        raised.Clear()

        connector.Connect(vpn)
        ' A Disconnect straight after Connect cancels a dial still in progress; 1.5 seconds later
        ' no Connected, Disconnected or CouldNotConnect may have been raised.
        connector.Disconnect(vpn)
        Threading.Thread.Sleep(1500)
        Assert.Empty(raised)
        ' A dial right after a cancelled one is reported alone.
        connector.Connect(vpn)
        connector.Disconnect(vpn)
        connector.Connect(vpn)
        Threading.Thread.Sleep(1500)
        ' Only the last dial's Connected appears; the cancelled dial before it adds nothing.
        Assert.Equal({"Connected"}, raised)
        ' Hangs up so no connection outlives the test.
        connector.Disconnect(vpn)
    End Sub

End Class
