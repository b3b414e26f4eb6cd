' Drives the main window of a remote-access VPN client. It builds the RAS entries and the server
' list from Configs, starts connections through a Connector and turns the Connector's events into
' button, label and icon states. Connector events and browser-timer ticks start worker threads,
' and each method that changes the UI re-calls itself through Invoke when it is off the UI thread,
' so control changes run on the UI thread. isConnected, the byte totals and the two first-time
' flags are shared between handlers. Only SetConnectedControls and SetDisconnectedControls change
' isConnected.
#Region "Imports"

Imports System.Math
Imports System.Web.Services.Protocols
Imports System.Threading

#End Region

''' <summary>
''' This is the main class of MelreBex.
''' </summary>
Public Class Main

#Region "Property Definitions"

    ''' <summary>
    ''' Parameterless callback that lets each UI method pass itself to Invoke when it is called from
    ''' a worker thread.
    ''' </summary>
    Delegate Sub SetButtonCallback()
    ''' <summary>
    ''' Declared WithEvents so its Connected, Disconnected, CouldNotConnect and PasswordError events
    ''' reach the handlers below; every connect attempt replaces it with a new instance.
    ''' </summary>
    Private WithEvents objConnector As Connector
    ''' <summary>
    ''' Kept after connecting because Disconnect is given the same properties that Connect received.
    ''' </summary>
    Private objVpnProperties As VpnProperties
    ''' <summary>
    ''' Reassigned for each connector event, so every event gets its own short-lived thread.
    ''' </summary>
    Private ConnectorThread As Thread
    Private ServersUpdateThread As Thread
    Private BrowserThread As Thread
    Private WithEvents objUtils As New Utils

    ''' <summary>
    ''' Totals from the previous statistics tick; each tick's speed is the new total minus these.
    ''' </summary>
    Private BytesSent As Int64
    Private BytesReceived As Int64

    ''' <summary>
    ''' Decides whether the Connect button connects or disconnects, and which notice a server or
    ''' mode change shows.
    ''' </summary>
    Private isConnected As Boolean

    Public WorkingServiceURL As String
    ''' <summary>
    ''' Anchor point for dragging the form, in client coordinates.
    ''' </summary>
    Dim mPrevPos As Point = Nothing
    Public Shared FoundaUrl As Boolean
    Public Shared EnteredInvalidAccount As Boolean
    ''' <summary>
    ''' Read by Startup and UpdateServersObjects; when it is False, the RAS entries are rebuilt from
    ''' the server list.
    ''' </summary>
    Public Shared IsValidServersCheckSum As Boolean

    Private _BackgroundImage As Image

    ''' <summary>
    ''' The value is kept only in _BackgroundImage; neither accessor calls the base property.
    ''' </summary>
    Public Overrides Property BackgroundImage() As Image
        Get
            Return _BackgroundImage
        End Get
        Set(ByVal value As Image)
            _BackgroundImage = value
        End Set
    End Property

#End Region

#Region "Event Handlers"


    ''' <summary>
    ''' Toggles on isConnected. When disconnected, an empty username opens the login dialog, and the
    ''' attempt stops if the username is still empty after the dialog closes. The controls go to the
    ''' connecting state before Connect is called, and the button stays disabled until a Connector
    ''' event restores it.
    ''' </summary>
    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click

        If (Not isConnected) Then

            If (Configs.GetAccount.Username = "") Then
                LoginInformation.ShowDialog()

                If (Configs.GetAccount.Username = "") Then
                    Return
                End If
            End If

            Dim objAccount As AccountInfo = Configs.GetAccount()

            objVpnProperties = New VpnProperties()
            ' The entry name is the selected server, a dash and the selected mode; for example,
            ' server "AB1" with mode "X" gives "AB1-X".
            objVpnProperties.EntryName = Configs.GetSelectedServer() & GetVPNType()
            objVpnProperties.Username = objAccount.Username
            objVpnProperties.Password = objAccount.Password
            objConnector = New Connector()
            SetConnectingControls()

            objConnector.Connect(objVpnProperties)
        Else
            ' The timer stops first so ticks do not read statistics during the disconnect; the
            ' button comes back when the Disconnected event runs SetDisconnectedControls.
            TimerStats.Enabled = False
            btnConnect.Enabled = False
            objConnector.Disconnect(objVpnProperties)
        End If

    End Sub
    Private Function GetVPNType() As String
        Return "-" & Configs.GetSelectedMode
    End Function

    ''' <summary>
    ''' SetConnectedbtn marshals itself through Invoke, so the control changes happen on the UI
    ''' thread whichever thread raised this event.
    ''' </summary>
    Private Sub objConnector_Connected() Handles objConnector.Connected
        ConnectorThread = New Thread(AddressOf SetConnectedbtn)
        ConnectorThread.Start()

    End Sub
    Private Sub objConnector_Disconnected() Handles objConnector.Disconnected
        ConnectorThread = New Thread(AddressOf SetDisconnectedbtn)
        ConnectorThread.Start()
    End Sub

    Private Sub SetDisconnectedbtn()
        ' Off the UI thread, the method queues itself on the UI thread through Invoke and ignores
        ' any exception from that call; on the UI thread it resets the controls directly.
        If btnConnect.InvokeRequired Then
            Dim d As New SetButtonCallback(AddressOf SetDisconnectedbtn)
            Try
                Invoke(d, New Object() {})
            Catch ex As Exception
            End Try
        Else
            SetDisconnectedControls()
        End If
    End Sub
    Private Sub objConnector_CouldNotConnect() Handles objConnector.CouldNotConnect
        ConnectorThread = New Thread(AddressOf SetCouldNotConnectbtn)
        ConnectorThread.Start()
    End Sub
    ''' <summary>
    ''' Uses the same self-marshalling pattern as SetDisconnectedbtn but does not catch Invoke
    ''' errors; after the reset, the status label is overwritten with a red "Error".
    ''' </summary>
    Private Sub SetCouldNotConnectbtn()
        If btnConnect.InvokeRequired Then
            Dim d As New SetButtonCallback(AddressOf SetCouldNotConnectbtn)
            Invoke(d, New Object() {})
        Else
            SetDisconnectedControls()
            lblStatus.Text = "Error"
            lblStatus.ForeColor = Color.Red
            MSG.ShowMessage("Error", "Could not connect to server.", Color.Red)
        End If
    End Sub
    Private Sub objConnector_PasswordError() Handles objConnector.PasswordError
        ConnectorThread = New Thread(AddressOf PasswordErrorbtn)
        ConnectorThread.Start()

    End Sub
    ''' <summary>
    ''' Restores the disconnected controls and then reports the credential error; the status label
    ''' keeps the "Disconnected" text set by the reset.
    ''' </summary>
    Private Sub PasswordErrorbtn()
        If btnConnect.InvokeRequired Then
            Dim d As New SetButtonCallback(AddressOf PasswordErrorbtn)
            Invoke(d, New Object() {})
        Else
            SetDisconnectedControls()
            MSG.ShowMessage("Connection Error", "Username and/or Password Error.", Color.Red)

        End If

    End Sub
    Private Sub SetNotConnectButtons()
        btnConnect.Enabled = True
        AccountToolStripMenuItem.Enabled = True

        lblStatus.Text = "Disconnected"

        lblStatus.ForeColor = Color.Red
    End Sub
    Private Sub SetConnectedbtn()
        If btnConnect.InvokeRequired Then
            Dim d As New SetButtonCallback(AddressOf SetConnectedbtn)

            Invoke(d, New Object() {})
        Else
            SetConnectedControls()
        End If

    End Sub
    Private Sub Form1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
    End Sub
    ''' <summary>
    ''' Has no Handles clause and runs through the ProgramToolStripMenuDisconnect item. Unlike the
    ''' disconnect path in btnConnect_Click, it leaves the button enabled.
    ''' </summary>
    Private Sub btnDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        TimerStats.Enabled = False
        objConnector.Disconnect(objVpnProperties)

    End Sub

    ''' <summary>
    ''' DragEventArgs X and Y are screen coordinates, so the form's top-left corner is placed at the
    ''' drop point.
    ''' </summary>
    Private Sub Main_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Me.Top = e.Y
        Me.Left = e.X
    End Sub

    Private Sub Main_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' A statistics object that is not Nothing is taken as the sign of a live connection, the same
    ''' test the stats timer uses; with no connector or no statistics, nothing is disconnected.
    ''' </summary>
    Private Sub ProgramClosing()
        If (Not objConnector Is Nothing) Then
            If (Not objConnector.GetStatistics Is Nothing) Then
                objConnector.Disconnect(objVpnProperties)

            End If
        End If


    End Sub

    Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ProgramClosing()

    End Sub

    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Status indexes imglist, and the bitmap becomes both the niMiddle icon and the form icon. Any
    ''' failure, such as an index outside the list, leaves both icons as they were.
    ''' </summary>
    Private Sub SetIcon(ByVal Status As Integer)
        Try
            Dim bm As System.Drawing.Bitmap = imglist.Images(Status)
            Dim myico As System.Drawing.Icon = System.Drawing.Icon.FromHandle(bm.GetHicon)
            niMiddle.Icon = myico
            Icon = myico
            Me.Refresh()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the server combo from Configs. cmbServersFirstTime stays True for the whole
    ''' rebuild, so the Clear, Add and SelectedItem calls neither save a server nor show a message
    ''' through cmbServers_SelectedIndexChanged.
    ''' </summary>
    Private Sub UpdateServersObjects()


        cmbServersFirstTime = True

        Dim ServersList As List(Of ServerInfo)
        ServersList = Configs.GetServers()
        cmbType.SelectedItem = Configs.GetSelectedMode()
        ' Entries are rebuilt when the checksum flag is False or EntryManager reports no entry.
        If Not IsValidServersCheckSum Or Not EntryManager.RasHasEntry Then
            UpdateRasEntries()

        End If

        cmbServers.Items.Clear()

        For Each server As ServerInfo In ServersList

            cmbServers.Items.Add(server.ServerName)
        Next

        cmbServers.SelectedItem = Configs.GetSelectedServer()


        cmbServersFirstTime = False

    End Sub
    ''' <summary>
    ''' Clearing first removes the entries of an earlier list before the current list is written.
    ''' </summary>
    Public Sub UpdateRasEntries()

        Dim ServersList As List(Of ServerInfo)
        ServersList = Configs.GetServers()

        EntryManager.ClearEntries()

        EntryManager.CreateEntries(ServersList)
    End Sub

    Public Sub GenerateMenu()

    End Sub

    Private Sub CheckMenu(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Each tick compares the connector's running totals with the totals saved on the previous
    ''' tick; the difference is divided by 1024 and cut to a whole number by Int. Any exception,
    ''' such as one from a connector that is Nothing, is swallowed, so the timer keeps running.
    ''' </summary>
    Private Sub TimerStats_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStats.Tick
        Try

            If objConnector.GetStatistics Is Nothing Then


            Else
                Dim bytesReceivedNow As Int64
                Dim bytesSentNow As Int64

                bytesReceivedNow = objConnector.GetStatistics.BytesReceived

                ' For a whole number of zero, the "##,#" format gives an empty string, which VB
                ' treats as equal to Nothing, so the label reads 0 KB/s. For example, totals of
                ' 10,000 and then 12,560 bytes give 2,560 / 1024 = 2.5, shown as "2 KB/s"; a rise
                ' of 500 bytes gives 0 and "0 KB/s".
                If Int((bytesReceivedNow - BytesReceived) / 1024).ToString("##,#") <> Nothing Then
                    lblRxSpeed.Text = Int((bytesReceivedNow - BytesReceived) / 1024).ToString("##,#") & " KB/s"

                Else
                    lblRxSpeed.Text = "0 KB/s"

                End If
                ' Saving the new total makes it the baseline for the next tick.
                BytesReceived = bytesReceivedNow
                lblBytesReceived.Text = GetBytesStr(BytesReceived)

                bytesSentNow = objConnector.GetStatistics.BytesSent

                If Int((bytesSentNow - BytesSent) / 1024).ToString("##,#") <> Nothing Then
                    lblTxSpeed.Text = Int((bytesSentNow - BytesSent) / 1024).ToString("##,#") & " KB/s"
                Else
                    lblTxSpeed.Text = " 0 KB/s"

                End If

                BytesSent = bytesSentNow
                lblBytesSent.Text = GetBytesStr(BytesSent)

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Formats a byte count with a unit from Bytes up to TB.
    ''' </summary>
    Function GetBytesStr(ByVal inBytes As Int64) As String

        Dim ByteStr As String = ""
        ' The exponent is the whole part of the base-1024 logarithm, kept between 0 (Bytes, also
        ' for 0 bytes) and 4 (TB). For example, 5,000 bytes gives about 1.23, which becomes 1, so
        ' the unit is KB.
        Dim exponent As Double = Math.Max(0, Math.Min(4, Fix(Math.Log(inBytes, 1024))))

        If exponent = 0 Then
            ByteStr = "Bytes"
        ElseIf exponent = 1 Then
            ByteStr = "KB"
        ElseIf exponent = 2 Then
            ByteStr = "MB"
        ElseIf exponent = 3 Then
            ByteStr = "GB"
        ElseIf exponent = 4 Then
            ByteStr = "TB"
        End If

        If Not ByteStr = "Bytes" Then

            ' When the unit is above bytes, the value in that unit is cut to two decimals, with a
            ' "." in every culture. For example, 1,572,864 bytes gives exponent 2, shown as "1.50 MB".
            Return (Int(inBytes * 100 / 1024 ^ exponent) / 100).ToString("0.00", Globalization.CultureInfo.InvariantCulture) & " " & ByteStr

        Else
            ' Here the exponent is 0, so the division is by 1 and the count is shown unchanged,
            ' such as "512 Bytes".
            Return inBytes / 1024 ^ exponent & " " & ByteStr

        End If

    End Function

    ''' <summary>
    ''' Times one blocking ping with the wall clock, so the result also includes the call's own
    ''' overhead. The milliseconds are rounded to two decimals and returned as a string.
    ''' </summary>
    Private Function ping(ByVal Host As String) As String
        Dim t As TimeSpan
        Dim t1 As DateTime = Nothing
        Dim t2 As DateTime = Nothing

        t1 = Now
        My.Computer.Network.Ping(Host)
        t2 = Now
        t = t2.Subtract(t1)

        Return Math.Round(t.TotalMilliseconds, 2).ToString
    End Function
    Private Sub CheckToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ServerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub LoginInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoginInformationToolStripMenuItem.Click

        LoginInformation.ShowDialog()

    End Sub

    ''' <summary>
    ''' End stops the program at once without the usual closing events, so ProgramClosing is called
    ''' here instead of being left to FormClosing.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        ProgramClosing()

        End
    End Sub

    Private Sub ChangePasswordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangePasswordToolStripMenuItem.Click

        ChangePassword.ShowDialog()
    End Sub

    Private Sub ExitToolStripMenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuExit.Click
        ConfirmMSG.ShowMessage("Exit", "Are you sure you want to exit?", Color.Black)

    End Sub

    ''' <summary>
    ''' A double-click on niMiddle toggles between minimised and restored; Activate brings the
    ''' restored window to the front.
    ''' </summary>
    Private Sub niMiddle_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles niMiddle.MouseDoubleClick
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
            Me.Activate()
        Else
            Me.WindowState = FormWindowState.Minimized
        End If

    End Sub

    ''' <summary>
    ''' Nothing is passed for both arguments, which the handler ignores. The handler toggles like
    ''' the button, but this menu item is disabled while connected.
    ''' </summary>
    Private Sub ProgramToolStripMenuConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgramToolStripMenuConnect.Click
        btnConnect_Click(Nothing, Nothing)
    End Sub

    Private Sub ProgramToolStripMenuDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgramToolStripMenuDisconnect.Click
        btnDisconnect_Click(Nothing, Nothing)
    End Sub

    Private Sub AboutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem1.Click
        About.ShowDialog()

    End Sub
    ''' <summary>
    ''' Disables every control that could start another attempt or change the server or mode while
    ''' the Connector works; the connect and error handlers enable them again.
    ''' </summary>
    Private Sub SetConnectingControls()
        btnConnect.Enabled = False

        cmbServers.Enabled = False
        cmbType.Enabled = False

        ProgramToolStripMenuItem.Enabled = False

        cmsNotify.Enabled = False
        lblStatus.Text = "Connecting..."
        lblStatus.ForeColor = Color.Yellow
    End Sub

    ''' <summary>
    ''' Reads the days left for the stored account from Utils. The value -30000 gets the sign-up
    ''' prompt and any other value of zero or less gets the expired text; one day uses the singular
    ''' form and more days the plural. Seven days or fewer are shown in red, eight or more in black.
    ''' </summary>
    Public Sub SetRemainingDays()
        lblRemainingDays.Visible = True
        Dim objAccount As AccountInfo = Configs.GetAccount()
        Dim RemainingDays As Integer = Utils.GetRemainingDays(objAccount.Username, objAccount.Password)

        If RemainingDays <= 0 Then
            If (RemainingDays = -30000) Then
                lblRemainingDays.Text = "Please Sign up or Enter Your Account Information."

                lblRemainingDays.ForeColor = Color.Red
            Else
                lblRemainingDays.Text = "Your account has already expired."
                lblRemainingDays.ForeColor = Color.Red
                lblRemainingDays.Visible = True
            End If
        Else

            If (RemainingDays = 1) Then
                lblRemainingDays.Text = "Your Account Expires after " & RemainingDays & " Day."

            Else
                lblRemainingDays.Text = "Your Account Expires after " & RemainingDays & " Days."

            End If
            If (RemainingDays > 7) Then
                lblRemainingDays.ForeColor = Color.Black
            Else
                lblRemainingDays.ForeColor = Color.Red
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reached through SetConnectedbtn on the UI thread. The combos are enabled again, but while
    ''' isConnected is True their handlers only warn that a change applies to the next connection.
    ''' </summary>
    Private Sub SetConnectedControls()
        btnConnect.Enabled = True
        btnConnect.Text = "Disconnect"
        ProgramToolStripMenuConnect.Enabled = False
        ProgramToolStripMenuDisconnect.Enabled = True

        AccountToolStripMenuItem.Enabled = True
        ProgramToolStripMenuItem.Enabled = True
        cmsNotify.Enabled = True

        lblStatus.Text = "Connected"
        lblStatus.ForeColor = Color.Green

        ' Index 1 is the "on" image in imglist.
        SetIcon(1)
        isConnected = True
        ' The stats timer runs only while connected; SetDisconnectedControls stops it again.
        TimerStats.Enabled = True

        cmbServers.Enabled = True
        cmbType.Enabled = True
    End Sub
    ''' <summary>
    ''' Marshals itself like the other UI methods, so both connector threads and Startup can call
    ''' it. It returns every control, counter and label to the idle state, sets the red background
    ''' and icon 0, and enables the Connect button.
    ''' </summary>
    Private Sub SetDisconnectedControls()
        If btnConnect.InvokeRequired Then
            Dim d As New SetButtonCallback(AddressOf SetDisconnectedControls)
            Try
                Invoke(d, New Object() {})
            Catch ex As Exception
            End Try
        Else

            btnConnect.Enabled = True
            ProgramToolStripMenuConnect.Enabled = True
            ProgramToolStripMenuDisconnect.Enabled = False

            AccountToolStripMenuItem.Enabled = True
            ProgramToolStripMenuItem.Enabled = True
            cmsNotify.Enabled = True

            ProgramToolStripMenuConnect.Enabled = True
            ProgramToolStripMenuDisconnect.Enabled = False

            lblBytesReceived.Text = "0"
            lblBytesSent.Text = "0"
            lblRxSpeed.Text = "0 KB/s"
            lblTxSpeed.Text = "0 KB/s"
            ' Zeroing the baselines makes the first tick of the next connection measure from zero
            ' rather than from the old session's totals.
            BytesReceived = 0
            BytesSent = 0
            lblStatus.Text = "Disconnected"

            lblStatus.ForeColor = Color.Red


            ' The flag resource name is the first two characters of the server name plus "_48". With
            ' no server yet (the service could not be reached), no flag is found.
            pbFlag.Image = My.Resources.ResourceManager.GetObject(Strings.Left(Configs.GetSelectedServer(), 2) & "_48")

            SetIcon(0)
            BackgroundImage = My.Resources.app_bg_red
            isConnected = False
            btnConnect.Enabled = True

            TimerStats.Enabled = False
            btnConnect.Text = "Connect"

            cmbServers.Enabled = True
            cmbType.Enabled = True

            Refresh()
        End If
    End Sub


    Private Sub SignupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SignupToolStripMenuItem.Click

        Signup.ShowDialog()
    End Sub



    Private Sub PurchaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseToolStripMenuItem.Click
        Utils.OpenAddress("https://www.vpnshop.example/members/nlPurchase.aspx")
    End Sub



#Region "Form Movement Events"

    ''' <summary>
    ''' Dragging works only while the pointer is inside the top-left band of 250 by 25 pixels.
    ''' Example: with the anchor at (10,5) and the pointer at (14,7) with the left button down, the
    ''' offset is (4,2); the form moves by (4,2) and the anchor becomes (14,7) minus (4,2), still
    ''' (10,5), because the form moved with the pointer. Without the button held, the pointer
    ''' position becomes the new anchor.
    ''' </summary>
    Private Sub Main_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If e.X < 250 And e.Y < 25 Then
            Dim mNewPos As Size = New Size(e.X - mPrevPos.X, e.Y - mPrevPos.Y)
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Me.Location = Me.Location + mNewPos
                mPrevPos = e.Location - mNewPos
            Else
                mPrevPos = e.Location
            End If
        End If
    End Sub
    Private Sub Main_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' This replaces the designer's transparency key on the first paint. Setting it on every paint
        ' made Mono rewrite the window's state, so a minimised window read as Normal.
        If Me.TransparencyKey <> System.Drawing.Color.FromArgb(255) Then Me.TransparencyKey = System.Drawing.Color.FromArgb(255)

    End Sub
    ''' <summary>
    ''' The title panel and the title label both pass the same anchor to Utils.TopMouseMove.
    ''' </summary>
    Private Sub pnlTop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTop.MouseMove
        Utils.TopMouseMove(e, Me, mPrevPos)


    End Sub

    Private Sub pnlClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlClose.Click
        ConfirmMSG.ShowMessage("Exit", "Are you sure you want to exit?", Color.Black)

    End Sub

    Private Sub pnlMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

#End Region
    Private Sub lblMainTitle_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblMainTitle.MouseMove
        Utils.TopMouseMove(e, Me, mPrevPos)
    End Sub

    ''' <summary>
    ''' True while UpdateServersObjects rebuilds the combo, so the combo's change events are ignored
    ''' during the rebuild.
    ''' </summary>
    Dim cmbServersFirstTime As Boolean = True

    ''' <summary>
    ''' A change made by the user is saved to Configs. When disconnected, the flag picture follows
    ''' the new server at once. When connected, only a notice is shown, because the running
    ''' connection uses the properties built at connect time.
    ''' </summary>
    Private Sub cmbServers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbServers.SelectedIndexChanged

        If Not cmbServersFirstTime Then

            Configs.SetSelectedServer(CType(cmbServers.SelectedItem, String))
            If Not isConnected Then
                pbFlag.Image = My.Resources.ResourceManager.GetObject(Configs.GetSelectedServer().Substring(0, 2) & "_48")
                MSG.ShowMessage("New Server", "The new server has been set and ready to use.", Color.Black)
            Else
                MSG.ShowMessage("New Server", "As you are connected now, changes will" & vbNewLine & " effect the next time you want to connect.", Color.Black)

            End If

        End If

    End Sub
    Private Sub TimerServers_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Runs when objUtils finishes a server update. It marshals itself to the UI thread, enables
    ''' Connect and rebuilds the server combo and, where needed, the entries.
    ''' </summary>
    Private Sub UpdateServersEventHandler() Handles objUtils.ServerUpdateCompleted
        If btnConnect.InvokeRequired Then
            Dim d As New SetButtonCallback(AddressOf UpdateServersEventHandler)
            Try
                Invoke(d, New Object() {})
            Catch ex As Exception
            End Try
        Else

            btnConnect.Enabled = True
            UpdateServersObjects()
        End If

    End Sub
    ''' <summary>
    ''' Unlike cmbServersFirstTime, this flag is cleared by the first change event, and that event
    ''' is skipped; every later change is saved.
    ''' </summary>
    Dim cmbTypeFirstTime As Boolean = True
    Private Sub cmbType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged
        If Not cmbTypeFirstTime Then
            Configs.SetSelectedMode(CType(cmbType.SelectedItem, String))

            If Not isConnected Then
                MSG.ShowMessage("New Server Type", "The server type has been set.", Color.Black)
            Else
                MSG.ShowMessage("New Server Type", "As you are connected now, changes will" & vbNewLine & " effect the next time you want to connect.", Color.Black)

            End If
        Else
            cmbTypeFirstTime = False
        End If
    End Sub

    Private Sub lbllnkAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbllnkAccount.Click
        LoginInformation.ShowDialog()
    End Sub

    Private Sub lbllnkPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbllnkPassword.Click
        ChangePassword.ShowDialog()
    End Sub

    Private Sub lbllnkSignup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbllnkSignup.Click
        Signup.ShowDialog()
    End Sub

    Private Sub Browser_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles Browser.DocumentCompleted

    End Sub

    Private Sub lblSelectedServerPrompt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSelectedServerPrompt.Click

    End Sub

    ''' <summary>
    ''' Startup runs from Shown, after the window handle exists, which the Invoke calls reached from
    ''' worker threads need.
    ''' </summary>
    Private Sub Main_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Startup()

    End Sub
#Region "OnLoad"
    ''' <summary>
    ''' The config file is checked first because every later step reads Configs. The controls are
    ''' put in the disconnected state before the remaining days, the browser timer and, last, the
    ''' server update, whose completion comes back through UpdateServersEventHandler.
    ''' </summary>
    Private Sub Startup()
        Configs.CheckConfigFile()
        If IsValidServersCheckSum = False Then
            UpdateRasEntries()
        End If
        UpdateServersObjects()
        AccountToolStripMenuItem.Enabled = True
        ProgramToolStripMenuItem.Enabled = True
        cmsNotify.Enabled = True

        ProgramToolStripMenuDisconnect.Enabled = False
        ProgramToolStripMenuConnect.Enabled = True
        SetDisconnectedControls()

        SetRemainingDays()
        BrowserTimer.Start()

        objUtils.UpdateServers()

    End Sub
    Private Sub lbllnkAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbllnkAbout.Click
        About.ShowDialog()
    End Sub

    Private Sub pnlTwitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlTwitter.Click
        Utils.OpenAddress("https://twitter.com/examplevpn")
    End Sub

    Private Sub pnlFacebook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlFacebook.Click
        Utils.OpenAddress("https://www.facebook.com/examplevpn")
    End Sub

    Private Sub pnlGoogle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlGoogle.Click
        Utils.OpenAddress("https://plus.google.com/100000000000000000000/")
    End Sub

    Private Sub pnlLinkedIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlLinkedIn.Click
        Utils.OpenAddress("http://ca.linkedin.com/in/examplevpn")
    End Sub

    ''' <summary>
    ''' Each tick starts a fresh thread, so a slow address lookup does not block the UI thread.
    ''' </summary>
    Private Sub BrowserTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowserTimer.Tick
        BrowserThread = New Thread(AddressOf UpdateBrowser)
        BrowserThread.Start()
    End Sub

    ''' <summary>
    ''' Any failure in Configs, in the address lookup or in Invoke is ignored, and the browser keeps
    ''' its current page until the next tick.
    ''' </summary>
    Private Sub UpdateBrowser()
        Try
            Dim objAccount As AccountInfo = Configs.GetAccount()
            Dim url As String = Utils.GetBrowserUrl(objAccount.Username, objAccount.Password)

            ' The address is fetched on this thread; the control is used on the UI thread.
            Invoke(New MethodInvoker(Sub() Browser.Navigate(url)))
        Catch ex As Exception

        End Try

    End Sub

#End Region

    Private Sub lbllnkPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbllnkPurchase.Click
        Utils.OpenAddress("https://www.vpnshop.example/members/nlPurchase.aspx")

    End Sub


#End Region


End Class
