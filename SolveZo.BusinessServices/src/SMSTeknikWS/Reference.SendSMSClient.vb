' Provides a SOAP client proxy for an SMS-sending web service, built on SoapHttpClientProtocol.
' Each operation has a blocking form that calls Invoke and returns the first result as a string.
' Each also has a pair of Async overloads that call InvokeAsync with a callback created on first
' use; that callback wraps the outcome in a typed event-args object and raises the matching
' Completed event. The endpoint URL is read from application settings at construction. The
' shadowed Url and UseDefaultCredentials properties share a flag, so default credentials applied
' automatically for a localhost endpoint are dropped when the URL moves off localhost.
Option Strict On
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
     System.Web.Services.WebServiceBindingAttribute(Name:="SendSMSSoap", [Namespace]:="http://www.smsteknik.se/webservices/SendSMSws1/")>  _
    Public Class SendSMS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback delegates are created on the first async call of each operation and reused for
        ''' every later InvokeAsync. They stay Nothing until then.
        ''' </summary>
        Private SendSMSMultiOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SendSMSSingleOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This flag is False only while default credentials were turned on automatically for a
        ''' local endpoint. Any caller assignment, or a non-local starting URL, sets it to True, and
        ''' the Url setter then leaves credentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The constructor reads the endpoint from settings and checks whether it is local. For a
        ''' local endpoint it enables default credentials but marks them as automatic, so a later
        ''' move off localhost can undo them. Otherwise it marks credentials as explicit.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.SolveZo_BusinessServices_SMSTeknikWS_SendSMS
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed setter, which sets the flag to True.
                Me.UseDefaultCredentials = true
                ' This line must run after the assignment above, because it resets the flag that
                ' the setter just raised. Without the reset, a later Url change would keep default
                ' credentials for a remote host.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' The setter clears default credentials only when all three hold: the current URL is
        ''' local, the credentials were set automatically, and the new URL is not local. For
        ''' example, moving from localhost port 8080 to a remote host turns them off. A caller who
        ''' set UseDefaultCredentials keeps them.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' The setter writes through MyBase so the flag stays False and is not marked
                    ' as a caller choice.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment, even of False, marks credentials as chosen by the caller, so URL changes
        ''' no longer alter them.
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
        
        ''' <summary>
        ''' These events are raised only after the Async methods complete, and only if a handler is
        ''' attached. The blocking methods never raise them.
        ''' </summary>
        Public Event SendSMSMultiCompleted As SendSMSMultiCompletedEventHandler
        
        Public Event SendSMSSingleCompleted As SendSMSSingleCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.smsteknik.se/webservices/SendSMSws1/SendSMSMulti", RequestNamespace:="http://www.smsteknik.se/webservices/SendSMSws1/", ResponseNamespace:="http://www.smsteknik.se/webservices/SendSMSws1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendSMSMulti(ByVal id As String, ByVal user As String, ByVal pass As String, ByVal operationtype As Integer, ByVal flash As Integer, ByVal multisms As Integer, ByVal maxmultisms As Integer, ByVal compresstext As Integer, ByVal senddate As String, ByVal sendtime As String, ByVal text As String, ByVal udh As String, ByVal smssender As String, ByVal deliverystatustype As Integer, ByVal deliverystatusaddress As String, ByVal usereplynumber As Integer, ByVal usereplyforwardtype As Integer, ByVal usereplyforwardurl As String, ByVal usereplycustomid As String, ByVal recipients() As String) As String
            ' The argument array must follow the method's parameter order, because Invoke maps it
            ' positionally onto the wrapped SOAP request. The first element of the result array is
            ' the service's response string.
            Dim results() As Object = Me.Invoke("SendSMSMulti", New Object() {id, user, pass, operationtype, flash, multisms, maxmultisms, compresstext, senddate, sendtime, text, udh, smssender, deliverystatustype, deliverystatusaddress, usereplynumber, usereplyforwardtype, usereplyforwardurl, usereplycustomid, recipients})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SendSMSMultiAsync(ByVal id As String, ByVal user As String, ByVal pass As String, ByVal operationtype As Integer, ByVal flash As Integer, ByVal multisms As Integer, ByVal maxmultisms As Integer, ByVal compresstext As Integer, ByVal senddate As String, ByVal sendtime As String, ByVal text As String, ByVal udh As String, ByVal smssender As String, ByVal deliverystatustype As Integer, ByVal deliverystatusaddress As String, ByVal usereplynumber As Integer, ByVal usereplyforwardtype As Integer, ByVal usereplyforwardurl As String, ByVal usereplycustomid As String, ByVal recipients() As String)
            ' This overload delegates with a userState of Nothing, so the call cannot be singled
            ' out later through CancelAsync.
            Me.SendSMSMultiAsync(id, user, pass, operationtype, flash, multisms, maxmultisms, compresstext, senddate, sendtime, text, udh, smssender, deliverystatustype, deliverystatusaddress, usereplynumber, usereplyforwardtype, usereplyforwardurl, usereplycustomid, recipients, Nothing)
        End Sub
        
        Public Overloads Sub SendSMSMultiAsync(ByVal id As String, ByVal user As String, ByVal pass As String, ByVal operationtype As Integer, ByVal flash As Integer, ByVal multisms As Integer, ByVal maxmultisms As Integer, ByVal compresstext As Integer, ByVal senddate As String, ByVal sendtime As String, ByVal text As String, ByVal udh As String, ByVal smssender As String, ByVal deliverystatustype As Integer, ByVal deliverystatusaddress As String, ByVal usereplynumber As Integer, ByVal usereplyforwardtype As Integer, ByVal usereplyforwardurl As String, ByVal usereplycustomid As String, ByVal recipients() As String, ByVal userState As Object)
            ' The callback delegate is created on first use and cached, so every call shares one
            ' instance.
            If (Me.SendSMSMultiOperationCompleted Is Nothing) Then
                Me.SendSMSMultiOperationCompleted = AddressOf Me.OnSendSMSMultiOperationCompleted
            End If
            Me.InvokeAsync("SendSMSMulti", New Object() {id, user, pass, operationtype, flash, multisms, maxmultisms, compresstext, senddate, sendtime, text, udh, smssender, deliverystatustype, deliverystatusaddress, usereplynumber, usereplyforwardtype, usereplyforwardurl, usereplycustomid, recipients}, Me.SendSMSMultiOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync finishes, with arg holding the base class's
        ''' InvokeCompletedEventArgs. Results, error, cancellation and userState are copied into the
        ''' typed args. If no handler is attached, the outcome is discarded.
        ''' </summary>
        Private Sub OnSendSMSMultiOperationCompleted(ByVal arg As Object)
            ' SendSMSMultiCompletedEvent is the backing field that Visual Basic creates for the
            ' event, and it is Nothing while no handler is subscribed.
            If (Not (Me.SendSMSMultiCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendSMSMultiCompleted(Me, New SendSMSMultiCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.smsteknik.se/webservices/SendSMSws1/SendSMSSingle", RequestNamespace:="http://www.smsteknik.se/webservices/SendSMSws1/", ResponseNamespace:="http://www.smsteknik.se/webservices/SendSMSws1/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendSMSSingle(ByVal id As String, ByVal user As String, ByVal pass As String, ByVal multisms As Integer, ByVal maxmultisms As Integer, ByVal text As String, ByVal smssender As String, ByVal recipient As String) As String
            ' This is the single-recipient counterpart, with a shorter argument list. The argument
            ' order still has to match the parameters, and the first result is returned as a
            ' string.
            Dim results() As Object = Me.Invoke("SendSMSSingle", New Object() {id, user, pass, multisms, maxmultisms, text, smssender, recipient})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SendSMSSingleAsync(ByVal id As String, ByVal user As String, ByVal pass As String, ByVal multisms As Integer, ByVal maxmultisms As Integer, ByVal text As String, ByVal smssender As String, ByVal recipient As String)
            Me.SendSMSSingleAsync(id, user, pass, multisms, maxmultisms, text, smssender, recipient, Nothing)
        End Sub
        
        Public Overloads Sub SendSMSSingleAsync(ByVal id As String, ByVal user As String, ByVal pass As String, ByVal multisms As Integer, ByVal maxmultisms As Integer, ByVal text As String, ByVal smssender As String, ByVal recipient As String, ByVal userState As Object)
            ' The callback is created lazily here in the same way as for SendSMSMulti, so one
            ' instance serves all single-send calls.
            If (Me.SendSMSSingleOperationCompleted Is Nothing) Then
                Me.SendSMSSingleOperationCompleted = AddressOf Me.OnSendSMSSingleOperationCompleted
            End If
            Me.InvokeAsync("SendSMSSingle", New Object() {id, user, pass, multisms, maxmultisms, text, smssender, recipient}, Me.SendSMSSingleOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Mirrors the multi-send completion handler, raising SendSMSSingleCompleted only when a
        ''' handler is attached.
        ''' </summary>
        Private Sub OnSendSMSSingleOperationCompleted(ByVal arg As Object)
            If (Not (Me.SendSMSSingleCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SendSMSSingleCompleted(Me, New SendSMSSingleCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base class, which cancels the pending call that was started with this
        ''' same userState object.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only when the host is "localhost", compared case-insensitively, and the
        ''' port is 1024 or more. For example, localhost on port 8080 counts as local, while
        ''' localhost on port 80 or any other host does not. It returns False for Nothing, and a
        ''' string that is not a valid absolute URI makes the Uri constructor throw.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SendSMSMultiCompletedEventHandler(ByVal sender As Object, ByVal e As SendSMSMultiCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SendSMSMultiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the result array from the completed call, and only its first element is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' RaiseExceptionIfNecessary throws when the call failed or was cancelled, so handlers
        ''' should check Error and Cancelled before reading Result.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408")>  _
    Public Delegate Sub SendSMSSingleCompletedEventHandler(ByVal sender As Object, ByVal e As SendSMSSingleCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.18408"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SendSMSSingleCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the result array from the completed single-send call, and only its first element
        ''' is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' As with the multi-send args, reading Result rethrows a failure or cancellation instead
        ''' of returning the string.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
