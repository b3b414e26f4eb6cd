Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ElriNor
    
    ''' <summary>
    ''' XmlSerializer matches this type by name and by the namespace below, so both must stay as the
    ''' service declares them or the replies will not deserialize.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://elrinor.net/")>  _
    Public Class ServerInfo
        Inherits Object
        
        ''' <summary>
        ''' Stays Nothing until the serializer or caller sets ServerName; the serializer reads and
        ''' writes the public property, not this private field.
        ''' </summary>
        Private serverNameField As String
        
        Private hostNameField As String
        
        Private secretField As String
        
        Private countryField As String
        
        ''' <summary>
        ''' XmlSerializer maps this public read/write property to an element named ServerName,
        ''' matched case-sensitively. Renaming the property changes the element name it expects, and
        ''' that element is then skipped.
        ''' </summary>
        Public Property ServerName() As String
            Get
                ' Returns the stored reference as is, which is Nothing when the reply had no
                ' ServerName element.
                Return Me.serverNameField
            End Get
            Set
                Me.serverNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Accepts any string, including empty or Nothing, with no check on its form. Callers that
        ''' connect to it must handle a missing or blank host themselves.
        ''' </summary>
        Public Property HostName() As String
            Get
                Return Me.hostNameField
            End Get
            Set
                ' The stored text is exactly what arrived in the element, with no trimming or
                ' lowercasing.
                Me.hostNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as a plain string and carried with each entry, so anything that logs or serializes
        ''' a ServerInfo exposes it too.
        ''' </summary>
        Public Property Secret() As String
            Get
                Return Me.secretField
            End Get
            Set
                ' Assigning Nothing clears the value, and the serializer then leaves the element
                ' out when writing this object.
                Me.secretField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This is free text from the reply. It is compared only by the code that reads it, so its
        ''' format is whatever the service sends.
        ''' </summary>
        Public Property Country() As String
            Get
                Return Me.countryField
            End Get
            Set
                ' The setter does no lookup or normalizing, so two entries can carry the same
                ' country in different spellings or cases.
                Me.countryField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The namespace must match the service's exactly; a mismatch leaves entries unread rather than
    ''' raising an error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://elrinor.net/")>  _
    Public Class ServiceURLinfo
        Inherits Object
        
        Private idField As Integer
        
        ''' <summary>
        ''' Holds the URL as a plain string, not a Uri, so a malformed address passes through
        ''' deserialization unchanged and only fails where it is used.
        ''' </summary>
        Private serviceURLField As String
        
        ''' <summary>
        ''' A missing element leaves this at 0 instead of failing, so 0 can mean either a real id or
        ''' an absent one.
        ''' </summary>
        Public Property Id() As Integer
            Get
                ' The getter cannot tell a real 0 from an absent element, so any code that needs
                ' to tell them apart has to check ServiceURL or some other field too.
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Its element name ServiceURL, with this exact casing, must match the reply; XML names are
        ''' case-sensitive, so serviceUrl would not bind.
        ''' </summary>
        Public Property ServiceURL() As String
            Get
                Return Me.serviceURLField
            End Get
            Set
                ' The setter is not validated, so an empty string is accepted as a value.
                Me.serviceURLField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Regenerating the web reference overwrites this file, so hand edits here are lost; extend
    ''' these types elsewhere instead.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetServersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array of return values handed in by the proxy. Only element 0 is read, and it
        ''' is read only through Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly creates these args; results holds the method's
        ''' return values in order.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the exception, cancelled flag and user state, and these back
            ' the Error, Cancelled and UserState properties and RaiseExceptionIfNecessary.
            MyBase.New(exception, cancelled, userState)
            ' The array reference is stored, not copied. If the call succeeded but results is
            ' Nothing, Result fails on the index with a NullReferenceException.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The cast is a reference conversion. If element 0 holds anything other than a ServerInfo
        ''' array, it throws InvalidCastException instead of returning partial data.
        ''' </summary>
        Public ReadOnly Property Result() As ServerInfo()
            Get
                ' This throws before the cast when the call failed or was cancelled, so results is
                ' never read in that state; keep it first in every Result getter.
                Me.RaiseExceptionIfNecessary
                ' Index 0 is the single return value of the web method.
                Return CType(Me.results(0),ServerInfo())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Follows the same pattern as the other args classes: the constructor stores the values, and
    ''' Result guards and then casts element 0, here to Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ChangePasswordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The stored results are kept even when exception is set, but Result never reaches
            ' them in that case.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' In Visual Basic, CType from an Object holding Nothing to Boolean gives False. An
                ' empty element 0 therefore reads as a False result, not an error.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Its Result is a Boolean read the same way as in ChangePasswordCompletedEventArgs, so a
    ''' successful call with no value still yields False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ForgotPasswordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This is the one result type here that is an enum, so its reply text must name a
    ''' SignupMessages member for the call to succeed at all.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SignupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As SignupMessages
            Get
                Me.RaiseExceptionIfNecessary
                ' The enum travels as its member name, so this cast only works while the names
                ' match the service's.
                Return CType(Me.results(0),SignupMessages)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handlers should check Error and Cancelled before reading Result, because Result rethrows the
    ''' stored exception rather than returning a default.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IsAccountValidCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Follows the same Nothing-to-False rule as the other Boolean results. A False
                ' here can therefore mean either an invalid account or an empty return slot.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result is a whole number of days. CType from an Object holding Nothing to Integer gives 0,
    ''' so an empty slot reads as zero days.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetRemainingDaysCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Unboxes the Integer the serializer stored at index 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result returns the array that came with the reply. Each ServiceURLinfo in it keeps the
    ''' 0-means-absent rule for Id.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetServiceURLsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ServiceURLinfo()
            Get
                Me.RaiseExceptionIfNecessary
                ' Handing back the same array lets a caller who changes its elements affect later
                ' readers of Result on this same args object.
                Return CType(Me.results(0),ServiceURLinfo())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result is a Boolean with the same empty-slot rule. A failed call surfaces as an exception
    ''' from Result, not as a False value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class IsServiceWorkingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result is text returned unchanged. Converting an Object holding Nothing to String gives
    ''' Nothing, so callers should check for it before use.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetBrowserURLCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The checksum is passed through as the exact string received. Any comparison against a
    ''' locally computed value must match its format and casing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetServersCheckSumCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result is text handed over without parsing, so the caller that consumes it owns any checking
    ''' of its content.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetIPhoneConfigCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Result is a Boolean read like the others, so a successful call with no value reads as False.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VerifyAppleItemCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Reading Result from several handlers is fine. Each read repeats the guard and
                ' the cast and changes no state.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The handler signature must match the event declared on the proxy, which passes the proxy as
    ''' sender.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub ChangePasswordCompletedEventHandler(ByVal sender As Object, ByVal e As ChangePasswordCompletedEventArgs)
    
    ''' <summary>
    ''' A handler attached to the ForgotPassword event receives ForgotPasswordCompletedEventArgs.
    ''' Reading e.Result in a failed call raises the call's exception inside the handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub ForgotPasswordCompletedEventHandler(ByVal sender As Object, ByVal e As ForgotPasswordCompletedEventArgs)
    
    ''' <summary>
    ''' The string in e.Result is Nothing when the reply carried no value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetBrowserURLCompletedEventHandler(ByVal sender As Object, ByVal e As GetBrowserURLCompletedEventArgs)
    
    ''' <summary>
    ''' The argument type fixes which Result cast runs, here to String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetIPhoneConfigCompletedEventHandler(ByVal sender As Object, ByVal e As GetIPhoneConfigCompletedEventArgs)
    
    ''' <summary>
    ''' Reading e.Result yields 0 both for an empty reply and for an actual zero.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetRemainingDaysCompletedEventHandler(ByVal sender As Object, ByVal e As GetRemainingDaysCompletedEventArgs)
    
    ''' <summary>
    ''' Handlers get the checksum string only after RaiseExceptionIfNecessary passes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetServersCheckSumCompletedEventHandler(ByVal sender As Object, ByVal e As GetServersCheckSumCompletedEventArgs)
    
    ''' <summary>
    ''' e.Result is the ServerInfo array, and each of its entries carries Secret as well.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetServersCompletedEventHandler(ByVal sender As Object, ByVal e As GetServersCompletedEventArgs)
    
    ''' <summary>
    ''' e.Result is the ServiceURLinfo array, and each entry's Id can be 0 when it was absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub GetServiceURLsCompletedEventHandler(ByVal sender As Object, ByVal e As GetServiceURLsCompletedEventArgs)
    
    ''' <summary>
    ''' A handler should read e.Cancelled before e.Result, since a cancelled call also throws from
    ''' Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub IsAccountValidCompletedEventHandler(ByVal sender As Object, ByVal e As IsAccountValidCompletedEventArgs)
    
    ''' <summary>
    ''' A False from e.Result and an exception from it are different outcomes: the first comes from
    ''' the reply, the second from the call itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub IsServiceWorkingCompletedEventHandler(ByVal sender As Object, ByVal e As IsServiceWorkingCompletedEventArgs)
    
    ''' <summary>
    ''' e.Result is a SignupMessages value and never a raw number.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SignupCompletedEventHandler(ByVal sender As Object, ByVal e As SignupCompletedEventArgs)
End Namespace

Namespace ElriNor
    
    ''' <summary>
    ''' XmlSerializer writes and reads this enum by member name, not by number, so renaming a member
    ''' breaks the exchange with the service, while the numbers matter only in local code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="https://elrinor.net/")>  _
    Public Enum SignupMessages
        
        ''' <summary>
        ''' Zero is also the default, so an uninitialized SignupMessages reads as Successful.
        ''' </summary>
        Successful = 0
        
        ''' <summary>
        ''' Local code can compare against 1, but the reply carries the text AlreadySignedUp, which
        ''' is what the serializer matches.
        ''' </summary>
        AlreadySignedUp = 1
        
        ''' <summary>
        ''' The reply text must equal EmailIsNotValid exactly, including case, to map to this
        ''' member.
        ''' </summary>
        EmailIsNotValid = 2
        
        ''' <summary>
        ''' Any reply name not listed here makes deserialization fail instead of mapping to
        ''' UnknownError.
        ''' </summary>
        UnknownError = 3
    End Enum
    
    ''' <summary>
    ''' Declared in a second block of the same namespace; it merges with the first and needs no
    ''' separate import.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub VerifyAppleItemCompletedEventHandler(ByVal sender As Object, ByVal e As VerifyAppleItemCompletedEventArgs)
End Namespace
