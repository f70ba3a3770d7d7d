' Client proxy for a remote SOAP SMS service with two operations: sending a message to one mobile
' number, and sending a message where an XML string takes the place of the number. Each operation
' comes as a blocking call, as a Begin/End pair built on IAsyncResult, and as an event-based Async
' call whose completion raises a matching Completed event. The constructor reads the endpoint from
' application settings. The Url and UseDefaultCredentials properties share a flag, so default
' credentials are switched on only for a local endpoint and are left alone once the caller sets
' them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SMSTeknikWS
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SendSMSSoap", [Namespace]:="http://smsteknik.cloudapp.net/")>  _
    Partial Public Class SendSMS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowed setter below, not the base property
            ' directly.
            Me.Url = Global.SolveZo.BusinessServices.My.MySettings.Default.SolveZo_BusinessServices_SMSTeknikWS_SendSMS
            ' A localhost address on port 8080 counts as local and gets default credentials; the
            ' same host on port 80 does not, because the port is under 1024.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Setting UseDefaultCredentials on the line above goes through the shadowed
                ' setter, which marks the value as explicit. This line must come after it to clear
                ' that mark, so that a later move to a non-local address can still switch the
                ' credentials off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the mark is set, so the Url setter never changes
                ' UseDefaultCredentials afterwards.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are dropped only when all three conditions hold: the current
                ' address is local, the caller never set the credentials, and the new address is
                ' not local. Moving from localhost on port 8080 to a remote host turns them off,
                ' while moving between two local ports leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                ' The check above reads MyBase.Url before this line overwrites it, so the two
                ' steps cannot be swapped.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that the caller chose the value, which stops
        ''' the Url setter from overriding it later.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://smsteknik.cloudapp.net/SendSMSSingle", RequestNamespace:="http://smsteknik.cloudapp.net/", ResponseNamespace:="http://smsteknik.cloudapp.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SendSMSSingle(ByVal Username As String, ByVal Password As String, ByVal ByMobile As String, ByVal ByMessage As String, ByVal ByReference As String, ByVal ByScheduled As String)
            ' The arguments are packed in the order of the SOAP operation's parameters, and Invoke
            ' sends the request and blocks until the reply arrives. The operation returns no
            ' value, so a server fault shows up only as an exception from Invoke.
            Me.Invoke("SendSMSSingle", New Object() {Username, Password, ByMobile, ByMessage, ByReference, ByScheduled})
        End Sub
        
        '''<remarks/>
        Public Function BeginSendSMSSingle(ByVal Username As String, ByVal Password As String, ByVal ByMobile As String, ByVal ByMessage As String, ByVal ByReference As String, ByVal ByScheduled As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the same request without blocking. When the callback runs, EndSendSMSSingle
            ' must be called with the returned IAsyncResult to finish the call and surface any
            ' error.
            Return Me.BeginInvoke("SendSMSSingle", New Object() {Username, Password, ByMobile, ByMessage, ByReference, ByScheduled}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Sub EndSendSMSSingle(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendSMSSingleAsync(ByVal Username As String, ByVal Password As String, ByVal ByMobile As String, ByVal ByMessage As String, ByVal ByReference As String, ByVal ByScheduled As String)
            ' Passes Nothing as the user state.
            Me.SendSMSSingleAsync(Username, Password, ByMobile, ByMessage, ByReference, ByScheduled, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendSMSSingleAsync(ByVal Username As String, ByVal Password As String, ByVal ByMobile As String, ByVal ByMessage As String, ByVal ByReference As String, ByVal ByScheduled As String, ByVal userState As Object)
            ' The completion delegate is created on first use and reused for later calls.
            If (Me.SendSMSSingleOperationCompleted Is Nothing) Then
                Me.SendSMSSingleOperationCompleted = AddressOf Me.OnSendSMSSingleOperationCompleted
            End If
            ' userState is handed back in the completed event and is the value CancelAsync matches
            ' to cancel this request.
            Me.InvokeAsync("SendSMSSingle", New Object() {Username, Password, ByMobile, ByMessage, ByReference, ByScheduled}, Me.SendSMSSingleOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendSMSSingleOperationCompleted(ByVal arg As Object)
            ' The event's backing field is Nothing while no handler is attached, so in that case
            ' the completion is dropped without notice.
            If (Not (Me.SendSMSSingleCompletedEvent) Is Nothing) Then
                ' The base class delivers InvokeCompletedEventArgs, and its Results, Error,
                ' Cancelled and UserState are passed into the typed event arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendSMSSingleCompleted(Me, New SendSMSSingleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://smsteknik.cloudapp.net/SendSMSMulti", RequestNamespace:="http://smsteknik.cloudapp.net/", ResponseNamespace:="http://smsteknik.cloudapp.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SendSMSMulti(ByVal Username As String, ByVal Password As String, ByVal ByMessage As String, ByVal ByReference As String, ByVal ByScheduled As String, ByVal strInXMLString As String)
            ' Works like the single send, except the XML string replaces the mobile number and
            ' goes last in the argument array; that order must match the operation's parameters.
            Me.Invoke("SendSMSMulti", New Object() {Username, Password, ByMessage, ByReference, ByScheduled, strInXMLString})
        End Sub
        
        '''<remarks/>
        Public Function BeginSendSMSMulti(ByVal Username As String, ByVal Password As String, ByVal ByMessage As String, ByVal ByReference As String, ByVal ByScheduled As String, ByVal strInXMLString As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin half of the multi send; EndSendSMSMulti must be called with its result to
            ' complete the call.
            Return Me.BeginInvoke("SendSMSMulti", New Object() {Username, Password, ByMessage, ByReference, ByScheduled, strInXMLString}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Sub EndSendSMSMulti(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendSMSMultiAsync(ByVal Username As String, ByVal Password As String, ByVal ByMessage As String, ByVal ByReference As String, ByVal ByScheduled As String, ByVal strInXMLString As String)
            Me.SendSMSMultiAsync(Username, Password, ByMessage, ByReference, ByScheduled, strInXMLString, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SendSMSMultiAsync(ByVal Username As String, ByVal Password As String, ByVal ByMessage As String, ByVal ByReference As String, ByVal ByScheduled As String, ByVal strInXMLString As String, ByVal userState As Object)
            ' Lazy creation of the delegate, as for the single send.
            If (Me.SendSMSMultiOperationCompleted Is Nothing) Then
                Me.SendSMSMultiOperationCompleted = AddressOf Me.OnSendSMSMultiOperationCompleted
            End If
            Me.InvokeAsync("SendSMSMulti", New Object() {Username, Password, ByMessage, ByReference, ByScheduled, strInXMLString}, Me.SendSMSMultiOperationCompleted, userState)
        End Sub
        
        Private Sub OnSendSMSMultiOperationCompleted(ByVal arg As Object)
            ' Raised only when a handler is attached, as for the single send.
            If (Not (Me.SendSMSMultiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendSMSMultiCompleted(Me, New SendSMSMultiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Hands the value to the base class, which cancels the pending Async call started with
            ' this same userState.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats an address as local only when its host is localhost, compared without regard to
        ''' case, and its port is 1024 or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A null or empty address counts as not local, so it never triggers a credentials
            ' change.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Any other string must be an absolute URI, because the Uri constructor throws on
            ' anything it cannot parse.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SendSMSSingleCompletedEventHandler(ByVal sender As Object, ByVal e As SendSMSSingleCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SendSMSMultiCompletedEventHandler(ByVal sender As Object, ByVal e As SendSMSMultiCompletedEventArgs)
    
End Namespace
