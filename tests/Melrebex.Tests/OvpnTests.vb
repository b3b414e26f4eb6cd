Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading

Public Class OvpnTests

    Public Sub New()
        ' Enter only asserts that the working folder is tests/work, which FindRepo sets when the
        ' Ui module first loads; every relative path these tests delete or read depends on that.
        Enter()
    End Sub

    ''' <summary>
    ''' Reads each /proc entry's comm file and looks for the name openvpn.exe; entries with no
    ''' readable comm, or processes that end between the listing and the read, throw and count as no
    ''' match.
    ''' </summary>
    Private Shared Function OpenVpnRuns() As Boolean
        Return Directory.GetDirectories("/proc").Any(Function(process)
                                                         Try
                                                             Return File.ReadAllText(Path.Combine(process, "comm")).Trim() = "openvpn.exe"
                                                         Catch ex As Exception
                                                             Return False
                                                         End Try
                                                     End Function)
    End Function

    <Fact>
    Public Sub OvpnConnectsShowsTrafficAndDisconnectsThroughOpenVpn()
        FreshStart()
        Dim account As AccountInfo = NewAccount()
        ' A password may hold a space.
        Assert.True(New Melrebex.ElriNor.ElriNor().ChangePassword(Utils.Encrypt(account.Username), Utils.Encrypt(account.Password), Utils.Encrypt("my password")))
        ' Only the changed password is stored, so reaching Connected shows that the new password,
        ' space included, was the one used.
        Configs.StoreAccount(New AccountInfo With {.Username = account.Username, .Password = "my password"})
        Configs.SetSelectedMode("OVPN")
        Dim main As Main = ShowMain()
        Click(main, "btnConnect")
        ' The first connect gets 60 seconds rather than WaitFor's default 20, allowing for OpenVPN
        ' to start and negotiate.
        Assert.True(WaitFor(Function() Text(main, "lblStatus") = "Connected", 60))
        Assert.True(WaitFor(Function() Text(main, "lblBytesReceived").EndsWith(" KB")))
        Click(main, "btnConnect")
        Assert.True(WaitFor(Function() Text(main, "lblStatus") = "Disconnected"))
        ' A Disconnected label is not enough: the openvpn.exe process must also be gone.
        Assert.True(WaitFor(Function() Not OpenVpnRuns()))
        Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub AWrongPasswordEndsInThePasswordMessageAndOpenVpnEnds()
        FreshStart()
        Configs.StoreAccount(New AccountInfo With {.Username = NewAccount().Username, .Password = "wrong"})
        Configs.SetSelectedMode("OVPN")
        Dim main As Main = ShowMain()
        ' Post rather than Click: the click ends in a modal message, and Run would block until
        ' that message closed.
        Post(Sub() Find(Of Button)(main, "btnConnect").PerformClick())
        ' The message is answered once OpenVPN has ended, so its Disconnected notice arrives while
        ' the message is open.
        Dim message As Form = OpenDialog("MSG")
        Assert.True(WaitFor(Function() Not OpenVpnRuns()))
        ' The pause lets the Disconnected notice arrive while the message is still open, so the
        ' text check below runs after that notice.
        Thread.Sleep(3000)
        Assert.Equal("Username and/or Password Error.", Text(message, "lblMessage"))
        Dismiss(message, "btnOK")
        Assert.True(WaitFor(Function() Text(main, "lblStatus") = "Disconnected"))
        ' After the message is dismissed, both the server and type lists must be enabled again so
        ' another connect can be set up.
        Assert.True(Run(Function() Find(Of ComboBox)(main, "cmbServers").Enabled AndAlso Find(Of ComboBox)(main, "cmbType").Enabled))
        Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub ProcessMessageFollowsOpenVpnsManagementLines()
        ' Every instance from make subscribes into this one list, so it records events in order
        ' across instances.
        Dim raised As New List(Of String)
        ' Port 0 lets the system pick a free port, which LocalEndpoint then reports; the listener
        ' never accepts, so clients only queue on it.
        Dim management As New TcpListener(IPAddress.Loopback, 0)
        management.Start()
        ' An ovpn as StartOpening and Open leave it: a login timer and a management connection.
        Dim make = Function()
                       Dim vpn As New ovpn()
                       vpn.client = New TcpClient()
                       vpn.client.Connect(CType(management.LocalEndpoint, IPEndPoint))
                       ' stream and authTimer are private, so they are set by reflection; if a
                       ' name no longer matches, GetField returns Nothing and the SetValue call
                       ' throws.
                       GetType(ovpn).GetField("stream", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(vpn, vpn.client.GetStream())
                       GetType(ovpn).GetField("authTimer", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(vpn, New Timers.Timer(5000))
                       AddHandler vpn.UserPasswordError, Sub() raised.Add("UserPasswordError")
                       AddHandler vpn.CouldNotConnect, Sub() raised.Add("CouldNotConnect")
                       AddHandler vpn.Connected, Sub() raised.Add("Connected")
                       AddHandler vpn.Disconnected, Sub() raised.Add("Disconnected")
                       Return vpn
                   End Function
        ' Builds a STATE line with the state name in its second field, ended by a carriage return.
        Dim state = Function(name As String) ">STATE:1797353039," & name & ",,,,,," & vbCr

        ' A failed verification returns True and raises UserPasswordError; a second,
        ' never-connected instance then raises CouldNotConnect on RECONNECTING.
        Assert.True(make().ProcessMessage(">PASSWORD:Verification Failed: 'Auth'" & vbCr))
        make().ProcessMessage(state("RECONNECTING"))
        Assert.Equal({"UserPasswordError", "CouldNotConnect"}, raised)
        raised.Clear()

        Dim connected As ovpn = make()
        connected.ProcessMessage(state("CONNECTED"))
        ' Once connected, three RECONNECTING lines raise nothing; the fourth raises Disconnected.
        For i As Integer = 1 To 3
            connected.ProcessMessage(state("RECONNECTING"))
        Next
        Assert.Equal({"Connected"}, raised)
        connected.ProcessMessage(state("RECONNECTING"))
        Assert.Equal({"Connected", "Disconnected"}, raised)
        raised.Clear()

        Dim exiting As ovpn = make()
        exiting.ProcessMessage(state("CONNECTED"))
        exiting.ProcessMessage(state("EXITING"))
        ' EXITING after CONNECTED raises Disconnected, while EXITING on an instance that never
        ' connected raises CouldNotConnect.
        make().ProcessMessage(state("EXITING"))
        Assert.Equal({"Connected", "Disconnected", "CouldNotConnect"}, raised)

        Dim counting As ovpn = make()
        counting.ProcessMessage(">BYTECOUNT:5000,3000" & vbCr)
        ' GetBytesStatus gives both counts as Long in the line's order: 5000 then 3000.
        Assert.Equal(New Object() {5000L, 3000L}, counting.GetBytesStatus().ToArray())
        management.Stop()
    End Sub

End Class
