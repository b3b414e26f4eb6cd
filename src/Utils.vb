Imports System.Web
Imports System.Windows
Imports System.Security.Cryptography
Imports System.Text
Imports Melrebex.ElriNor.ElriNor
Imports System.Runtime.InteropServices

''' <summary>
''' Apart from UpdateServers and its ServerUpdateCompleted event, every member is Shared. Each web
''' service helper builds a new ElriNor proxy and points it at Configs.GetSelectedURL, so the
''' selected URL must be set before any call. All strings cross that service encrypted, through
''' Encrypt and Decrypt.
''' </summary>
Public Class Utils

    Shared Function SSTPSupport() As Boolean
        ' Only the major version is compared, so any minor version or service pack of a 6.x or
        ' later system counts as supported.
        Dim OSVersion As OperatingSystem = System.Environment.OSVersion
        ' SSTP came with Windows 6.0 (Vista SP1 and Server 2008).
        Dim VersionNumber As Decimal = OSVersion.Version.Major
        If VersionNumber >= 6 Then
            Return True
        Else
            Return False
        End If
    End Function

    Shared Function ForgotPassword(ByVal Username As String) As Boolean
        Try
            Dim _ElriNor As New Melrebex.ElriNor.ElriNor
            _ElriNor.Url = Configs.GetSelectedURL
            ' The username goes out encrypted. Any exception, such as no connection or a bad URL,
            ' ends as False, the same as a refusal from the service.
            If _ElriNor.ForgotPassword(Utils.Encrypt(Username)) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Shared Function GetServers() As List(Of ServerInfo)
        Dim _ElriNor As Melrebex.ElriNor.ElriNor
        Dim _ServerInfo As ServerInfo
        Dim _Servers As Melrebex.ElriNor.ServerInfo()
        Try
            _ElriNor = New Melrebex.ElriNor.ElriNor
            _ElriNor.Url = Configs.GetSelectedURL

            Dim _ServerList As New List(Of ServerInfo)
            ' A fresh ServerInfo is created after each Add, so every list entry is its own object
            ' and not one instance overwritten on each pass.
            _ServerInfo = New ServerInfo

            _Servers = _ElriNor.GetServers

            For Each _inServer As Melrebex.ElriNor.ServerInfo In _Servers
                ' Decrypt returns Nothing instead of throwing on bad input, so a field that fails
                ' to decrypt becomes Nothing while the entry is still added.
                _ServerInfo.ServerName = Utils.Decrypt(_inServer.ServerName)
                _ServerInfo.HostName = Utils.Decrypt(_inServer.HostName)
                _ServerInfo.Country = Utils.Decrypt(_inServer.Country)
                _ServerInfo.Secret = Utils.Decrypt(_inServer.Secret)
                _ServerList.Add(_ServerInfo)
                _ServerInfo = New ServerInfo
            Next

            Return _ServerList
        Catch ex As Exception
            ' Any failure in the call or the loop gives Nothing, not an empty list, so callers
            ' must check for Nothing.
            Return Nothing
        End Try
    End Function

    Shared Function GetServersCheckSum() As String
        Try
            Dim _ElriNor As New Melrebex.ElriNor.ElriNor
            _ElriNor.Url = Configs.GetSelectedURL
            ' The returned string is only ever compared for equality with the stored checksum in
            ' UpdateServers.
            Return Decrypt(_ElriNor.GetServersCheckSum)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Shared Function IsServiceWorking(ByVal url As String) As Boolean
        Try
            Dim _ElriNor As New Melrebex.ElriNor.ElriNor
            _ElriNor.Url = url
            If _ElriNor.IsServiceWorking Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Shared Sub FindaWorkingURL()
        Try
            Dim _url As String = ""
            Dim _foundaUrl As Boolean = False
            Dim _SelectedURL As String = Configs.GetSelectedURL

            ' The stored URL is tried first. Only if it fails are the configured URLs tried in
            ' order, and the first one that answers wins.
            If Not IsServiceWorking(_SelectedURL) Then
                For Each _ServiceURL As String In Configs.GetServiceURL
                    If IsServiceWorking(_ServiceURL) Then
                        ' The selected URL must be saved before GetServiceURLs runs, because that
                        ' call reads Configs.GetSelectedURL to reach the service.
                        Configs.SetSelectedURL(_ServiceURL)
                        Dim _ServiceURLs As List(Of ServiceURLInfo) = GetServiceURLs()
                        Configs.SetServiceURLs(_ServiceURLs)
                        Main.FoundaUrl = True
                        Exit For
                    End If
                Next
            Else
                Dim _ServiceURLs As List(Of ServiceURLInfo) = GetServiceURLs()
                Configs.SetServiceURLs(_ServiceURLs)
                Main.FoundaUrl = True
                Main.WorkingServiceURL = _SelectedURL
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the stored server list only when the service reports a checksum that differs from
    ''' the stored one, and keeps the user's server choice when it is still listed.
    ''' </summary>
    Sub UpdateServers()

        Try

            ' If no URL answers, Main.FoundaUrl is not set here, so the refresh is skipped and
            ' only the event fires.
            FindaWorkingURL()

            If Main.FoundaUrl Then

                Dim ServerList As List(Of ServerInfo)
                Dim ServerName As String = ""
                Dim CheckSum As String = GetServersCheckSum()

                If Not Configs.GetServersCheckSum = CheckSum Then

                    ServerList = GetServers()

                    ' The checksum is stored only with the list that it stands for.
                    If ServerList IsNot Nothing Then
                        Configs.SetServers(ServerList)
                        Configs.SetServersCheckSum(CheckSum)

                        For Each _ServerInfo As ServerInfo In ServerList
                            ' If a server with the selected name is found, the loop stops with
                            ' that name. Otherwise ServerName stays empty and the first server in
                            ' the list becomes the selection.
                            If _ServerInfo.ServerName = Configs.GetSelectedServer Then
                                ServerName = _ServerInfo.ServerName
                                Exit For
                            Else
                                ServerName = ""
                            End If
                        Next

                        If ServerName = "" Then
                            ' An empty list makes Item(0) throw. The Catch swallows it, so the new
                            ' list and checksum stay stored without a selected server being
                            ' changed.
                            ServerName = ServerList.Item(0).ServerName
                            Configs.SetSelectedServer(ServerName)
                        End If

                    End If
                End If
            End If
        Catch ex As Exception

        End Try

        ' Raised outside the Try, so listeners are told the update ended even after an exception
        ' or when nothing changed.
        RaiseEvent ServerUpdateCompleted()

    End Sub

    Public Event ServerUpdateCompleted()

    ''' <summary>
    ''' Encrypt and Decrypt must use the same passphrase, or values from the service will not
    ''' decrypt.
    ''' </summary>
    Shared Function Encrypt(ByVal strText As String) As String
        Return AES_Encrypt(strText, "ENCRYPTION_PASSPHRASE")
    End Function

    Shared Function Decrypt(ByVal strText As String) As String
        Return AES_Decrypt(strText, "ENCRYPTION_PASSPHRASE")
    End Function

    Private Shared Function AES_Encrypt(ByVal input As String, ByVal pass As String) As String


        Dim AES As New System.Security.Cryptography.RijndaelManaged
        Dim md5Hash As New System.Security.Cryptography.MD5CryptoServiceProvider

        Try
            ' The 32-byte key comes from the 16-byte MD5 of the passphrase. The first copy fills
            ' bytes 0 to 15, the second fills bytes 15 to 30, and byte 31 stays zero. AES_Decrypt
            ' builds the key the same way, so the two stay paired.
            Dim hash(31) As Byte
            Dim temp As Byte() = md5Hash.ComputeHash(System.Text.ASCIIEncoding.ASCII.GetBytes(pass))
            Array.Copy(temp, 0, hash, 0, 16)
            Array.Copy(temp, 0, hash, 15, 16)
            AES.Key = hash
            AES.Mode = Security.Cryptography.CipherMode.ECB
            Dim encryptor As System.Security.Cryptography.ICryptoTransform = AES.CreateEncryptor
            ' ASCII encoding turns any character above 127 into '?', so such text does not come
            ' back unchanged after a round trip.
            Dim Buffer As Byte() = System.Text.ASCIIEncoding.ASCII.GetBytes(input)
            Return Convert.ToBase64String(encryptor.TransformFinalBlock(Buffer, 0, Buffer.Length))
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Shared Function AES_Decrypt(ByVal input As String, ByVal pass As String) As String
        Dim AES As New System.Security.Cryptography.RijndaelManaged
        Dim md5Hash As New System.Security.Cryptography.MD5CryptoServiceProvider
        Try
            Dim hash(31) As Byte
            Dim temp As Byte() = md5Hash.ComputeHash(System.Text.ASCIIEncoding.ASCII.GetBytes(pass))
            Array.Copy(temp, 0, hash, 0, 16)
            Array.Copy(temp, 0, hash, 15, 16)
            AES.Key = hash
            AES.Mode = Security.Cryptography.CipherMode.ECB
            Dim decryptor As System.Security.Cryptography.ICryptoTransform = AES.CreateDecryptor
            Dim Buffer As Byte() = Convert.FromBase64String(input)
            ' Padding or key mismatches throw in TransformFinalBlock and end as Nothing. The same
            ' happens with input that is not Base64, or is Nothing.
            Return System.Text.ASCIIEncoding.ASCII.GetString(decryptor.TransformFinalBlock(Buffer, 0, Buffer.Length))
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Shared Function IsEmailValid(ByVal Email As String) As Boolean
        Dim email_Regex As String = "^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\." & "[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        Dim emailMatch As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Email, email_Regex)
        If (emailMatch.Success) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Opens a web or mail address with the desktop's program for it. Mono on Linux throws instead of
    ''' reaching xdg-open itself, so the address is then handed to xdg-open.
    ''' </summary>
    Public Shared Sub OpenAddress(ByVal Address As String)
        Try
            Process.Start(Address)
        Catch ex As System.ComponentModel.Win32Exception When Environment.OSVersion.Platform = PlatformID.Unix
            ' The address is wrapped in quotes so that xdg-open receives it as one argument, even
            ' when it contains spaces.
            Process.Start("xdg-open", """" & Address & """")
        End Try
    End Sub

    Public Shared Sub TopMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs, ByRef objForm As System.Windows.Forms.Form, ByRef mPrevPos As System.Drawing.Point)
        If e.X < objForm.Location.X + objForm.Width And e.Y < objForm.Location.Y + objForm.Height Then
            ' Worked example: with mPrevPos (10,10) and the mouse at (15,12), MouseDiff is (5,2).
            ' The form moves by (5,2), and mPrevPos is set to (15,12) minus (5,2), which is
            ' (10,10) again. This holds because e is measured against the form, which has just
            ' moved.
            Dim MouseDiff As New Size(e.X - mPrevPos.X, e.Y - mPrevPos.Y)
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                ' The form moves only if its new rectangle stays strictly inside the primary
                ' screen. Otherwise neither the form nor mPrevPos changes.
                If (objForm.Location + MouseDiff).X > 0 And (objForm.Location + MouseDiff).Y > 0 And (objForm.Location + MouseDiff).X + objForm.Width < Screen.PrimaryScreen.Bounds.Right And (objForm.Location + MouseDiff).Y + objForm.Height < Screen.PrimaryScreen.Bounds.Bottom Then
                    objForm.Location += MouseDiff
                    mPrevPos = e.Location
                    mPrevPos -= MouseDiff
                End If
            Else
                ' Without the left button held, the pointer position is just recorded, so the next
                ' drag starts its difference from here.
                mPrevPos = e.Location
            End If
        End If
    End Sub

    Shared Function GetServiceURLs() As List(Of ServiceURLInfo)

        Try

            Dim _ElriNor As New Melrebex.ElriNor.ElriNor
            _ElriNor.Url = Configs.GetSelectedURL

            Dim inServiceURLs As Melrebex.ElriNor.ServiceURLinfo() = _ElriNor.GetServiceURLs

            Dim outServiceURLs As New List(Of ServiceURLInfo)

            For Each inUrl As Melrebex.ElriNor.ServiceURLinfo In inServiceURLs
                Dim _ServiceUrlInfo As New ServiceURLInfo
                _ServiceUrlInfo.Id = inUrl.Id
                ' The Id is copied as it comes, while only the URL text arrives encrypted and is
                ' decrypted.
                _ServiceUrlInfo.ServiceUrl = Utils.Decrypt(inUrl.ServiceURL)
                outServiceURLs.Add(_ServiceUrlInfo)
            Next

            Return outServiceURLs

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    Shared Function GetRemainingDays(ByVal Username As String, ByVal Password As String) As Integer
        Try
            Dim _ElriNor As New Melrebex.ElriNor.ElriNor
            _ElriNor.Url = Configs.GetSelectedURL
            Return _ElriNor.GetRemainingDays(Encrypt(Username), Encrypt(Password))
        Catch ex As Exception
            ' Nothing converted to Integer is 0, so a failure cannot be told apart from zero
            ' remaining days.
            Return Nothing
        End Try
    End Function

    Shared Function GetBrowserUrl(ByVal Username As String, ByVal Password As String) As String
        Try
            Dim _ElriNor As New Melrebex.ElriNor.ElriNor
            _ElriNor.Url = Configs.GetSelectedURL
            Return _ElriNor.GetBrowserURL(Encrypt(Username), Encrypt(Password))
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Shared Sub CentralizeControl(ByRef inForm As Form, ByRef Control As Control)
        ' "/" gives a Double that is rounded back to an Integer. For example, a form 301 wide with
        ' a control 100 wide gives 150.5 − 50 = 100.5, which rounds to 100 because VB rounds
        ' halves to even. Only the horizontal position changes.
        Control.Left = inForm.Width / 2 - Control.Width / 2

    End Sub

End Class

Public Class VpnProperties
    Public Property Username As String
    Public Property Password As String
    Public Property EntryName As String
End Class

Public Class Stats
    Public Property BytesReceived As Long
    Public Property BytesSent As Long
End Class

''' <summary>
''' GetServers fills each field with the decrypted value from the service, and UpdateServers passes
''' the list to Configs.SetServers.
''' </summary>
Public Class ServerInfo
    Public Property ServerName As String
    Public Property HostName As String
    Public Property Secret As String
    Public Property Country As String
End Class

Public Class ServerInfoGrid
    Public Property ServerName As String
    Public Property HostName As String
    Public Property ResponseTime As String
    Public Property CountryName As String
End Class

Public Class AccountInfo
    Public Property Username As String
    Public Property Password As String
End Class

''' <summary>
''' GetServiceURLs builds these objects, and FindaWorkingURL stores them through
''' Configs.SetServiceURLs.
''' </summary>
Public Class ServiceURLInfo
    Public Property Id As Integer
    Public Property ServiceUrl As String
End Class
