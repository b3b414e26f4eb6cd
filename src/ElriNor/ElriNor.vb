' Client proxy for a SOAP web service, built on SoapHttpClientProtocol, with twelve remote
' operations. Each operation has the same shape. A blocking function calls Invoke and casts the
' first result. Two Async overloads start InvokeAsync with a completion callback that is created
' once and cached. A private handler turns the base completion arguments into a typed Completed
' event. The constructor reads the endpoint from application settings. Url and
' UseDefaultCredentials are shadowed so they share one flag, which decides whether Windows
' credentials that were switched on automatically for a localhost endpoint get switched off when
' the endpoint changes.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ElriNor
    
    ''' <summary>
    ''' The binding name and namespace must match the service description, because they set the SOAP
    ''' binding that requests are sent under. DebuggerStepThrough makes the debugger step over this
    ''' class's members rather than into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ElriNorSoap", [Namespace]:="https://elrinor.example/")>  _
    Public Class ElriNor
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each field below caches the completion callback for one operation. It stays Nothing
        ''' until that operation's first Async call, which fills it, and later calls reuse the same
        ''' delegate.
        ''' </summary>
        Private GetServersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ChangePasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ForgotPasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SignupOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsAccountValidOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetRemainingDaysOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetServiceURLsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private IsServiceWorkingOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetBrowserURLOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetServersCheckSumOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetIPhoneConfigOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerifyAppleItemOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor switched default credentials on by itself for a
        ''' localhost endpoint. Any assignment through the shadowed UseDefaultCredentials property,
        ''' or a non-local starting URL, sets it to True, after which Url changes leave credentials
        ''' alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base constructor runs first, so the base properties have their defaults before
            ' the endpoint and credentials are set below.
            MyBase.New
            ' Assigning through the shadowed Url property runs its credential check, comparing the
            ' base's prior URL with the configured one; the flag is still False at this point.
            Me.Url = My.MySettings.Default.MelreBex_ElriNor_ElriNor
            ' A localhost endpoint on port 1024 or higher gets the current user's default
            ' credentials automatically; any other endpoint gets none from here.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed setter, which sets the flag to True as a side
                ' effect. So the reset on the next line must come after it, or the automatic
                ' choice would look explicit and never be undone.
                Me.UseDefaultCredentials = true
                ' Marks the credentials as chosen automatically, so a later move to a non-local
                ' URL can switch them off again.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote starting endpoint the flag is set so that later Url assignments
                ' never touch UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows, not Overrides, so code that holds this object through a base-class reference
        ''' sets the base Url directly and skips the credential check below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three must hold: the current URL is local, credentials were not set
                ' explicitly, and the new URL is not local. Example: built with a localhost
                ' address on port 8080, so credentials are on and the flag is False. Assigning a
                ' remote host then turns credentials off. Assigning another localhost address on
                ' port 9000 leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the shadowed setter does not flip the
                    ' flag to True. A later return to a local URL therefore does not switch
                    ' credentials back on, since nothing here sets them True again.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL is replaced only after the check, because the check has to read the
                ' old value from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed so that every explicit assignment is recorded. Like Url, this is bypassed when
        ''' the object is used through a base-class reference.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Once set here, the Url setter never overrides the caller's choice, whether the
                ' value was True or False.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event GetServersCompleted As GetServersCompletedEventHandler
        
        '''<remarks/>
        Public Event ChangePasswordCompleted As ChangePasswordCompletedEventHandler
        
        '''<remarks/>
        Public Event ForgotPasswordCompleted As ForgotPasswordCompletedEventHandler
        
        '''<remarks/>
        Public Event SignupCompleted As SignupCompletedEventHandler
        
        '''<remarks/>
        Public Event IsAccountValidCompleted As IsAccountValidCompletedEventHandler
        
        '''<remarks/>
        Public Event GetRemainingDaysCompleted As GetRemainingDaysCompletedEventHandler
        
        '''<remarks/>
        Public Event GetServiceURLsCompleted As GetServiceURLsCompletedEventHandler
        
        '''<remarks/>
        Public Event IsServiceWorkingCompleted As IsServiceWorkingCompletedEventHandler
        
        '''<remarks/>
        Public Event GetBrowserURLCompleted As GetBrowserURLCompletedEventHandler
        
        '''<remarks/>
        Public Event GetServersCheckSumCompleted As GetServersCheckSumCompletedEventHandler
        
        '''<remarks/>
        Public Event GetIPhoneConfigCompleted As GetIPhoneConfigCompletedEventHandler
        
        '''<remarks/>
        Public Event VerifyAppleItemCompleted As VerifyAppleItemCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://elrinor.example/GetServers", RequestNamespace:="https://elrinor.example/", ResponseNamespace:="https://elrinor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetServers() As ServerInfo()
            ' New Object(-1) {} is a zero-length argument array, matching an operation with no
            ' parameters. Invoke sends the request synchronously and returns the response's out
            ' values, with the return value first. A SOAP fault from the server surfaces as an
            ' exception here, before the cast.
            Dim results() As Object = Me.Invoke("GetServers", New Object(-1) {})
            ' The return value is cast to an array of ServerInfo. The element type must match what
            ' the serializer built for the response, or the cast throws.
            Return CType(results(0),ServerInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetServersAsync()
            ' Passes Nothing as userState. Callers who need to tell overlapping calls apart, or
            ' cancel one, should use the overload with a state object.
            Me.GetServersAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetServersAsync(ByVal userState As Object)
            ' The delegate is created on first use and kept in the field, so repeated calls do not
            ' allocate a new callback each time.
            If (Me.GetServersOperationCompleted Is Nothing) Then
                Me.GetServersOperationCompleted = AddressOf Me.OnGetServersOperationCompleted
            End If
            ' Returns at once. When the call finishes, the base class runs the cached callback
            ' with an InvokeCompletedEventArgs that carries the results, any error, the cancelled
            ' flag and the same userState.
            Me.InvokeAsync("GetServers", New Object(-1) {}, Me.GetServersOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when GetServersAsync completes, translating the base completion data into the
        ''' public GetServersCompleted event.
        ''' </summary>
        Private Sub OnGetServersOperationCompleted(ByVal arg As Object)
            ' GetServersCompletedEvent is the hidden backing field Visual Basic creates for the
            ' event. With no handler attached, the result and any error of the call are dropped
            ' without notice.
            If (Not (Me.GetServersCompletedEvent) Is Nothing) Then
                ' The callback argument is always the base's InvokeCompletedEventArgs, so this
                ' cast is how its Results, Error, Cancelled and UserState become reachable.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is handed over along with Error, Cancelled and
                ' UserState. The typed event arguments are what give handlers access to the return
                ' value.
                RaiseEvent GetServersCompleted(Me, New GetServersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://elrinor.example/ChangePassword", RequestNamespace:="https://elrinor.example/", ResponseNamespace:="https://elrinor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangePassword(ByVal Username As String, ByVal strCurrentPassword As String, ByVal strNewPassword As String) As Boolean
            ' With the wrapped parameter style, each argument becomes a request element named
            ' after its parameter, and the array order must follow the parameter list. Renaming
            ' Username, strCurrentPassword or strNewPassword changes the XML sent to the server.
            Dim results() As Object = Me.Invoke("ChangePassword", New Object() {Username, strCurrentPassword, strNewPassword})
            ' The first result is the operation's Boolean return value. Any server-side failure
            ' arrives as an exception from Invoke, not as False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ChangePasswordAsync(ByVal Username As String, ByVal strCurrentPassword As String, ByVal strNewPassword As String)
            Me.ChangePasswordAsync(Username, strCurrentPassword, strNewPassword, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ChangePasswordAsync(ByVal Username As String, ByVal strCurrentPassword As String, ByVal strNewPassword As String, ByVal userState As Object)
            If (Me.ChangePasswordOperationCompleted Is Nothing) Then
                Me.ChangePasswordOperationCompleted = AddressOf Me.OnChangePasswordOperationCompleted
            End If
            ' The same three values, in the same order as the blocking call, are packed for the
            ' asynchronous request. The userState comes back unchanged in ChangePasswordCompleted.
            Me.InvokeAsync("ChangePassword", New Object() {Username, strCurrentPassword, strNewPassword}, Me.ChangePasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnChangePasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.ChangePasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ChangePasswordCompleted(Me, New ChangePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://elrinor.example/ForgotPassword", RequestNamespace:="https://elrinor.example/", ResponseNamespace:="https://elrinor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ForgotPassword(ByVal Username As String) As Boolean
            ' One-element argument array. The element name Username comes from the parameter name
            ' under the wrapped style.
            Dim results() As Object = Me.Invoke("ForgotPassword", New Object() {Username})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ForgotPasswordAsync(ByVal Username As String)
            Me.ForgotPasswordAsync(Username, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ForgotPasswordAsync(ByVal Username As String, ByVal userState As Object)
            If (Me.ForgotPasswordOperationCompleted Is Nothing) Then
                Me.ForgotPasswordOperationCompleted = AddressOf Me.OnForgotPasswordOperationCompleted
            End If
            ' Shares the single cached callback with every other ForgotPassword call. Separate
            ' calls are told apart only by their userState.
            Me.InvokeAsync("ForgotPassword", New Object() {Username}, Me.ForgotPasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnForgotPasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.ForgotPasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ForgotPasswordCompleted(Me, New ForgotPasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://elrinor.example/Signup", RequestNamespace:="https://elrinor.example/", ResponseNamespace:="https://elrinor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Signup(ByVal Username As String) As SignupMessages
            ' The response value is cast to SignupMessages, the type the serializer maps the
            ' return element to.
            Dim results() As Object = Me.Invoke("Signup", New Object() {Username})
            Return CType(results(0),SignupMessages)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SignupAsync(ByVal Username As String)
            Me.SignupAsync(Username, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SignupAsync(ByVal Username As String, ByVal userState As Object)
            If (Me.SignupOperationCompleted Is Nothing) Then
                Me.SignupOperationCompleted = AddressOf Me.OnSignupOperationCompleted
            End If
            ' Completion is reported through SignupCompleted, and only if a handler is attached
            ' when the call finishes.
            Me.InvokeAsync("Signup", New Object() {Username}, Me.SignupOperationCompleted, userState)
        End Sub
        
        Private Sub OnSignupOperationCompleted(ByVal arg As Object)
            If (Not (Me.SignupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SignupCompleted(Me, New SignupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://elrinor.example/IsAccountValid", RequestNamespace:="https://elrinor.example/", ResponseNamespace:="https://elrinor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsAccountValid(ByVal Username As String, ByVal Password As String) As Boolean
            ' Sends the username and password as two wrapped request elements, in that order, and
            ' reads back a single Boolean.
            Dim results() As Object = Me.Invoke("IsAccountValid", New Object() {Username, Password})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub IsAccountValidAsync(ByVal Username As String, ByVal Password As String)
            Me.IsAccountValidAsync(Username, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub IsAccountValidAsync(ByVal Username As String, ByVal Password As String, ByVal userState As Object)
            If (Me.IsAccountValidOperationCompleted Is Nothing) Then
                Me.IsAccountValidOperationCompleted = AddressOf Me.OnIsAccountValidOperationCompleted
            End If
            ' The credentials are packed into the argument array in the same order as in the
            ' blocking IsAccountValid.
            Me.InvokeAsync("IsAccountValid", New Object() {Username, Password}, Me.IsAccountValidOperationCompleted, userState)
        End Sub
        
        Private Sub OnIsAccountValidOperationCompleted(ByVal arg As Object)
            If (Not (Me.IsAccountValidCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IsAccountValidCompleted(Me, New IsAccountValidCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://elrinor.example/GetRemainingDays", RequestNamespace:="https://elrinor.example/", ResponseNamespace:="https://elrinor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRemainingDays(ByVal Username As String, ByVal Password As String) As Integer
            ' The return element is cast to Integer. A missing or non-numeric value would fail in
            ' deserialization or in this cast, not produce zero.
            Dim results() As Object = Me.Invoke("GetRemainingDays", New Object() {Username, Password})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetRemainingDaysAsync(ByVal Username As String, ByVal Password As String)
            Me.GetRemainingDaysAsync(Username, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetRemainingDaysAsync(ByVal Username As String, ByVal Password As String, ByVal userState As Object)
            If (Me.GetRemainingDaysOperationCompleted Is Nothing) Then
                Me.GetRemainingDaysOperationCompleted = AddressOf Me.OnGetRemainingDaysOperationCompleted
            End If
            ' Completion is raised through GetRemainingDaysCompleted on the same callback path as
            ' the other operations.
            Me.InvokeAsync("GetRemainingDays", New Object() {Username, Password}, Me.GetRemainingDaysOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetRemainingDaysOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetRemainingDaysCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetRemainingDaysCompleted(Me, New GetRemainingDaysCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://elrinor.example/GetServiceURLs", RequestNamespace:="https://elrinor.example/", ResponseNamespace:="https://elrinor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetServiceURLs() As ServiceURLinfo()
            ' No request arguments, so an empty array is sent. The response is cast to an array of
            ' ServiceURLinfo.
            Dim results() As Object = Me.Invoke("GetServiceURLs", New Object(-1) {})
            Return CType(results(0),ServiceURLinfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetServiceURLsAsync()
            Me.GetServiceURLsAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetServiceURLsAsync(ByVal userState As Object)
            If (Me.GetServiceURLsOperationCompleted Is Nothing) Then
                Me.GetServiceURLsOperationCompleted = AddressOf Me.OnGetServiceURLsOperationCompleted
            End If
            ' Like GetServersAsync, this sends an empty argument array, and its result arrives
            ' only through GetServiceURLsCompleted.
            Me.InvokeAsync("GetServiceURLs", New Object(-1) {}, Me.GetServiceURLsOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetServiceURLsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetServiceURLsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetServiceURLsCompleted(Me, New GetServiceURLsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://elrinor.example/IsServiceWorking", RequestNamespace:="https://elrinor.example/", ResponseNamespace:="https://elrinor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsServiceWorking() As Boolean
            ' A parameterless call whose Boolean result is the server's answer. A server that
            ' cannot be reached makes Invoke throw rather than return False.
            Dim results() As Object = Me.Invoke("IsServiceWorking", New Object(-1) {})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub IsServiceWorkingAsync()
            Me.IsServiceWorkingAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub IsServiceWorkingAsync(ByVal userState As Object)
            If (Me.IsServiceWorkingOperationCompleted Is Nothing) Then
                Me.IsServiceWorkingOperationCompleted = AddressOf Me.OnIsServiceWorkingOperationCompleted
            End If
            ' In the asynchronous form, a failure to reach the server shows up in the Error of the
            ' completion arguments, not as a thrown exception.
            Me.InvokeAsync("IsServiceWorking", New Object(-1) {}, Me.IsServiceWorkingOperationCompleted, userState)
        End Sub
        
        Private Sub OnIsServiceWorkingOperationCompleted(ByVal arg As Object)
            If (Not (Me.IsServiceWorkingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IsServiceWorkingCompleted(Me, New IsServiceWorkingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://elrinor.example/GetBrowserURL", RequestNamespace:="https://elrinor.example/", ResponseNamespace:="https://elrinor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBrowserURL(ByVal Username As Object, ByVal Password As Object) As String
            ' Username and Password are typed Object here, unlike the String parameters of the
            ' other operations, so the compiler does not check what callers pass in.
            Dim results() As Object = Me.Invoke("GetBrowserURL", New Object() {Username, Password})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetBrowserURLAsync(ByVal Username As Object, ByVal Password As Object)
            Me.GetBrowserURLAsync(Username, Password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetBrowserURLAsync(ByVal Username As Object, ByVal Password As Object, ByVal userState As Object)
            If (Me.GetBrowserURLOperationCompleted Is Nothing) Then
                Me.GetBrowserURLOperationCompleted = AddressOf Me.OnGetBrowserURLOperationCompleted
            End If
            ' Packs the two Object arguments in the same order as the blocking GetBrowserURL.
            Me.InvokeAsync("GetBrowserURL", New Object() {Username, Password}, Me.GetBrowserURLOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetBrowserURLOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetBrowserURLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetBrowserURLCompleted(Me, New GetBrowserURLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://elrinor.example/GetServersCheckSum", RequestNamespace:="https://elrinor.example/", ResponseNamespace:="https://elrinor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetServersCheckSum() As String
            ' No arguments are sent; the String result is returned as the server sent it.
            Dim results() As Object = Me.Invoke("GetServersCheckSum", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetServersCheckSumAsync()
            Me.GetServersCheckSumAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetServersCheckSumAsync(ByVal userState As Object)
            If (Me.GetServersCheckSumOperationCompleted Is Nothing) Then
                Me.GetServersCheckSumOperationCompleted = AddressOf Me.OnGetServersCheckSumOperationCompleted
            End If
            ' The empty argument array matches the blocking form, and completion goes through
            ' GetServersCheckSumCompleted.
            Me.InvokeAsync("GetServersCheckSum", New Object(-1) {}, Me.GetServersCheckSumOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetServersCheckSumOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetServersCheckSumCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetServersCheckSumCompleted(Me, New GetServersCheckSumCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://elrinor.example/GetIPhoneConfig", RequestNamespace:="https://elrinor.example/", ResponseNamespace:="https://elrinor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetIPhoneConfig(ByVal Username As String, ByVal Password As String, ByVal ServerName As String) As String
            ' Three wrapped elements, Username, Password and ServerName, are sent in this order;
            ' the String result is returned as received.
            Dim results() As Object = Me.Invoke("GetIPhoneConfig", New Object() {Username, Password, ServerName})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetIPhoneConfigAsync(ByVal Username As String, ByVal Password As String, ByVal ServerName As String)
            Me.GetIPhoneConfigAsync(Username, Password, ServerName, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetIPhoneConfigAsync(ByVal Username As String, ByVal Password As String, ByVal ServerName As String, ByVal userState As Object)
            If (Me.GetIPhoneConfigOperationCompleted Is Nothing) Then
                Me.GetIPhoneConfigOperationCompleted = AddressOf Me.OnGetIPhoneConfigOperationCompleted
            End If
            ' The userState passed here comes back unchanged to GetIPhoneConfigCompleted handlers,
            ' so callers can match replies to requests.
            Me.InvokeAsync("GetIPhoneConfig", New Object() {Username, Password, ServerName}, Me.GetIPhoneConfigOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetIPhoneConfigOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetIPhoneConfigCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetIPhoneConfigCompleted(Me, New GetIPhoneConfigCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://elrinor.example/VerifyAppleItem", RequestNamespace:="https://elrinor.example/", ResponseNamespace:="https://elrinor.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerifyAppleItem(ByVal Email As String, ByVal itemID As String, ByVal receiptData As String) As Boolean
            ' Sends Email, itemID and receiptData as three wrapped elements and returns the
            ' Boolean answer from the response.
            Dim results() As Object = Me.Invoke("VerifyAppleItem", New Object() {Email, itemID, receiptData})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub VerifyAppleItemAsync(ByVal Email As String, ByVal itemID As String, ByVal receiptData As String)
            Me.VerifyAppleItemAsync(Email, itemID, receiptData, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub VerifyAppleItemAsync(ByVal Email As String, ByVal itemID As String, ByVal receiptData As String, ByVal userState As Object)
            If (Me.VerifyAppleItemOperationCompleted Is Nothing) Then
                Me.VerifyAppleItemOperationCompleted = AddressOf Me.OnVerifyAppleItemOperationCompleted
            End If
            ' Same argument order as the blocking VerifyAppleItem. The result is delivered only
            ' through VerifyAppleItemCompleted.
            Me.InvokeAsync("VerifyAppleItem", New Object() {Email, itemID, receiptData}, Me.VerifyAppleItemOperationCompleted, userState)
        End Sub
        
        Private Sub OnVerifyAppleItemOperationCompleted(ByVal arg As Object)
            If (Not (Me.VerifyAppleItemCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent VerifyAppleItemCompleted(Me, New VerifyAppleItemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base cancellation for the call started with this same userState. A
            ' cancelled call still completes through its handler, with Cancelled set in the event
            ' arguments.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for a localhost host on a port of 1024 or higher. The constructor and
        ''' the Url setter use it to decide on automatic default credentials.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing URL counts as not local, so no default credentials are applied for it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' An absolute URI is required. A relative or malformed string makes the Uri
            ' constructor throw, which would surface from the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
