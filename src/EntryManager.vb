' Builds and clears the VPN entries in the melrebex.dat RAS phonebook through DotRas. It creates
' one L2TP and one PPTP entry per server and can check whether any entry exists. Each operation
' opens the phonebook itself. Failures come back as False instead of being thrown, except in
' RasHasEntry, where exceptions from opening the phonebook reach the caller.
Imports DotRas

''' <summary>
''' Each server gets "&lt;ServerName&gt;-L2TP" and "&lt;ServerName&gt;-PPTP" entries in melrebex.dat.
''' </summary>
Public Class EntryManager
    ''' <summary>
    ''' An empty server list returns True. Utils.SSTPSupport is called once per server, after that
    ''' server's two entries.
    ''' </summary>
    Public Shared Function CreateEntries(ByVal ServersInfo As List(Of ServerInfo)) As Boolean
        Try
            Dim myRasPhoneBook As New RasPhoneBook
            Dim allCreated As Boolean = True
            myRasPhoneBook.Open("melrebex.dat")
            For Each myServer As ServerInfo In ServersInfo
                ' Every entry is tried; one that fails makes the result False.
                allCreated = CreateL2TPEntry(myServer) And allCreated
                allCreated = CreatePPTPEntry(myServer) And allCreated
                Utils.SSTPSupport()
            Next
            Return allCreated
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Shared Function CreateL2TPEntry(ByVal myServerInfo As ServerInfo) As Boolean
        Try
            Dim myEntry As RasEntry
            Dim myRasPhoneBook As New RasPhoneBook
            myRasPhoneBook.Open("melrebex.dat")
            myEntry = RasEntry.CreateVpnEntry(myServerInfo.ServerName & "-L2TP", myServerInfo.HostName, RasVpnStrategy.L2tpOnly, RasDevice.Create("WAN Miniport (L2TP)", RasDeviceType.Vpn))
            myRasPhoneBook.Entries.Add(myEntry)
            ' With no secret, the entry stays as created. With a secret, it is fetched again by
            ' name, given the pre-shared key and a redial count of zero, and Update writes these
            ' changes back to the phonebook.
            If myServerInfo.Secret = "" Then Return True
            myEntry = myRasPhoneBook.Entries.Item(myServerInfo.ServerName & "-L2TP")
            myEntry.Options.UsePreSharedKey = True
            myEntry.UpdateCredentials(RasPreSharedKey.Client, myServerInfo.Secret)
            myEntry.RedialCount = 0
            myEntry.Update()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Shared Function CreatePPTPEntry(ByVal myServerInfo As ServerInfo) As Boolean
        Try
            Dim myEntry As RasEntry
            Dim myRasPhoneBook As New RasPhoneBook
            myRasPhoneBook.Open("melrebex.dat")

            myEntry = RasEntry.CreateVpnEntry(myServerInfo.ServerName & "-PPTP", myServerInfo.HostName, RasVpnStrategy.PptpOnly, RasDevice.Create("WAN Miniport (PPTP)", RasDeviceType.Vpn))
            ' The redial count is set before the entry is added, so no Update is needed
            ' afterwards.
            myEntry.RedialCount = 0
            myRasPhoneBook.Entries.Add(myEntry)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Shared Function CreateSSTPEntry(ByVal myServerInfo As ServerInfo) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Returns True for any entry at all, not only ones made by CreateEntries.
    ''' </summary>
    Public Shared Function RasHasEntry() As Boolean
        Dim myRasPhoneBook As New RasPhoneBook
        myRasPhoneBook.Open("melrebex.dat")
        If myRasPhoneBook.Entries.Count = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Shared Function ClearEntries() As Boolean
        Try
            Dim myRasPhoneBook As New RasPhoneBook
            myRasPhoneBook.Open("melrebex.dat")
            ' Every entry in the file is removed, whoever created it.
            myRasPhoneBook.Entries.Clear()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
