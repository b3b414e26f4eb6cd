' Stand-in for DotRas' dialer and connection classes (Windows' RAS). No VPN server is reached:
' a dial succeeds when the entry is in the phonebook and its host resolves on this machine, and
' the statistics are this machine's real interface counters since the dial.
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Threading

Namespace DotRas

    ''' <summary>The states that the dial reports, in Windows' numbering.</summary>
    Public Enum RasConnectionState
        PortOpened = 1
        ConnectDevice = 2
        AuthNotify = 6
        AuthProject = 10
        Authenticated = 14
        Projected = 18
        Connected = 8192
        Disconnected = 8193
    End Enum

    Public Class StateChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property State As RasConnectionState
        Public ReadOnly Property Handle As IntPtr

        Public Sub New(ByVal state As RasConnectionState, ByVal handle As IntPtr)
            Me.State = state
            Me.Handle = handle
        End Sub
    End Class

    Public Class RasConnectionEventArgs
        Inherits EventArgs
    End Class

    Public Class RasLinkStatistics
        Public Property BytesReceived As Long
        Public Property BytesTransmitted As Long
    End Class

    Public Class RasDialer
        Public Property PhoneBookPath As String
        Public Property EntryName As String
        Public Property Credentials As NetworkCredential
        Public Event StateChanged(ByVal sender As Object, ByVal e As StateChangedEventArgs)
        ''' <summary>The dial in progress, one object per dial: a cancelled or earlier dial reports nothing more.</summary>
        Private current As Object

        ''' <summary>Returns at once; the states are reported from another thread.</summary>
        Public Sub DialAsync()
            Dim token As New Object
            current = token
            Dim worker As New Thread(Sub() Dial(token)) With {.IsBackground = True}
            worker.Start()
        End Sub

        ''' <summary>Stops the dial in progress: it reports no further state and makes no connection.</summary>
        Public Sub DialAsyncCancel()
            current = Nothing
        End Sub

        Private Sub Report(ByVal token As Object, ByVal state As RasConnectionState, Optional ByVal handle As IntPtr = Nothing)
            Thread.Sleep(100)
            If token IsNot current Then Return
            RaiseEvent StateChanged(Me, New StateChangedEventArgs(state, handle))
        End Sub

        Private Sub Dial(ByVal token As Object)
            Report(token, RasConnectionState.PortOpened)
            Report(token, RasConnectionState.ConnectDevice)
            Dim book As New RasPhoneBook
            book.Open(PhoneBookPath)
            Dim entry As RasEntry = book.Entries(EntryName)
            Dim resolves As Boolean = False
            Try
                resolves = entry IsNot Nothing AndAlso Dns.GetHostAddresses(entry.PhoneNumber).Length > 0
            Catch ex As Exception
            End Try
            If Not resolves Then
                ' A host that does not resolve reports ConnectDevice a second time and then
                ' nothing, with no error or completion raised, unlike DotRas, whose dial reports a
                ' failure with an error code.
                Report(token, RasConnectionState.ConnectDevice)
                Return
            End If
            Report(token, RasConnectionState.AuthNotify)
            Report(token, RasConnectionState.AuthProject)
            Report(token, RasConnectionState.Authenticated)
            Report(token, RasConnectionState.Projected)
            If token IsNot current Then Return
            Report(token, RasConnectionState.Connected, RasConnection.Open())
        End Sub
    End Class

    Public Class RasConnection
        Private Shared ReadOnly active As New Dictionary(Of IntPtr, RasConnection)
        Private Shared lastHandle As Integer
        Private handle As IntPtr
        Private startReceived, startSent As Long

        Friend Shared Function Open() As IntPtr
            Dim connection As New RasConnection
            Dim counters As RasLinkStatistics = ReadCounters()
            connection.startReceived = counters.BytesReceived
            connection.startSent = counters.BytesTransmitted
            SyncLock active
                lastHandle += 1
                connection.handle = New IntPtr(lastHandle)
                active(connection.handle) = connection
            End SyncLock
            Return connection.handle
        End Function

        Public Shared Function GetActiveConnectionByHandle(ByVal handle As IntPtr) As RasConnection
            SyncLock active
                Return If(active.ContainsKey(handle), active(handle), Nothing)
            End SyncLock
        End Function

        Private Shared Function ReadCounters() As RasLinkStatistics
            Dim counters As New RasLinkStatistics
            For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                Dim stats As IPv4InterfaceStatistics = nic.GetIPv4Statistics()
                counters.BytesReceived += stats.BytesReceived
                counters.BytesTransmitted += stats.BytesSent
            Next
            Return counters
        End Function

        Public Function GetConnectionStatistics() As RasLinkStatistics
            If GetActiveConnectionByHandle(handle) Is Nothing Then Throw New InvalidOperationException("The connection has been hung up.")
            Dim counters As RasLinkStatistics = ReadCounters()
            counters.BytesReceived -= startReceived
            counters.BytesTransmitted -= startSent
            Return counters
        End Function

        Public Sub HangUp()
            SyncLock active
                active.Remove(handle)
            End SyncLock
            RasConnectionWatcher.NotifyDisconnected(handle)
        End Sub
    End Class

    Public Class RasConnectionWatcher
        Private Shared ReadOnly watchers As New List(Of RasConnectionWatcher)
        Public Property Handle As IntPtr
        Public Event Disconnected(ByVal sender As Object, ByVal e As RasConnectionEventArgs)
        Private raising As Boolean

        Public Property EnableRaisingEvents As Boolean
            Get
                Return raising
            End Get
            Set(ByVal value As Boolean)
                raising = value
                SyncLock watchers
                    watchers.Remove(Me)
                    If value Then watchers.Add(Me)
                End SyncLock
            End Set
        End Property

        Private Sub OnDisconnected()
            RaiseEvent Disconnected(Me, New RasConnectionEventArgs())
        End Sub

        ''' <summary>
        ''' Raised only when HangUp is called in this program, on the thread that calls it; DotRas's
        ''' watcher is told by Windows of any disconnection, whatever its cause.
        ''' </summary>
        Friend Shared Sub NotifyDisconnected(ByVal handle As IntPtr)
            Dim watching As List(Of RasConnectionWatcher)
            SyncLock watchers
                watching = watchers.Where(Function(w) w.Handle = handle).ToList()
            End SyncLock
            For Each watcher As RasConnectionWatcher In watching
                watcher.OnDisconnected()
            Next
        End Sub
    End Class

End Namespace
