' Stand-in for the provider's account service, an ASMX web service that is not to be had. It serves,
' on localhost only, the SOAP 1.1 document/literal exchange that src/ElriNor sends, for the operations
' that the program calls. Values travel encrypted with the program's own Utils.Encrypt/Decrypt
' exactly where the client encrypts or decrypts them. Servers and service addresses come from
' data.txt in the working folder; accounts are kept in accounts.txt (address, password, paid-until
' date, tab-separated) and "mailed" passwords are written to outbox.txt. It is a billing stand-in:
' a new account is unpaid (paid until today); only a test writes a later paid-until date.
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports Melrebex
Imports <xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/">
Imports <xmlns="https://elrinor.example/">

Module Service

    Private Const TypeNamespace As String = "https://elrinor.net/"
    Private Const AccountsFile As String = "accounts.txt"
    Private Const OutboxFile As String = "outbox.txt"
    Private Prefix As String

    Sub Main(ByVal args As String())
        Prefix = If(args.Length > 0, args(0), "http://localhost:8765/")
        Dim listener As New HttpListener()
        listener.Prefixes.Add(Prefix)
        listener.Start()
        Console.WriteLine("Account service stand-in listening on " & Prefix)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.WriteLine(ex)
                context.Response.StatusCode = 500
            End Try
            context.Response.Close()
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim body As Byte()
        If context.Request.HttpMethod = "GET" Then
            ' The banner page that GetBrowserURL points Main's Browser at.
            context.Response.ContentType = "text/html"
            body = Encoding.UTF8.GetBytes("<html><body style=""margin:0;background:#eeeeee""><p>Banner of the account service stand-in</p></body></html>")
        Else
            Dim request As XElement = XDocument.Load(context.Request.InputStream).Root.<soap:Body>.Elements().First()
            Dim operation As String = request.Name.LocalName
            Console.WriteLine(operation)
            Dim args As Dictionary(Of String, String) = request.Elements().ToDictionary(Function(e) e.Name.LocalName, Function(e) e.Value)
            Dim result As New XElement(XNamespace.Get("https://elrinor.example/") + (operation & "Result"), Perform(operation, args))
            Dim envelope = <?xml version="1.0" encoding="utf-8"?>
                           <soap:Envelope>
                               <soap:Body>
                                   <<%= XNamespace.Get("https://elrinor.example/") + (operation & "Response") %>><%= result %></>
                               </soap:Body>
                           </soap:Envelope>
            context.Response.ContentType = "text/xml; charset=utf-8"
            body = Encoding.UTF8.GetBytes(envelope.Declaration.ToString() & envelope.ToString())
        End If
        context.Response.OutputStream.Write(body, 0, body.Length)
    End Sub

    ''' <summary>The content of the operation's result element.</summary>
    Private Function Perform(ByVal operation As String, ByVal args As Dictionary(Of String, String)) As Object
        Select Case operation
            Case "IsServiceWorking"
                Return "true"
            Case "GetServiceURLs"
                Return DataLines("url").Select(Function(line, index) <ServiceURLinfo><%= TypeElement("Id", (index + 1).ToString()) %><%= TypeElement("ServiceURL", Utils.Encrypt(line(1))) %></ServiceURLinfo>)
            Case "GetServersCheckSum"
                Return Utils.Encrypt(ServersCheckSum())
            Case "GetServers"
                Return From line In DataLines("server") Select
                       <ServerInfo>
                           <%= TypeElement("ServerName", Utils.Encrypt(line(1))) %>
                           <%= TypeElement("HostName", Utils.Encrypt(line(2))) %>
                           <%= TypeElement("Secret", Utils.Encrypt(line(4))) %>
                           <%= TypeElement("Country", Utils.Encrypt(line(3))) %>
                       </ServerInfo>
            Case "GetRemainingDays"
                Dim account As String() = FindAccount(args("Username"), args("Password"))
                If account Is Nothing Then Return "-30000"
                Return (Date.ParseExact(account(2), "yyyy-MM-dd", Nothing) - Date.Today).Days.ToString()
            Case "GetBrowserURL"
                Return Prefix & "banner.html"
            Case "Signup"
                Return Signup(Utils.Decrypt(args("Username")))
            Case "ForgotPassword"
                Dim account As String() = FindAccount(args("Username"), Nothing)
                If account Is Nothing Then Return "false"
                Mail(account)
                Return "true"
            Case "ChangePassword"
                Dim accounts As List(Of String()) = ReadAccounts()
                Dim account As String() = FindAccount(args("Username"), args("strCurrentPassword"), accounts)
                Dim newPassword As String = Utils.Decrypt(args("strNewPassword"))
                If account Is Nothing OrElse String.IsNullOrEmpty(newPassword) Then Return "false"
                account(1) = newPassword
                WriteAccounts(accounts)
                Return "true"
        End Select
        Throw New NotSupportedException("Operation " & operation & " is not served by this stand-in.")
    End Function

    Private Function Signup(ByVal email As String) As String
        If email Is Nothing OrElse Not Utils.IsEmailValid(email) Then Return "EmailIsNotValid"
        Dim accounts As List(Of String()) = ReadAccounts()
        If accounts.Any(Function(a) String.Equals(a(0), email, StringComparison.OrdinalIgnoreCase)) Then Return "AlreadySignedUp"
        Dim account As String() = {email, NewPassword(), Date.Today.ToString("yyyy-MM-dd")}
        accounts.Add(account)
        WriteAccounts(accounts)
        Mail(account)
        Return "Successful"
    End Function

    Private Function TypeElement(ByVal name As String, ByVal value As String) As XElement
        Return New XElement(XNamespace.Get(TypeNamespace) + name, value)
    End Function

    Private Function DataLines(ByVal kind As String) As IEnumerable(Of String())
        Return From line In File.ReadAllLines("data.txt") Where Not line.StartsWith("#") Select fields = line.Split(ControlChars.Tab) Where fields(0) = kind
    End Function

    ''' <summary>An MD5 digest of the server lines, so it changes whenever they change.</summary>
    Private Function ServersCheckSum() As String
        Dim text As String = String.Join(vbLf, DataLines("server").Select(Function(f) String.Join(vbTab, f)))
        Using md5 As MD5 = MD5.Create()
            Return BitConverter.ToString(md5.ComputeHash(Encoding.UTF8.GetBytes(text))).Replace("-", "")
        End Using
    End Function

    Private Function ReadAccounts() As List(Of String())
        If Not File.Exists(AccountsFile) Then Return New List(Of String())
        Return (From line In File.ReadAllLines(AccountsFile) Where line <> "" Select line.Split(ControlChars.Tab)).ToList()
    End Function

    Private Sub WriteAccounts(ByVal accounts As List(Of String()))
        File.WriteAllLines(AccountsFile, accounts.Select(Function(a) String.Join(vbTab, a)))
    End Sub

    ''' <summary>
    ''' The account for the encrypted address, or Nothing; with a password given, only when it is right.
    ''' </summary>
    Private Function FindAccount(ByVal encryptedEmail As String, ByVal encryptedPassword As String, Optional ByVal accounts As List(Of String()) = Nothing) As String()
        Dim email As String = Utils.Decrypt(encryptedEmail)
        Dim account As String() = If(accounts, ReadAccounts()).FirstOrDefault(Function(a) String.Equals(a(0), email, StringComparison.OrdinalIgnoreCase))
        If account Is Nothing OrElse (encryptedPassword IsNot Nothing AndAlso account(1) <> Utils.Decrypt(encryptedPassword)) Then Return Nothing
        Return account
    End Function

    Private Function NewPassword() As String
        Const Letters As String = "abcdefghjkmnpqrstuvwxyzABCDEFGHJKLMNPQRSTUVWXYZ23456789"
        Dim bytes(9) As Byte
        Using random As RandomNumberGenerator = RandomNumberGenerator.Create()
            random.GetBytes(bytes)
        End Using
        Return New String(bytes.Select(Function(b) Letters(b Mod Letters.Length)).ToArray())
    End Function

    ''' <summary>"Mails" the account's password by writing it to the outbox.</summary>
    Private Sub Mail(ByVal account As String())
        File.AppendAllText(OutboxFile, "To: " & account(0) & vbTab & "Password: " & account(1) & Environment.NewLine)
    End Sub

End Module
