' Connector hides two connection paths behind one set of events. One is a DotRas dial through the
' melrebex.dat phonebook. The other is the ovpn object, used when the entry name contains "OVPN".
' Connect picks the path, stores the credentials and starts the connection. On the RAS path,
' StateChanged reports are mapped to Connected, Disconnected, CouldNotConnect and PasswordError by
' flags that count repeated states within one dial. When a dial reaches Connected, its connection
' is captured and a watcher is armed so a later drop raises Disconnected. GetStatistics and
' Disconnect branch on IsOVPN, so they follow whatever the last Connect chose.
Imports DotRas
Imports System.Net
Public Class Connector
    Private WithEvents Dialer As New RasDialer
    Private WithEvents objConnectionWatcher As New RasConnectionWatcher
    ''' <summary>
    ''' One credential object is reused; Connect overwrites both fields on every call, but only the
    ''' RAS path hands it to the dialer.
    ''' </summary>
    Private cred As New NetworkCredential
    ''' <summary>
    ''' Stays Nothing until a dial reports Connected; Disconnect uses that to choose between
    ''' cancelling the dial and hanging up.
    ''' </summary>
    Private objConnection As RasConnection
    Public Event Connected()
    Public Event Disconnected()
    Public Event CouldNotConnect()
    Public Event PasswordError()
    ''' <summary>
    ''' Armed by the first ConnectDevice report; a second report raises CouldNotConnect and disarms
    ''' it.
    ''' </summary>
    Private DeviceConnecting As Boolean = False
    Private Auth As Boolean = False
    Private PortOpened As Boolean = False
    Public WithEvents objOVPN As New ovpn
    Public IsOVPN As Boolean = False
    Public Sub New()
        Dialer.PhoneBookPath = "melrebex.dat"
    End Sub
    ''' <summary>
    ''' Each branch handles one state and exits at once; any state not tested here is ignored.
    ''' </summary>
    Private Sub Dialer_StateChanged(ByVal sender As Object, ByVal e As StateChangedEventArgs) Handles Dialer.StateChanged
        If e.State = RasConnectionState.PortOpened Then
            ' PortOpened is set on the first report of this state in a dial; Connect clears it, so
            ' a later report in the same dial raises CouldNotConnect.
            If PortOpened = True Then
                RaiseEvent CouldNotConnect()
            Else
                PortOpened = True
            End If
            Exit Sub
        End If

        If e.State = RasConnectionState.AuthProject Then
            Auth = False
            Exit Sub
        End If

        If e.State = RasConnectionState.Projected Then
            Auth = False
            Exit Sub
        End If


        If e.State = RasConnectionState.Authenticated Then
            Auth = False
            Exit Sub
        End If

        If e.State = RasConnectionState.AuthNotify Then
            ' The first report arms Auth and a second one raises PasswordError. AuthProject,
            ' Authenticated and Projected clear the flag in between, so only two reports with none
            ' of those states between them count.
            If Auth = True Then
                Auth = False
                RaiseEvent PasswordError()
            Else
                Auth = True
            End If
            Exit Sub
        End If

        ' With the flag cleared on failure, a third ConnectDevice report arms it again. So reports
        ' one to four give arm, fail, arm, fail.
        If e.State = RasConnectionState.ConnectDevice Then
            If DeviceConnecting = True Then
                DeviceConnecting = False
                RaiseEvent CouldNotConnect()
            Else
                DeviceConnecting = True
            End If
            Exit Sub
        End If

        If e.State = RasConnectionState.Connected Then
            ' The same handle feeds both the stored connection and the watcher, so statistics,
            ' hang-up and drop detection all refer to this one link.
            objConnection = RasConnection.GetActiveConnectionByHandle(e.Handle)
            objConnectionWatcher.Handle = e.Handle
            objConnectionWatcher.EnableRaisingEvents = True
            RaiseEvent Connected()
            Exit Sub
        End If
        If e.State = RasConnectionState.Disconnected Then
            RaiseEvent Disconnected()
            Exit Sub
        End If

    End Sub


    Private Sub ConnectionWatcher_Disconnected(ByVal sender As Object, ByVal e As RasConnectionEventArgs) Handles objConnectionWatcher.Disconnected
        RaiseEvent Disconnected()
    End Sub

    ''' <summary>
    ''' The RAS path reads objConnection, calling GetConnectionStatistics twice, so the two counts
    ''' come from separate snapshots. The OVPN path expects received bytes at index 0 and sent bytes
    ''' at index 1. Any exception, including no connection yet or a short list, returns Nothing, so
    ''' callers must check for it.
    ''' </summary>
    Public Function GetStatistics() As Stats
        Try
            Dim myStats As New Stats
            If IsOVPN = False Then
                myStats.BytesReceived = objConnection.GetConnectionStatistics.BytesReceived
                myStats.BytesSent = objConnection.GetConnectionStatistics.BytesTransmitted
            Else
                Dim myArray As ArrayList = objOVPN.GetBytesStatus
                myStats.BytesReceived = CLng(myArray.Item(0))
                myStats.BytesSent = CLng(myArray.Item(1))
            End If
            Return myStats
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Sub OVPNCouldNotConnect() Handles objOVPN.CouldNotConnect
        RaiseEvent CouldNotConnect()
    End Sub

    Public Sub Connect(ByVal VPN As VpnProperties)
        cred.UserName = VPN.Username
        cred.Password = VPN.Password
        Dialer.EntryName = VPN.EntryName
        SetIsOVPN(VPN)
        If IsOVPN = False Then
            Dialer.Credentials = cred
            ' A new dial starts with none of the last dial's states or its connection.
            PortOpened = False
            DeviceConnecting = False
            Auth = False
            objConnection = Nothing
            Dialer.DialAsync()
        Else
            OVPNConnect(VPN)
        End If
    End Sub

    Public Sub SetIsOVPN(ByVal VPN As VpnProperties)
        ' IndexOf is case-sensitive here: "Srv1-OVPN" selects OVPN, while "Srv1-ovpn" stays on
        ' RAS.
        If VPN.EntryName.IndexOf("OVPN") = -1 Then
            IsOVPN = False
        Else
            IsOVPN = True
        End If
    End Sub
    Public Sub OVPNConnect(ByVal VPN As VpnProperties)
        ' The host is the selected server's host name with an "ov-" prefix, e.g. "vpn1" becomes
        ' "ov-vpn1". If no server matches, the lookup gives Nothing and only "ov-" is passed.
        objOVPN.Connect("ov-" & GetSelectedHostName(), 1525, VPN.Username, VPN.Password)
    End Sub

    Public Sub OVPNPasswordError() Handles objOVPN.UserPasswordError
        RaiseEvent PasswordError()
    End Sub

    Public Sub OVPNConnected() Handles objOVPN.Connected
        RaiseEvent Connected()
    End Sub
    Public Sub OVPNDisconnected() Handles objOVPN.Disconnected
        ' The ovpn object is closed before the event is raised, so listeners react after it is
        ' shut.
        objOVPN.Close()
        RaiseEvent Disconnected()
    End Sub
    ''' <summary>
    ''' Servers are matched by exact ServerName against the selected name, and the first match wins.
    ''' </summary>
    Public Function GetSelectedHostName() As String
        Dim myServers As List(Of ServerInfo) = Configs.GetServers
        Dim selected As String = Configs.GetSelectedServer
        For Each myServer As ServerInfo In myServers
            If selected = myServer.ServerName Then
                Return myServer.HostName
            End If
        Next
        Return Nothing
    End Function
    Public Sub Disconnect(ByVal VPN As VpnProperties)
        ' The branch follows IsOVPN as set by the last Connect. A dial that has not connected yet
        ' has no connection, so it is cancelled.
        If IsOVPN = False Then
            If objConnection Is Nothing Then Dialer.DialAsyncCancel() Else objConnection.HangUp()
        Else
            objOVPN.Disconnect()
        End If

    End Sub

End Class
