' Drives an OpenVPN client: it launches openvpn.exe on a background thread with a local management
' port, then talks to that port over TCP to answer credential prompts and follow state changes,
' which it reports as events. Connect first sends SIGTERM to any instance already on port 1212. It
' then calls Start, whose RunProg raises ProgramIsRunning; StartOpening handles that by connecting
' and running ControlConnection's read loop on that same thread. ProcessMessage turns each line
' into replies, events and byte counts, while authTimer stops OpenVPN if the username is not
' accepted in time. TapCheck, InstallTap and UninstallTap drive devcon.exe for the TAP adapter.
Imports System.Net.Sockets
Imports System.IO
Imports System.Text
Public Class ovpn
    Public client As TcpClient
    Private stream As NetworkStream
    Public Event GotDisconnected()
    Public Event Err()
    Public Event ProgramIsRunning()
    Public Event UserPasswordError()
    Public Event Connected()
    Public Event Disconnected()
    Public Event CouldNotConnect()
    ''' <summary>
    ''' Counts RECONNECTING states seen after a connection; reset by DisconnectedAction and on
    ''' EXITING.
    ''' </summary>
    Private retrycount As Integer = 0
    Private strRemoteHost As String
    Private intRemotePort As Integer
    ''' <summary>
    ''' One thread object for the instance, and a thread starts only once, so Start can run once per
    ''' instance.
    ''' </summary>
    Private procThread As New Threading.Thread(AddressOf RunProg)
    Private strUsername As String
    Private strPassword As String
    ''' <summary>
    ''' Latest totals from &gt;BYTECOUNT lines; both read 1 until the first report arrives.
    ''' </summary>
    Private LastTx As Long = 1
    Private LastRx As Long = 1
   
    ''' <summary>
    ''' 1 once a CONNECTED state has been seen, else 0; RECONNECTING and EXITING use it to tell a
    ''' dropped link from a failed first attempt.
    ''' </summary>
    Private isConnected As Integer = 0
    ''' <summary>
    ''' Made by StartOpening, enabled by ControlConnection, disabled once the username is accepted
    ''' or on disconnect.
    ''' </summary>
    Private authTimer As System.Timers.Timer

    ''' <summary>
    ''' Asks an OpenVPN already listening on the management port to stop, so a new one can bind it;
    ''' if nothing listens, the connect throws and is ignored.
    ''' </summary>
    Public Sub OVCheck()
        Try
            client = New TcpClient("127.0.0.1", 1212)
            stream = client.GetStream()
            SendMessage("signal SIGTERM" & vbCrLf)
            Application.DoEvents()
            client.Close()
            stream.Close()
        Catch ex As Exception
            'Wasnt running anyway
        End Try
    End Sub
    ''' <summary>
    ''' Installs the driver only when devcon reports no matching devices; the output is read after
    ''' devcon exits.
    ''' </summary>
    Public Sub TapCheck()
        Dim mProcess As New Process
        mProcess.StartInfo.UseShellExecute = False
        mProcess.StartInfo.RedirectStandardOutput = True
        mProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        mProcess.StartInfo.CreateNoWindow = True

        'tapmid01" is a constant from our INF file constant
        mProcess.StartInfo.Arguments = "status tapmid01"
        ' Windows sets ProgramFiles(x86) on 64-bit systems, so this picks the amd64 devcon there
        ' and the i386 one otherwise.
        If is64bit() Then
            mProcess.StartInfo.WorkingDirectory = Directory.GetCurrentDirectory() & "\amd64\"
            mProcess.StartInfo.FileName = "amd64\devcon.exe"
        Else
            mProcess.StartInfo.WorkingDirectory = Directory.GetCurrentDirectory() & "\i386\"
            mProcess.StartInfo.FileName = "i386\devcon.exe"
        End If

        mProcess.EnableRaisingEvents = True
        mProcess.Start()

        'This is where we capture the output from DevCon
        mProcess.WaitForExit()
        Dim stroutput As String = mProcess.StandardOutput.ReadToEnd
        If Not stroutput.IndexOf("No matching devices found.") = -1 Then
            InstallTap()
        End If

    End Sub
    Sub InstallTap()
        Dim mProcess As New Process
        mProcess.StartInfo.UseShellExecute = False
        mProcess.StartInfo.RedirectStandardOutput = True
        mProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        mProcess.StartInfo.CreateNoWindow = True

        'tapmid01" is a constant from our INF file constant
        mProcess.StartInfo.Arguments = "install oemwin2k.inf tapmid01"
        ' The relative oemwin2k.inf in the arguments resolves against this working directory, so
        ' the INF must sit beside that devcon.exe.
        If is64bit() Then
            mProcess.StartInfo.WorkingDirectory = Directory.GetCurrentDirectory() & "\amd64\"
            mProcess.StartInfo.FileName = "amd64\devcon.exe"
        Else
            mProcess.StartInfo.WorkingDirectory = Directory.GetCurrentDirectory() & "\i386\"
            mProcess.StartInfo.FileName = "i386\devcon.exe"
        End If

        mProcess.EnableRaisingEvents = True
        mProcess.Start()

        mProcess.WaitForExit()

    End Sub
    Function is64bit() As Boolean
        Dim x64 As String = Environment.GetEnvironmentVariable("ProgramFiles(x86)")
        If Not x64 Is Nothing Then
            Return True
        End If
        Return False
    End Function
    Sub UninstallTap()
        Dim mProcess As New Process
        mProcess.StartInfo.UseShellExecute = False
        mProcess.StartInfo.RedirectStandardOutput = True
        mProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        mProcess.StartInfo.CreateNoWindow = True

        'tapmid01" is a constant from our INF file constant
        mProcess.StartInfo.Arguments = "remove tapmid01"
        If is64bit() Then
            mProcess.StartInfo.WorkingDirectory = Directory.GetCurrentDirectory() & "\amd64\"
            mProcess.StartInfo.FileName = "amd64\devcon.exe"
        Else
            mProcess.StartInfo.WorkingDirectory = Directory.GetCurrentDirectory() & "\i386\"
            mProcess.StartInfo.FileName = "i386\devcon.exe"
        End If
        mProcess.EnableRaisingEvents = True
        mProcess.Start()

        mProcess.WaitForExit()

    End Sub
    Sub Start(ByVal RemoteHost As String, ByVal RemotePort As Integer)
        strRemoteHost = RemoteHost
        intRemotePort = RemotePort
        procThread.Start()
    End Sub
   
    Sub RunProg()

        Dim mProcess As New Process
        mProcess.StartInfo.UseShellExecute = False
        mProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        mProcess.StartInfo.CreateNoWindow = True
        mProcess.StartInfo.WorkingDirectory = Directory.GetCurrentDirectory
        ' Stripping double quotes and backslashes keeps the host inside the quoted --remote
        ' argument; ab"c\d becomes abcd.
        Dim safeHost As String = Replace(Replace(strRemoteHost, """", ""), "\", "")
        ' --management-query-passwords makes OpenVPN ask for credentials on the management port,
        ' which ProcessMessage answers; port 1212 must match Open and OVCheck.
        mProcess.StartInfo.Arguments = "--config ""midd.ovpn"" --management 127.0.0.1 1212 --management-query-passwords --auth-nocache --remote """ & safeHost & """ " & intRemotePort
        mProcess.StartInfo.FileName = "openvpn.exe"
        mProcess.EnableRaisingEvents = True
        AddHandler mProcess.Exited, AddressOf ProgramExited

        mProcess.Start()
        ' Gives OpenVPN half a second to open its management port; if it is not listening yet,
        ' Open raises Err.
        Threading.Thread.Sleep(500)
        ' Handlers run synchronously here, so StartOpening's read loop runs on this thread and
        ' WaitForExit is reached only after that loop ends.
        RaiseEvent ProgramIsRunning()

        mProcess.WaitForExit()
        RaiseEvent Disconnected()
    End Sub
    Public Sub ProgramExited()
        ' OpenVPN's last lines (a failed login, EXITING) are read before Disconnected closes the
        ' management connection; after 2 seconds the reader is no longer waited for.
        procThread.Join(2000)
        RaiseEvent Disconnected()
    End Sub
    ''' <summary>
    ''' Runs on every Disconnected raise, which can come from RunProg, ProgramExited and
    ''' ProcessMessage; repeats are harmless because the closes sit in a Try.
    ''' </summary>
    Public Sub DisconnectedAction() Handles Me.Disconnected
        isConnected = 0
        retrycount = 0
        ' OpenVPN can end before StartOpening has made the timer.
        If authTimer IsNot Nothing Then authTimer.Enabled = False
        Try
            client.Close()
            stream.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Stays inside ControlConnection until the loop ends; a refused connection raises Err, other
    ''' exceptions propagate.
    ''' </summary>
    Public Sub Open()
        Try
            client = New TcpClient("127.0.0.1", 1212)
            stream = client.GetStream()
            ControlConnection()
        Catch e As ArgumentNullException
            Console.WriteLine("ArgumentNullException: {0}", e)
            RaiseEvent Err()
        Catch e As SocketException
            Console.WriteLine("SocketException: {0}", e)
            RaiseEvent Err()
        End Try
    End Sub
    Public Sub Close()
    End Sub
    ''' <summary>
    ''' Polls every 100 ms, pumping window messages, and returns one read of at most 4097 bytes,
    ''' which can hold several lines or part of one; any exception, such as a closed stream, returns
    ''' Nothing and ends ControlConnection.
    ''' </summary>
    Public Function GetMessage() As String
        Try
            While True
                If stream.DataAvailable Then
                    Dim data(4096) As Byte
                    Dim bytes As Integer = stream.Read(data, 0, data.Length)
                    Dim responseData As String = System.Text.Encoding.ASCII.GetString(data, 0, bytes)
                    Application.DoEvents()

                    Return responseData
                End If
                Application.DoEvents()
                Threading.Thread.Sleep(100)
            End While
        Catch e As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Write errors are swallowed, so sending after the stream is closed does nothing visible.
    ''' </summary>
    Public Sub SendMessage(ByVal Message)
        Dim data As Byte()
        Try
            data = System.Text.Encoding.ASCII.GetBytes(Message)
            stream.Write(data, 0, data.Length)
        Catch e As Exception
        End Try

    End Sub
    Public Sub Connect(ByVal Host As String, ByVal Port As Integer, ByVal Username As String, ByVal Password As String)
        strUsername = Username
        strPassword = Password
        OVCheck()
        Application.DoEvents()
        Start(Host, Port)

    End Sub
    ''' <summary>
    ''' The timer must exist before Open, since ControlConnection enables it.
    ''' </summary>
    Public Sub StartOpening() Handles Me.ProgramIsRunning

        Application.DoEvents()
        authTimer = New System.Timers.Timer(5000)
        AddHandler authTimer.Elapsed, AddressOf OnTimedEvent
        Open()
    End Sub
    ''' <summary>
    ''' Lines still carry their trailing CR because ControlConnection splits only on LF. True stops
    ''' the read loop; False just continues, and the loop otherwise ends when a closed stream makes
    ''' GetMessage return Nothing.
    ''' </summary>
    Public Function ProcessMessage(ByVal strMessage As String) As Boolean


        Try
            Select Case strMessage.Split(":")(0)
                Case "SUCCESS"
                    ' "SUCCESS: 'Auth' username entered, but not yet verified" plus CR splits to
                    ' index 1 with a leading space and the CR, which must match exactly.
                    Select Case strMessage.Split(":")(1)

                        Case " 'Auth' username entered, but not yet verified" & vbCr
                            ' The username was accepted, so the timer stops before the password is
                            ' sent.
                            authTimer.Enabled = False
                            SendMessage("password ""Auth"" " & Quote(strPassword) & vbCrLf)
                    End Select
                Case ">PASSWORD"
                    Select Case strMessage.Split(":")(1)

                        Case "Need 'Auth' username/password" & vbCr
                            SendMessage("username 'Auth' " & Quote(strUsername) & vbCrLf)

                        ' ">PASSWORD:Verification Failed: 'Auth'" split on colons gives exactly
                        ' "Verification Failed", with no CR because the line continues.
                        Case "Verification Failed"
                            ' True ends ControlConnection's loop, so the EXITING line that follows
                            ' does not also report CouldNotConnect.
                            RaiseEvent UserPasswordError()
                            client.Close()
                            stream.Close()
                            Return True
                    End Select
                Case ">STATE"
                    ' ">STATE:123,CONNECTED,SUCCESS" split on commas gives "CONNECTED" at index 1.
                    Select Case strMessage.Split(",")(1)

                        Case "CONNECTED"
                            ' Asks OpenVPN for a >BYTECOUNT line every second, which feeds
                            ' GetBytesStatus.
                            SendMessage("bytecount 1" & vbCrLf)
                            isConnected = 1
                            RaiseEvent Connected()
                        Case "RECONNECTING"
                            If isConnected = 1 Then
                                ' retrycount goes 0 to 3 on the first three reconnects; the fourth
                                ' stops OpenVPN and reports Disconnected.
                                If retrycount = 3 Then
                                    Disconnect()
                                    RaiseEvent Disconnected()
                                Else
                                    retrycount += 1
                                End If

                            Else
                                ' Reconnecting before ever connecting is a failed attempt; closing
                                ' the stream makes the read loop end.
                                Disconnect()
                                RaiseEvent CouldNotConnect()
                                client.Close()
                                stream.Close()
                                Return False
                            End If

                        Case "EXITING"
                            If isConnected Then
                                RaiseEvent Disconnected()
                                isConnected = 0
                            Else
                                RaiseEvent CouldNotConnect()
                            End If
                            client.Close()
                            stream.Close()
                            retrycount = 0
                            Return False


                    End Select

                Case ">BYTECOUNT"
                    ' ">BYTECOUNT:2048,1024" gives 2048 received and 1024 sent; a value that will
                    ' not convert lands in the Catch.
                    LastRx = strMessage.Split(":")(1).Split(",")(0)
                    LastTx = strMessage.Split(":")(1).Split(",")(1)
                Case Else
                    Return False

            End Select
        Catch ex As Exception
            Return False
        End Try


    End Function
    ''' <summary>
    ''' One argument of a management command: in double quotes, with backslashes and double quotes
    ''' escaped, so that spaces stay inside it.
    ''' </summary>
    Private Function Quote(ByVal Value As String) As String
        ' Backslashes are doubled before quotes are escaped, so the added escapes are not doubled
        ' again: a"b\c becomes "a\"b\\c".
        Return """" & Replace(Replace(Value, "\", "\\"), """", "\""") & """"
    End Function
    ''' <summary>
    ''' Fires on a pool thread every 5 seconds while enabled, each time asking OpenVPN to stop.
    ''' </summary>
    Private Sub OnTimedEvent(ByVal source As Object, ByVal e As System.Timers.ElapsedEventArgs)
        Disconnect()
    End Sub
    Public Sub ControlConnection()
        authTimer.Enabled = True
        SendMessage("state on" & vbCrLf)
        While True
            Dim strMessage As String = GetMessage()
            If strMessage Is Nothing Then
                Exit Sub

            End If
            ' Empty pieces, such as after a final LF, are skipped.
            For Each msg In strMessage.Split(vbLf)
                If Not msg = String.Empty Then
                    If (ProcessMessage(msg)) Then

                        Exit While
                    End If
                End If

            Next
        End While
    End Sub

    Public Function GetBytesStatus() As ArrayList
        Dim counts As New ArrayList
        counts.Add(LastRx)
        counts.Add(LastTx)
       
        Return counts
    End Function
    ''' <summary>
    ''' Only asks OpenVPN to exit; the events and closes follow from its EXITING line or its process
    ''' exit.
    ''' </summary>
    Public Sub Disconnect()
        Try
            SendMessage("signal SIGTERM" & vbCrLf)
        Catch ex As Exception

        End Try

    End Sub


End Class
