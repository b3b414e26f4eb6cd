''' <summary>
''' The program's settings, kept as XML text in settings.inf through IO.LoadConfig and IO.SaveConfig.
''' </summary>
Public Class Configs

    ''' <summary>
    ''' Every getter and setter parses the whole file again, so nothing is cached and each setter is
    ''' a full read-modify-write of the document. Text that is not XML makes Parse throw, and
    ''' CheckConfigFile catches that to write a fresh file.
    ''' </summary>
    Private Shared Function Load() As XElement
        Return XElement.Parse(IO.LoadConfig())
    End Function

    Private Shared Sub Save(ByVal config As XElement)
        IO.SaveConfig(config.ToString())
    End Sub

    Private Shared Sub SetValue(ByVal name As String, ByVal value As String)
        Dim config As XElement = Load()
        ' Nothing is turned into an empty string because SetElementValue removes the element when
        ' it is given Nothing, and the getters would then fail on .Value of a missing element.
        config.SetElementValue(name, If(value, ""))
        Save(config)
    End Sub

    ''' <summary>
    ''' Writes a fresh settings.inf when it is missing or unreadable, filled from the account service,
    ''' then marks whether the stored servers checksum is still the service's.
    ''' </summary>
    Public Shared Sub CheckConfigFile()
        Dim readable As Boolean = False
        Try
            ' True only when the text parses and its root is named Config; bad XML or any other
            ' root leaves it False and leads to the fresh file below.
            readable = Load().Name = "Config"
        Catch ex As Exception
        End Try
        If Not readable Then
            ' One default address serves as both the selected address and the only stored service
            ' address.
            Dim url As String = My.Settings.MelreBex_ElriNor_ElriNor
            ' The skeleton is saved before the server update so that the update finds the elements
            ' it stores into, such as the server list, the selection and the checksum.
            Save(<Config>
                     <SelectedURL><%= url %></SelectedURL>
                     <ServiceURLs><ServiceURL><%= url %></ServiceURL></ServiceURLs>
                     <SelectedMode>PPTP</SelectedMode>
                     <SelectedServer></SelectedServer>
                     <ServersCheckSum></ServersCheckSum>
                     <Account><Username></Username><Password></Password></Account>
                     <Servers></Servers>
                 </Config>)
            Call New Utils().UpdateServers()
        End If
        ' A server update that fails leaves the stored checksum as it was, so the flag then
        ' compares an old or empty value and comes out False.
        Main.IsValidServersCheckSum = (GetServersCheckSum() = Utils.GetServersCheckSum())
    End Sub

    Public Shared Function GetAccount() As AccountInfo
        Dim account As XElement = Load().Element("Account")
        ' Throws if the Account element or either of its children is missing, since .Value is read
        ' on each without a check.
        Return New AccountInfo With {.Username = account.Element("Username").Value, .Password = account.Element("Password").Value}
    End Function

    Public Shared Sub StoreAccount(ByVal account As AccountInfo)
        Dim config As XElement = Load()
        config.Element("Account").ReplaceNodes(<Username><%= account.Username %></Username>, <Password><%= account.Password %></Password>)
        Save(config)
    End Sub

    Public Shared Function GetSelectedServer() As String
        Return Load().Element("SelectedServer").Value
    End Function

    Public Shared Sub SetSelectedServer(ByVal server As String)
        SetValue("SelectedServer", server)
    End Sub

    Public Shared Function GetSelectedMode() As String
        Return Load().Element("SelectedMode").Value
    End Function

    Public Shared Sub SetSelectedMode(ByVal mode As String)
        SetValue("SelectedMode", mode)
    End Sub

    Public Shared Function GetServers() As List(Of ServerInfo)
        ' Every Server element must hold all four children, or .Value on a missing one throws; the
        ' list keeps the file's order.
        Return Load().Element("Servers").Elements("Server").Select(Function(s) New ServerInfo With {
            .ServerName = s.Element("ServerName").Value, .HostName = s.Element("HostName").Value,
            .Country = s.Element("Country").Value, .Secret = s.Element("Secret").Value}).ToList()
    End Function

    Public Shared Sub SetServers(ByVal servers As List(Of ServerInfo))
        Dim config As XElement = Load()
        ' ReplaceNodes drops every stored server first, so an empty list leaves an empty Servers
        ' element.
        config.Element("Servers").ReplaceNodes(From s In servers Select
            <Server>
                <ServerName><%= s.ServerName %></ServerName>
                <HostName><%= s.HostName %></HostName>
                <Country><%= s.Country %></Country>
                <Secret><%= s.Secret %></Secret>
            </Server>)
        Save(config)
    End Sub

    Public Shared Function GetSelectedURL() As String
        Return Load().Element("SelectedURL").Value
    End Function

    Public Shared Sub SetSelectedURL(ByVal url As String)
        SetValue("SelectedURL", url)
    End Sub

    ''' <summary>The stored service addresses, in the order that the service gave them.</summary>
    Public Shared Function GetServiceURL() As List(Of String)
        ' Only the address text is returned; the Id that SetServiceURLs is given is not stored, so
        ' order alone identifies an entry.
        Return Load().Element("ServiceURLs").Elements("ServiceURL").Select(Function(u) u.Value).ToList()
    End Function

    ''' <summary>A list that the service could not give (Nothing) leaves the stored one.</summary>
    Public Shared Sub SetServiceURLs(ByVal urls As List(Of ServiceURLInfo))
        If urls Is Nothing Then Return
        Dim config As XElement = Load()
        ' Each ServiceURLInfo is reduced to its address, and the old list is replaced as a whole.
        config.Element("ServiceURLs").ReplaceNodes(From u In urls Select <ServiceURL><%= u.ServiceUrl %></ServiceURL>)
        Save(config)
    End Sub

    Public Shared Function GetServersCheckSum() As String
        Return Load().Element("ServersCheckSum").Value
    End Function

    Public Shared Sub SetServersCheckSum(ByVal checkSum As String)
        ' CheckConfigFile compares the value stored here with the service's to set
        ' Main.IsValidServersCheckSum.
        SetValue("ServersCheckSum", checkSum)
    End Sub

End Class
