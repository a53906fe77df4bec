Option Strict Off
Option Explicit On

''' <summary>
''' The SOAP header that carries the session token. A caller places the string returned by a
''' sign-in call in AuthenticationToken and assigns the header to OTAuthenticationValue.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:Core.service.livelink.opentext.com"),  _
 System.Xml.Serialization.XmlRootAttribute("OTAuthentication", [Namespace]:="urn:Core.service.livelink.opentext.com", IsNullable:=false)>  _
Partial Public Class OTAuthentication
    Inherits System.Web.Services.Protocols.SoapHeader
    
    ''' <summary>
    ''' Private storage behind AuthenticationToken. XmlSerializer reads and writes the public
    ''' property, so renaming this field leaves the XML unchanged, while renaming the property would
    ''' change the element name.
    ''' </summary>
    Private authenticationTokenField As String
    
    ''' <summary>
    ''' Serialized as an AuthenticationToken child of the OTAuthentication element, in the namespace
    ''' given by XmlType above, because no XmlElement attribute overrides the name.
    ''' </summary>
    Public Property AuthenticationToken() As String
        Get
            Return Me.authenticationTokenField
        End Get
        Set
            ' No check is made here: Nothing or an empty string is stored as given.
            Me.authenticationTokenField = value
        End Set
    End Property
End Class

''' <summary>
''' Handler type for the completion of an asynchronous AuthenticateUser call. The handler receives
''' the args class below, whose Result, Error, Cancelled and UserState describe the finished call.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
Public Delegate Sub AuthenticateUserCompletedEventHandler(ByVal sender As Object, ByVal e As AuthenticateUserCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class AuthenticateUserCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' Decoded response values. The constructor sets them once, and Result reads only index 0, so
    ''' any further elements are ignored.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Friend, so only code in this assembly creates these args. Exception and cancelled go to the
    ''' base class, which exposes them as Error and Cancelled. The results array is kept by
    ''' reference, not copied.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Throws the call's error, or reports its cancellation, rather than handing back a value.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            ' On a failed call this throws a TargetInvocationException whose InnerException is the
            ' original error, and on a cancelled call it throws an InvalidOperationException.
            ' Handlers that must not throw should test Error and Cancelled first.
            Me.RaiseExceptionIfNecessary
            ' Reached only after the check above, so results is read only for calls that neither
            ' failed nor were cancelled. A Nothing element gives Nothing, and an empty array would
            ' throw IndexOutOfRangeException.
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Same pattern as AuthenticateUser: handler type for a finished asynchronous
''' AuthenticateUserWithApplicationToken call.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
Public Delegate Sub AuthenticateUserWithApplicationTokenCompletedEventHandler(ByVal sender As Object, ByVal e As AuthenticateUserWithApplicationTokenCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class AuthenticateUserWithApplicationTokenCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Throws the call's error, or reports its cancellation, rather than handing back a value.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            ' As in the other args classes, the throw happens before the array is touched.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Handler type for a finished asynchronous ImpersonateUser call, whose Result is the returned
''' string.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
Public Delegate Sub ImpersonateUserCompletedEventHandler(ByVal sender As Object, ByVal e As ImpersonateUserCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ImpersonateUserCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Throws the call's error, or reports its cancellation, rather than handing back a value.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Handler type used by ValidateUserAsync. The tests subscribe a lambda of this shape to
''' ValidateUserCompleted and read Result, Error, Cancelled and UserState from the args.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
Public Delegate Sub ValidateUserCompletedEventHandler(ByVal sender As Object, ByVal e As ValidateUserCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ValidateUserCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Throws the call's error, or reports its cancellation, rather than handing back a value.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            ' For a call that failed or was cancelled, reading Result throws. The tests check that
            ' the failed case throws TargetInvocationException while Error holds the SoapException
            ' itself.
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Handler type for a finished asynchronous AuthenticateApplication call, with the same layout and
''' a String result at index 0.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
Public Delegate Sub AuthenticateApplicationCompletedEventHandler(ByVal sender As Object, ByVal e As AuthenticateApplicationCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class AuthenticateApplicationCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Throws the call's error, or reports its cancellation, rather than handing back a value.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Handler type for a finished asynchronous ImpersonateApplication call.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
Public Delegate Sub ImpersonateApplicationCompletedEventHandler(ByVal sender As Object, ByVal e As ImpersonateApplicationCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ImpersonateApplicationCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Throws the call's error, or reports its cancellation, rather than handing back a value.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Handler type for a finished asynchronous CombineApplicationToken call.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
Public Delegate Sub CombineApplicationTokenCompletedEventHandler(ByVal sender As Object, ByVal e As CombineApplicationTokenCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class CombineApplicationTokenCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Throws the call's error, or reports its cancellation, rather than handing back a value.
    ''' </summary>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(0),String)
        End Get
    End Property
End Class

''' <summary>
''' Handler type for a finished asynchronous GetSessionExpirationDate call. Unlike the others, its
''' Result is a nullable Date.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1")>  _
Public Delegate Sub GetSessionExpirationDateCompletedEventHandler(ByVal sender As Object, ByVal e As GetSessionExpirationDateCompletedEventArgs)

<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class GetSessionExpirationDateCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    ''' <summary>
    ''' Throws the call's error, or reports its cancellation, rather than handing back a value.
    ''' </summary>
    Public ReadOnly Property Result() As System.Nullable(Of Date)
        Get
            Me.RaiseExceptionIfNecessary
            ' Casting Nothing gives an empty Nullable, so a missing date arrives with HasValue
            ' False instead of throwing. A boxed Date becomes a Nullable holding that value.
            Return CType(Me.results(0),System.Nullable(Of Date))
        End Get
    End Property
End Class
