' Client for a SOAP authentication service. Each remote operation can be called three ways: a
' blocking call, a Begin/End pair built on IAsyncResult, and an XxxAsync method whose result
' arrives through an XxxCompleted event. All three pass the operation name and an Object array of
' arguments to the SoapHttpClientProtocol base. The base builds the request from the attributes on
' the blocking method, posts it to Url and returns the reply values, with the result in element 0.
' Five operations also send the OTAuthenticationValue property as an InOut SOAP header, so every
' such call on one instance reads the header from that property and writes the response header
' back into it. The event path creates each completion callback once, caches it in a field, and
' wraps the base class's InvokeCompletedEventArgs in an args object for that operation.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' DebuggerStepThrough makes the debugger step over these members instead of into them. The
''' WebServiceBinding name and namespace identify which binding of the service description this
''' proxy uses. The same namespace URN is repeated as RequestNamespace, ResponseNamespace and the
''' SOAPAction prefix on every operation below, so they must change together.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.1"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="BasicHttpBinding_Authentication", [Namespace]:="urn:Core.service.livelink.opentext.com")>  _
Public Class Authentication
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' Completion callbacks for the event-based calls, one field per operation. Each stays Nothing
    ''' until its XxxAsync overload first runs; after that the one delegate is reused for every
    ''' later call of that operation on this instance.
    ''' </summary>
    Private AuthenticateUserOperationCompleted As System.Threading.SendOrPostCallback
    
    Private AuthenticateUserWithApplicationTokenOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Backing store for the SOAP header. It starts as Nothing, and the base class reads and writes
    ''' it only for the operations whose SoapHeader attribute names OTAuthenticationValue.
    ''' </summary>
    Private oTAuthenticationValueField As OTAuthentication
    
    Private ImpersonateUserOperationCompleted As System.Threading.SendOrPostCallback
    
    Private ValidateUserOperationCompleted As System.Threading.SendOrPostCallback
    
    Private AuthenticateApplicationOperationCompleted As System.Threading.SendOrPostCallback
    
    Private ImpersonateApplicationOperationCompleted As System.Threading.SendOrPostCallback
    
    Private CombineApplicationTokenOperationCompleted As System.Threading.SendOrPostCallback
    
    Private GetSessionExpirationDateOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Sets the default endpoint. Every Invoke, BeginInvoke and InvokeAsync posts to whatever Url
    ''' holds at call time, so a caller can set Url after construction to reach another server.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.Url = "http://appserver.intranet.example:6184/les-services-NAB/services/Authentication"
    End Sub
    
    ''' <summary>
    ''' Header slot shared by all header-bearing calls on this instance. The base class reads it
    ''' when writing the request and sets it again from the response header. The SoapHeader
    ''' attributes name this property as a string, so renaming it without updating those strings
    ''' breaks the header binding.
    ''' </summary>
    Public Property OTAuthenticationValue() As OTAuthentication
        Get
            Return Me.oTAuthenticationValueField
        End Get
        Set
            Me.oTAuthenticationValueField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Raised once per XxxAsync call of the matching operation, whether the call succeeded, failed
    ''' or was cancelled. It runs on the synchronization context captured when the call started, for
    ''' example a UI thread, so handlers must check Error and Cancelled before reading the result.
    ''' </summary>
    Public Event AuthenticateUserCompleted As AuthenticateUserCompletedEventHandler
    
    Public Event AuthenticateUserWithApplicationTokenCompleted As AuthenticateUserWithApplicationTokenCompletedEventHandler
    
    Public Event ImpersonateUserCompleted As ImpersonateUserCompletedEventHandler
    
    Public Event ValidateUserCompleted As ValidateUserCompletedEventHandler
    
    Public Event AuthenticateApplicationCompleted As AuthenticateApplicationCompletedEventHandler
    
    Public Event ImpersonateApplicationCompleted As ImpersonateApplicationCompletedEventHandler
    
    Public Event CombineApplicationTokenCompleted As CombineApplicationTokenCompletedEventHandler
    
    Public Event GetSessionExpirationDateCompleted As GetSessionExpirationDateCompletedEventHandler
    
    ''' <summary>
    ''' Literal, wrapped document style: the arguments travel as child elements of an element named
    ''' after the operation, and each child is named after its VB parameter. Renaming userName or
    ''' userPassword therefore changes the XML the server receives. This operation has no SoapHeader
    ''' attribute, so OTAuthenticationValue is neither sent nor updated by it.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:Core.service.livelink.opentext.com/AuthenticateUser", RequestNamespace:="urn:Core.service.livelink.opentext.com", ResponseNamespace:="urn:Core.service.livelink.opentext.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function AuthenticateUser(ByVal userName As String, ByVal userPassword As String) As String
        ' Invoke finds this method's SOAP metadata through the name passed as a string, so the
        ' literal must match the method's own name. The call blocks until the reply arrives,
        ' throws a SoapException for a SOAP fault, and returns the reply values in order with the
        ' return value first.
        Dim results() As Object = Me.Invoke("AuthenticateUser", New Object() {userName, userPassword})
        ' Option Strict Off allows this narrowing from Object without a compile-time check. A
        ' result element that is missing from the reply leaves element 0 as Nothing, which comes
        ' back as a Nothing string.
        Return CType(results(0),String)
    End Function
    
    ''' <summary>
    ''' Returns at once; callback runs after the reply is in. The caller must pass that same
    ''' IAsyncResult to EndAuthenticateUser on this same instance to get the string back.
    ''' </summary>
    Public Function BeginAuthenticateUser(ByVal userName As String, ByVal userPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("AuthenticateUser", New Object() {userName, userPassword}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' EndInvoke waits if the call is still running and rethrows any exception the call raised.
    ''' Faults therefore surface here, not in BeginAuthenticateUser.
    ''' </summary>
    Public Function EndAuthenticateUser(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    ''' <summary>
    ''' Convenience overload that passes a Nothing userState. Completion handlers cannot tell such
    ''' calls apart from one another by UserState.
    ''' </summary>
    Public Overloads Sub AuthenticateUserAsync(ByVal userName As String, ByVal userPassword As String)
        Me.AuthenticateUserAsync(userName, userPassword, Nothing)
    End Sub
    
    ''' <summary>
    ''' userState comes back unchanged in the event args and is the key CancelAsync uses to find
    ''' this call. Overlapping calls that must be told apart or cancelled one by one need distinct
    ''' state objects.
    ''' </summary>
    Public Overloads Sub AuthenticateUserAsync(ByVal userName As String, ByVal userPassword As String, ByVal userState As Object)
        ' Creates the callback delegate only once. InvokeAsync later posts it, with an
        ' InvokeCompletedEventArgs, to the captured synchronization context.
        If (Me.AuthenticateUserOperationCompleted Is Nothing) Then
            Me.AuthenticateUserOperationCompleted = AddressOf Me.OnAuthenticateUserOperationCompleted
        End If
        Me.InvokeAsync("AuthenticateUser", New Object() {userName, userPassword}, Me.AuthenticateUserOperationCompleted, userState)
    End Sub
    
    Private Sub OnAuthenticateUserOperationCompleted(ByVal arg As Object)
        ' AuthenticateUserCompletedEvent is the delegate field Visual Basic keeps behind the
        ' AuthenticateUserCompleted event. It is Nothing when no handler is attached, and then the
        ' result is dropped without building an args object.
        If (Not (Me.AuthenticateUserCompletedEvent) Is Nothing) Then
            ' Results is only meaningful when Error is Nothing and Cancelled is False. All four
            ' values are forwarded unchanged, so the args class decides how the result is read.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent AuthenticateUserCompleted(Me, New AuthenticateUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Same wire layout as AuthenticateUser plus a third element, applicationToken. Like
    ''' AuthenticateUser it has no header attribute, so the application token travels only in the
    ''' request body.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:Core.service.livelink.opentext.com/AuthenticateUserWithApplicationToken", RequestNamespace:="urn:Core.service.livelink.opentext.com", ResponseNamespace:="urn:Core.service.livelink.opentext.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function AuthenticateUserWithApplicationToken(ByVal userName As String, ByVal userPassword As String, ByVal applicationToken As String) As String
        ' The base class pairs array entries with the method's parameters by position, not by
        ' name. The array must list userName, userPassword and applicationToken in their declared
        ' order.
        Dim results() As Object = Me.Invoke("AuthenticateUserWithApplicationToken", New Object() {userName, userPassword, applicationToken})
        Return CType(results(0),String)
    End Function
    
    Public Function BeginAuthenticateUserWithApplicationToken(ByVal userName As String, ByVal userPassword As String, ByVal applicationToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("AuthenticateUserWithApplicationToken", New Object() {userName, userPassword, applicationToken}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Works like EndAuthenticateUser. The IAsyncResult must come from
    ''' BeginAuthenticateUserWithApplicationToken on this instance.
    ''' </summary>
    Public Function EndAuthenticateUserWithApplicationToken(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub AuthenticateUserWithApplicationTokenAsync(ByVal userName As String, ByVal userPassword As String, ByVal applicationToken As String)
        Me.AuthenticateUserWithApplicationTokenAsync(userName, userPassword, applicationToken, Nothing)
    End Sub
    
    ''' <summary>
    ''' Both AuthenticateUserWithApplicationTokenAsync overloads end up here, so callback setup for
    ''' this operation lives in one place.
    ''' </summary>
    Public Overloads Sub AuthenticateUserWithApplicationTokenAsync(ByVal userName As String, ByVal userPassword As String, ByVal applicationToken As String, ByVal userState As Object)
        If (Me.AuthenticateUserWithApplicationTokenOperationCompleted Is Nothing) Then
            Me.AuthenticateUserWithApplicationTokenOperationCompleted = AddressOf Me.OnAuthenticateUserWithApplicationTokenOperationCompleted
        End If
        Me.InvokeAsync("AuthenticateUserWithApplicationToken", New Object() {userName, userPassword, applicationToken}, Me.AuthenticateUserWithApplicationTokenOperationCompleted, userState)
    End Sub
    
    Private Sub OnAuthenticateUserWithApplicationTokenOperationCompleted(ByVal arg As Object)
        If (Not (Me.AuthenticateUserWithApplicationTokenCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent AuthenticateUserWithApplicationTokenCompleted(Me, New AuthenticateUserWithApplicationTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' InOut header: the current OTAuthenticationValue goes into the request's SOAP header, and the
    ''' header the server returns is written back into the same property. Calls on one instance
    ''' therefore share and carry forward one header value, and calls that need different header
    ''' values at the same time need separate instances.
    ''' </summary>
    <System.Web.Services.Protocols.SoapHeaderAttribute("OTAuthenticationValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:Core.service.livelink.opentext.com/ImpersonateUser", RequestNamespace:="urn:Core.service.livelink.opentext.com", ResponseNamespace:="urn:Core.service.livelink.opentext.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function ImpersonateUser(ByVal userName As String) As String
        ' Only userName travels in the body; everything else this call sends comes from the
        ' header.
        Dim results() As Object = Me.Invoke("ImpersonateUser", New Object() {userName})
        Return CType(results(0),String)
    End Function
    
    ''' <summary>
    ''' The Begin/End pair uses the header attribute declared on ImpersonateUser, because
    ''' BeginInvoke looks up the same operation name.
    ''' </summary>
    Public Function BeginImpersonateUser(ByVal userName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("ImpersonateUser", New Object() {userName}, callback, asyncState)
    End Function
    
    Public Function EndImpersonateUser(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub ImpersonateUserAsync(ByVal userName As String)
        Me.ImpersonateUserAsync(userName, Nothing)
    End Sub
    
    ''' <summary>
    ''' Event-based form of the header-bearing call. The header comes from OTAuthenticationValue as
    ''' it stands when the request is built, not when the event fires.
    ''' </summary>
    Public Overloads Sub ImpersonateUserAsync(ByVal userName As String, ByVal userState As Object)
        If (Me.ImpersonateUserOperationCompleted Is Nothing) Then
            Me.ImpersonateUserOperationCompleted = AddressOf Me.OnImpersonateUserOperationCompleted
        End If
        Me.InvokeAsync("ImpersonateUser", New Object() {userName}, Me.ImpersonateUserOperationCompleted, userState)
    End Sub
    
    Private Sub OnImpersonateUserOperationCompleted(ByVal arg As Object)
        If (Not (Me.ImpersonateUserCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent ImpersonateUserCompleted(Me, New ImpersonateUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' ValidateUser sends capToken in the body and carries no header. It can be called on an
    ''' instance whose OTAuthenticationValue is still Nothing, and it leaves that property
    ''' unchanged.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:Core.service.livelink.opentext.com/ValidateUser", RequestNamespace:="urn:Core.service.livelink.opentext.com", ResponseNamespace:="urn:Core.service.livelink.opentext.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function ValidateUser(ByVal capToken As String) As String
        ' A single-element argument array, matching the single parameter of ValidateUser.
        Dim results() As Object = Me.Invoke("ValidateUser", New Object() {capToken})
        Return CType(results(0),String)
    End Function
    
    Public Function BeginValidateUser(ByVal capToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("ValidateUser", New Object() {capToken}, callback, asyncState)
    End Function
    
    Public Function EndValidateUser(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub ValidateUserAsync(ByVal capToken As String)
        Me.ValidateUserAsync(capToken, Nothing)
    End Sub
    
    ''' <summary>
    ''' Reuses the cached ValidateUserOperationCompleted delegate on every call after the first.
    ''' </summary>
    Public Overloads Sub ValidateUserAsync(ByVal capToken As String, ByVal userState As Object)
        If (Me.ValidateUserOperationCompleted Is Nothing) Then
            Me.ValidateUserOperationCompleted = AddressOf Me.OnValidateUserOperationCompleted
        End If
        Me.InvokeAsync("ValidateUser", New Object() {capToken}, Me.ValidateUserOperationCompleted, userState)
    End Sub
    
    Private Sub OnValidateUserOperationCompleted(ByVal arg As Object)
        ' With no handler attached, the finished call raises nothing and its result is lost.
        If (Not (Me.ValidateUserCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent ValidateUserCompleted(Me, New ValidateUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' AuthenticateApplication sends its credentials in the body and also carries the InOut header.
    ''' Any header value already on the instance goes out with the request, and the reply's header
    ''' is written back to the property afterwards.
    ''' </summary>
    <System.Web.Services.Protocols.SoapHeaderAttribute("OTAuthenticationValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:Core.service.livelink.opentext.com/AuthenticateApplication", RequestNamespace:="urn:Core.service.livelink.opentext.com", ResponseNamespace:="urn:Core.service.livelink.opentext.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function AuthenticateApplication(ByVal applicationID As String, ByVal password As String) As String
        ' Arguments are positional: applicationID first, then password, as declared.
        Dim results() As Object = Me.Invoke("AuthenticateApplication", New Object() {applicationID, password})
        Return CType(results(0),String)
    End Function
    
    Public Function BeginAuthenticateApplication(ByVal applicationID As String, ByVal password As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("AuthenticateApplication", New Object() {applicationID, password}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' The blocking and Begin/End forms share serialization rules that are read from
    ''' AuthenticateApplication itself. The attributes therefore belong only on the blocking method,
    ''' and the string names must stay in step with it.
    ''' </summary>
    Public Function EndAuthenticateApplication(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub AuthenticateApplicationAsync(ByVal applicationID As String, ByVal password As String)
        Me.AuthenticateApplicationAsync(applicationID, password, Nothing)
    End Sub
    
    ''' <summary>
    ''' As in the other XxxAsync methods, the first call sets up the callback and each call starts
    ''' one request.
    ''' </summary>
    Public Overloads Sub AuthenticateApplicationAsync(ByVal applicationID As String, ByVal password As String, ByVal userState As Object)
        If (Me.AuthenticateApplicationOperationCompleted Is Nothing) Then
            Me.AuthenticateApplicationOperationCompleted = AddressOf Me.OnAuthenticateApplicationOperationCompleted
        End If
        Me.InvokeAsync("AuthenticateApplication", New Object() {applicationID, password}, Me.AuthenticateApplicationOperationCompleted, userState)
    End Sub
    
    Private Sub OnAuthenticateApplicationOperationCompleted(ByVal arg As Object)
        If (Not (Me.AuthenticateApplicationCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent AuthenticateApplicationCompleted(Me, New AuthenticateApplicationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Header-bearing like ImpersonateUser, but the body carries applicationID instead of a user
    ''' name.
    ''' </summary>
    <System.Web.Services.Protocols.SoapHeaderAttribute("OTAuthenticationValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:Core.service.livelink.opentext.com/ImpersonateApplication", RequestNamespace:="urn:Core.service.livelink.opentext.com", ResponseNamespace:="urn:Core.service.livelink.opentext.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function ImpersonateApplication(ByVal applicationID As String) As String
        Dim results() As Object = Me.Invoke("ImpersonateApplication", New Object() {applicationID})
        Return CType(results(0),String)
    End Function
    
    Public Function BeginImpersonateApplication(ByVal applicationID As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("ImpersonateApplication", New Object() {applicationID}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Result handling matches the other string operations: element 0, narrowed to String, Nothing
    ''' if the result element is missing.
    ''' </summary>
    Public Function EndImpersonateApplication(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub ImpersonateApplicationAsync(ByVal applicationID As String)
        Me.ImpersonateApplicationAsync(applicationID, Nothing)
    End Sub
    
    ''' <summary>
    ''' Passing a userState lets a handler match this completion to its request and lets CancelAsync
    ''' target it.
    ''' </summary>
    Public Overloads Sub ImpersonateApplicationAsync(ByVal applicationID As String, ByVal userState As Object)
        If (Me.ImpersonateApplicationOperationCompleted Is Nothing) Then
            Me.ImpersonateApplicationOperationCompleted = AddressOf Me.OnImpersonateApplicationOperationCompleted
        End If
        Me.InvokeAsync("ImpersonateApplication", New Object() {applicationID}, Me.ImpersonateApplicationOperationCompleted, userState)
    End Sub
    
    Private Sub OnImpersonateApplicationOperationCompleted(ByVal arg As Object)
        If (Not (Me.ImpersonateApplicationCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent ImpersonateApplicationCompleted(Me, New ImpersonateApplicationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' CombineApplicationToken takes one token in the body and exchanges the header like the other
    ''' header-bearing calls. Its string result comes from element 0 of the reply.
    ''' </summary>
    <System.Web.Services.Protocols.SoapHeaderAttribute("OTAuthenticationValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:Core.service.livelink.opentext.com/CombineApplicationToken", RequestNamespace:="urn:Core.service.livelink.opentext.com", ResponseNamespace:="urn:Core.service.livelink.opentext.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function CombineApplicationToken(ByVal applicationToken As String) As String
        Dim results() As Object = Me.Invoke("CombineApplicationToken", New Object() {applicationToken})
        Return CType(results(0),String)
    End Function
    
    Public Function BeginCombineApplicationToken(ByVal applicationToken As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("CombineApplicationToken", New Object() {applicationToken}, callback, asyncState)
    End Function
    
    Public Function EndCombineApplicationToken(ByVal asyncResult As System.IAsyncResult) As String
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub CombineApplicationTokenAsync(ByVal applicationToken As String)
        Me.CombineApplicationTokenAsync(applicationToken, Nothing)
    End Sub
    
    ''' <summary>
    ''' One cached callback serves all CombineApplicationTokenAsync calls; the userState of each
    ''' call tells their completions apart.
    ''' </summary>
    Public Overloads Sub CombineApplicationTokenAsync(ByVal applicationToken As String, ByVal userState As Object)
        If (Me.CombineApplicationTokenOperationCompleted Is Nothing) Then
            Me.CombineApplicationTokenOperationCompleted = AddressOf Me.OnCombineApplicationTokenOperationCompleted
        End If
        Me.InvokeAsync("CombineApplicationToken", New Object() {applicationToken}, Me.CombineApplicationTokenOperationCompleted, userState)
    End Sub
    
    Private Sub OnCombineApplicationTokenOperationCompleted(ByVal arg As Object)
        If (Not (Me.CombineApplicationTokenCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent CombineApplicationTokenCompleted(Me, New CombineApplicationTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' No arguments: the request body is the empty wrapper element, and all other input comes from
    ''' the header. IsNullable on the return value makes a nil result element come back as a
    ''' Nullable(Of Date) with no value.
    ''' </summary>
    <System.Web.Services.Protocols.SoapHeaderAttribute("OTAuthenticationValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut),  _
     System.Web.Services.Protocols.SoapDocumentMethodAttribute("urn:Core.service.livelink.opentext.com/GetSessionExpirationDate", RequestNamespace:="urn:Core.service.livelink.opentext.com", ResponseNamespace:="urn:Core.service.livelink.opentext.com", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetSessionExpirationDate() As <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true)> System.Nullable(Of Date)
        ' New Object(-1) {} is a zero-length array, since an upper bound of -1 gives no elements.
        ' Invoke expects one entry per parameter, and this method has none.
        Dim results() As Object = Me.Invoke("GetSessionExpirationDate", New Object(-1) {})
        ' CType unboxes a boxed Date into a Nullable(Of Date) holding that value and turns Nothing
        ' into an empty Nullable. Callers must check HasValue before reading Value.
        Return CType(results(0),System.Nullable(Of Date))
    End Function
    
    Public Function BeginGetSessionExpirationDate(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
        Return Me.BeginInvoke("GetSessionExpirationDate", New Object(-1) {}, callback, asyncState)
    End Function
    
    ''' <summary>
    ''' Same unboxing as the blocking form. An empty result here is a normal outcome, not an error;
    ''' errors are rethrown by EndInvoke.
    ''' </summary>
    Public Function EndGetSessionExpirationDate(ByVal asyncResult As System.IAsyncResult) As System.Nullable(Of Date)
        Dim results() As Object = Me.EndInvoke(asyncResult)
        Return CType(results(0),System.Nullable(Of Date))
    End Function
    
    Public Overloads Sub GetSessionExpirationDateAsync()
        Me.GetSessionExpirationDateAsync(Nothing)
    End Sub
    
    ''' <summary>
    ''' Uses the same zero-length argument array as the blocking and Begin forms, so the parameter
    ''' count stays aligned with the method's metadata.
    ''' </summary>
    Public Overloads Sub GetSessionExpirationDateAsync(ByVal userState As Object)
        If (Me.GetSessionExpirationDateOperationCompleted Is Nothing) Then
            Me.GetSessionExpirationDateOperationCompleted = AddressOf Me.OnGetSessionExpirationDateOperationCompleted
        End If
        Me.InvokeAsync("GetSessionExpirationDate", New Object(-1) {}, Me.GetSessionExpirationDateOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetSessionExpirationDateOperationCompleted(ByVal arg As Object)
        ' The event fires even when the call failed or was cancelled. Handlers must read Error and
        ' Cancelled from the args before touching the date.
        If (Not (Me.GetSessionExpirationDateCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent GetSessionExpirationDateCompleted(Me, New GetSessionExpirationDateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Shadows hides the base CancelAsync behind a method that only forwards to it, so calls
    ''' through either type reach the same logic. The pending XxxAsync call started with this
    ''' userState is stopped, and its completion event reports Cancelled as True.
    ''' </summary>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        MyBase.CancelAsync(userState)
    End Sub
End Class
