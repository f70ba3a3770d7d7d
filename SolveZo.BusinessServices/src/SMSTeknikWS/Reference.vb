' Declares the data classes and completion-event types that an XML web service client uses for
' SMS, MMS, status and price operations. The result classes each hold a status code, an info
' payload and a message id, which XmlSerializer fills under the namespaces set in their
' XmlTypeAttribute. Each setter writes its field and raises PropertyChanged only when the new
' value differs from the stored one. For each asynchronous operation, a delegate and an
' AsyncCompletedEventArgs subclass carry the outcome. The args keep the raw results array, and
' their Result property rethrows any stored error or cancellation before casting element 0 to the
' matching result class.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SMSTeknikWS

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.smsteknik.se/webservices/types")>  _
    Partial Public Class sendHTTPResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Here the status code is a String, unlike the Integer in sendSMSResult, so it can be
        ''' Nothing or empty and must be parsed before any numeric test. This class is also mapped
        ''' to a different XML namespace from the other result classes.
        ''' </summary>
        Private statusCodeField As String
        
        ''' <summary>
        ''' In this class info is a single String, while readSMSResult and getLowPriceResult put
        ''' arrays of structured entries in the same slot.
        ''' </summary>
        Private infoField As String
        
        ''' <summary>
        ''' messageId is a String in every result class in this file, so callers should not assume
        ''' it parses as a number.
        ''' </summary>
        Private messageIdField As String
        
        '''<summary>
        '''Värdet är satt om HTTP-anropet återvänder något som start status koden självt.
        '''Eventuella övriga parametrar återfinns som data (key=value) och med key info.
        '''Finns <info key="refid">, så hänvisar den till det nummer som returnerats av HTTP-tjänsten
        '''vid det anrop som gjordes.
        '''Om <messageId="" något visar detta på att det finns ett skick av leveransstatus som kan återkommande via en URL.
        '''Värdena för messageId, exempel <messageId P1="1234" P2="" P3="" P4="" />
        '''Överför detta värde via URL, updatestatus.aspx
        '''  P1=id & P2=description & P3=eventdate & P4=InternationalCode.
        '''</summary>
        Public Property statusCode() As String
            Get
                Return Me.statusCodeField
            End Get
            Set
                ' The shared String.Equals is ordinal and accepts Nothing, so Nothing equals
                ' Nothing but not an empty string. Assigning "0" when the field already holds "0"
                ' changes nothing and raises no event.
                If (String.Equals(Me.statusCodeField, value) <> true) Then
                    Me.statusCodeField = value
                    ' The literal must match the property name exactly, because listeners match on
                    ' it; renaming the property without updating this string quietly stops change
                    ' notification for it.
                    Me.RaisePropertyChanged("statusCode")
                End If
            End Set
        End Property
        
        Public Property info() As String
            Get
                Return Me.infoField
            End Get
            Set
                If (String.Equals(Me.infoField, value) <> true) Then
                    Me.infoField = value
                    ' Raised only after the field is written, so a handler that reads info sees
                    ' the new text.
                    Me.RaisePropertyChanged("info")
                End If
            End Set
        End Property
        
        Public Property messageId() As String
            Get
                Return Me.messageIdField
            End Get
            Set
                If (String.Equals(Me.messageIdField, value) <> true) Then
                    Me.messageIdField = value
                    Me.RaisePropertyChanged("messageId")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Visual Basic backs this event with a hidden PropertyChangedEvent field that holds the
        ''' combined delegate; RaisePropertyChanged reads that field directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so this class and its subclasses can raise a notification with any property
        ''' name; the name is not checked against the real properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate to a local first means that if another thread removes the last
            ' handler between the test and the call, the invocation still uses a non-Nothing
            ' delegate.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Not binds more loosely than Is, so this reads as "not Nothing": with no subscribers
            ' the notification is skipped instead of invoking a null delegate.
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously on the thread that called the setter, and each
                ' receives this instance as sender together with a new PropertyChangedEventArgs.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.smsteknik.se/webservices")>  _
    Partial Public Class sendSMSResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' An Integer status, so before any value is set, or when the reply carries none, it reads
        ''' 0, the same as a returned zero.
        ''' </summary>
        Private statusCodeField As Integer
        
        Private infoField As String
        
        Private messageIdField As String
        
        '''<summary>
        '''Värdet är satt om HTTP-anropet återvänder något som start status koden självt.
        '''Eventuella övriga parametrar återfinns som data (key=value) och med key info.
        '''Finns <info key="refid">, så hänvisar den till det nummer som returnerats av HTTP-tjänsten
        '''vid det anrop som gjordes.
        '''Om <messageId="" något visar detta på att det finns ett skick av leveransstatus som kan återkommande via en URL.
        '''Värdena för messageId, exempel <messageId P1="1234" P2="" P3="" P4="" />
        '''Överför detta värde via URL, updatestatus.aspx
        '''  P1=id & P2=description & P3=eventdate & P4=InternationalCode.
        '''</summary>
        Public Property statusCode() As Integer
            Get
                Return Me.statusCodeField
            End Get
            Set
                ' Integer.Equals compares values, so assigning the current code again, for example
                ' 0 over 0, raises nothing.
                If (Me.statusCodeField.Equals(value) <> true) Then
                    Me.statusCodeField = value
                    Me.RaisePropertyChanged("statusCode")
                End If
            End Set
        End Property
        
        Public Property info() As String
            Get
                Return Me.infoField
            End Get
            Set
                ' Same ordinal, Nothing-accepting comparison as the other text properties: only a
                ' real change of content fires info.
                If (String.Equals(Me.infoField, value) <> true) Then
                    Me.infoField = value
                    Me.RaisePropertyChanged("info")
                End If
            End Set
        End Property
        
        Public Property messageId() As String
            Get
                Return Me.messageIdField
            End Get
            Set
                If (String.Equals(Me.messageIdField, value) <> true) Then
                    Me.messageIdField = value
                    Me.RaisePropertyChanged("messageId")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' A handler that throws makes the setter fail after the field has already changed,
                ' so the new value stays stored.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.smsteknik.se/webservices")>  _
    Partial Public Class readSMSResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private statusCodeField As Integer
        
        ''' <summary>
        ''' An array of readSMSResultInfo entries instead of text; it is Nothing until assigned.
        ''' </summary>
        Private infoField As readSMSResultInfo()
        
        Private messageIdField As String
        
        '''<summary>
        '''Värdet är satt om HTTP-anropet återvänder något som start status koden självt.
        '''Eventuella övriga parametrar återfinns som data (key=value) och med key info.
        '''Finns <info key="refid">, så hänvisar den till det nummer som returnerats av HTTP-tjänsten
        '''vid det anrop som gjordes.
        '''Om <messageId="" något visar detta på att det finns ett skick av leveransstatus som kan återkommande via en URL.
        '''Värdena för messageId, exempel <messageId P1="1234" P2="" P3="" P4="" />
        '''Överför detta värde via URL, updatestatus.aspx
        '''  P1=id & P2=description & P3=eventdate & P4=InternationalCode.
        '''</summary>
        Public Property statusCode() As Integer
            Get
                Return Me.statusCodeField
            End Get
            Set
                If (Me.statusCodeField.Equals(value) <> true) Then
                    Me.statusCodeField = value
                    Me.RaisePropertyChanged("statusCode")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the stored array itself, not a copy, so callers that edit its elements change
        ''' this object's data without any notification.
        ''' </summary>
        Public Property info() As readSMSResultInfo()
            Get
                Return Me.infoField
            End Get
            Set
                ' Compared by reference, not by contents. Assigning a new array with identical
                ' entries still fires info, while changing an element inside the current array
                ' fires nothing here.
                If (Object.ReferenceEquals(Me.infoField, value) <> true) Then
                    Me.infoField = value
                    Me.RaisePropertyChanged("info")
                End If
            End Set
        End Property
        
        Public Property messageId() As String
            Get
                Return Me.messageIdField
            End Get
            Set
                If (String.Equals(Me.messageIdField, value) <> true) Then
                    Me.messageIdField = value
                    Me.RaisePropertyChanged("messageId")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.smsteknik.se/webservices")>  _
    Partial Public Class readSMSResultInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds Date's default value until assigned; Date is a value type and is never Nothing, so
        ''' a missing date cannot be detected with a null check.
        ''' </summary>
        Private recdateField As Date
        
        Private senderField As String
        
        Private internationalCodeField As String
        
        Private keywordField As String
        
        Private messageField As String
        
        ''' <summary>
        ''' Each entry carries its own messageId, separate from the messageId on the enclosing
        ''' readSMSResult.
        ''' </summary>
        Private messageIdField As String
        
        Public Property recdate() As Date
            Get
                Return Me.recdateField
            End Get
            Set
                ' Date.Equals compares ticks and ignores Kind, so two values that differ only in
                ' Kind count as equal and raise no event.
                If (Me.recdateField.Equals(value) <> true) Then
                    Me.recdateField = value
                    Me.RaisePropertyChanged("recdate")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' This property is named sender, but inside a PropertyChanged handler the sender argument
        ''' is the readSMSResultInfo itself, not this text.
        ''' </summary>
        Public Property sender() As String
            Get
                Return Me.senderField
            End Get
            Set
                ' Each text property in this class uses the same ordinal, Nothing-accepting
                ' comparison, so setting sender to the value it already holds does nothing.
                If (String.Equals(Me.senderField, value) <> true) Then
                    Me.senderField = value
                    Me.RaisePropertyChanged("sender")
                End If
            End Set
        End Property
        
        Public Property internationalCode() As String
            Get
                Return Me.internationalCodeField
            End Get
            Set
                If (String.Equals(Me.internationalCodeField, value) <> true) Then
                    Me.internationalCodeField = value
                    Me.RaisePropertyChanged("internationalCode")
                End If
            End Set
        End Property
        
        Public Property keyword() As String
            Get
                Return Me.keywordField
            End Get
            Set
                If (String.Equals(Me.keywordField, value) <> true) Then
                    Me.keywordField = value
                    Me.RaisePropertyChanged("keyword")
                End If
            End Set
        End Property
        
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set
                If (String.Equals(Me.messageField, value) <> true) Then
                    Me.messageField = value
                    Me.RaisePropertyChanged("message")
                End If
            End Set
        End Property
        
        Public Property messageId() As String
            Get
                Return Me.messageIdField
            End Get
            Set
                If (String.Equals(Me.messageIdField, value) <> true) Then
                    Me.messageIdField = value
                    Me.RaisePropertyChanged("messageId")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Each readSMSResultInfo raises its own PropertyChanged; the readSMSResult that holds the
        ''' array does not pass these events on.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Each class repeats this local copy and null test instead of sharing a base class, so
            ' a change to notification behaviour must be made in every RaisePropertyChanged in the
            ' file.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.smsteknik.se/webservices")>  _
    Partial Public Class removeSMSReadResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' A String status again, matching sendHTTPResult rather than the Integer codes of
        ''' sendSMSResult, readSMSResult and the send result classes further down.
        ''' </summary>
        Private statusCodeField As String
        
        Private infoField As String
        
        Private messageIdField As String
        
        Public Property statusCode() As String
            Get
                Return Me.statusCodeField
            End Get
            Set
                If (String.Equals(Me.statusCodeField, value) <> true) Then
                    Me.statusCodeField = value
                    Me.RaisePropertyChanged("statusCode")
                End If
            End Set
        End Property
        
        Public Property info() As String
            Get
                Return Me.infoField
            End Get
            Set
                If (String.Equals(Me.infoField, value) <> true) Then
                    Me.infoField = value
                    Me.RaisePropertyChanged("info")
                End If
            End Set
        End Property
        
        Public Property messageId() As String
            Get
                Return Me.messageIdField
            End Get
            Set
                If (String.Equals(Me.messageIdField, value) <> true) Then
                    Me.messageIdField = value
                    Me.RaisePropertyChanged("messageId")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.smsteknik.se/webservices")>  _
    Partial Public Class getLowPriceResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private statusCodeField As String
        
        ''' <summary>
        ''' Holds an array of getLowPriceResultInfo entries; Nothing until assigned.
        ''' </summary>
        Private infoField As getLowPriceResultInfo()
        
        Private messageIdField As String
        
        Public Property statusCode() As String
            Get
                Return Me.statusCodeField
            End Get
            Set
                If (String.Equals(Me.statusCodeField, value) <> true) Then
                    Me.statusCodeField = value
                    Me.RaisePropertyChanged("statusCode")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the stored array reference, so edits to its elements bypass notification, as
        ''' with readSMSResult.info.
        ''' </summary>
        Public Property info() As getLowPriceResultInfo()
            Get
                Return Me.infoField
            End Get
            Set
                ' Reference comparison as in readSMSResult: only assigning a different array
                ' instance raises info.
                If (Object.ReferenceEquals(Me.infoField, value) <> true) Then
                    Me.infoField = value
                    Me.RaisePropertyChanged("info")
                End If
            End Set
        End Property
        
        Public Property messageId() As String
            Get
                Return Me.messageIdField
            End Get
            Set
                If (String.Equals(Me.messageIdField, value) <> true) Then
                    Me.messageIdField = value
                    Me.RaisePropertyChanged("messageId")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.smsteknik.se/webservices")>  _
    Partial Public Class getLowPriceResultInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' All four amounts are Decimal, so they keep exact decimal values rather than binary
        ''' floating-point approximations; each starts at 0.
        ''' </summary>
        Private beansendField As Decimal
        
        Private pollRequestField As Decimal
        
        Private confirmationField As Decimal
        
        Private mmsField As Decimal
        
        ''' <summary>
        ''' beansend, pollRequest, confirmation and mms are independent amounts; nothing here checks
        ''' their sign or ties them to one another.
        ''' </summary>
        Public Property beansend() As Decimal
            Get
                Return Me.beansendField
            End Get
            Set
                ' Decimal.Equals compares numeric value and ignores scale, so setting 1.00 when
                ' 1.0 is stored counts as no change and raises nothing.
                If (Me.beansendField.Equals(value) <> true) Then
                    Me.beansendField = value
                    Me.RaisePropertyChanged("beansend")
                End If
            End Set
        End Property
        
        Public Property pollRequest() As Decimal
            Get
                Return Me.pollRequestField
            End Get
            Set
                If (Me.pollRequestField.Equals(value) <> true) Then
                    Me.pollRequestField = value
                    Me.RaisePropertyChanged("pollRequest")
                End If
            End Set
        End Property
        
        Public Property confirmation() As Decimal
            Get
                Return Me.confirmationField
            End Get
            Set
                If (Me.confirmationField.Equals(value) <> true) Then
                    Me.confirmationField = value
                    Me.RaisePropertyChanged("confirmation")
                End If
            End Set
        End Property
        
        Public Property mms() As Decimal
            Get
                Return Me.mmsField
            End Get
            Set
                If (Me.mmsField.Equals(value) <> true) Then
                    Me.mmsField = value
                    Me.RaisePropertyChanged("mms")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.smsteknik.se/webservices")>  _
    Partial Public Class sendSMSMobileTerminatedResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' sendSMSMobileTerminatedResult, MMSResult and sendToMobileResult have the same Integer
        ''' status, String info and String messageId layout as sendSMSResult, but stay separate
        ''' types so each completed-event args class casts to its own.
        ''' </summary>
        Private statusCodeField As Integer
        
        Private infoField As String
        
        Private messageIdField As String
        
        Public Property statusCode() As Integer
            Get
                Return Me.statusCodeField
            End Get
            Set
                If (Me.statusCodeField.Equals(value) <> true) Then
                    Me.statusCodeField = value
                    Me.RaisePropertyChanged("statusCode")
                End If
            End Set
        End Property
        
        Public Property info() As String
            Get
                Return Me.infoField
            End Get
            Set
                If (String.Equals(Me.infoField, value) <> true) Then
                    Me.infoField = value
                    Me.RaisePropertyChanged("info")
                End If
            End Set
        End Property
        
        Public Property messageId() As String
            Get
                Return Me.messageIdField
            End Get
            Set
                If (String.Equals(Me.messageIdField, value) <> true) Then
                    Me.messageIdField = value
                    Me.RaisePropertyChanged("messageId")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.smsteknik.se/webservices")>  _
    Partial Public Class MMSResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private statusCodeField As Integer
        
        Private infoField As String
        
        Private messageIdField As String
        
        Public Property statusCode() As Integer
            Get
                Return Me.statusCodeField
            End Get
            Set
                If (Me.statusCodeField.Equals(value) <> true) Then
                    Me.statusCodeField = value
                    Me.RaisePropertyChanged("statusCode")
                End If
            End Set
        End Property
        
        Public Property info() As String
            Get
                Return Me.infoField
            End Get
            Set
                If (String.Equals(Me.infoField, value) <> true) Then
                    Me.infoField = value
                    Me.RaisePropertyChanged("info")
                End If
            End Set
        End Property
        
        Public Property messageId() As String
            Get
                Return Me.messageIdField
            End Get
            Set
                If (String.Equals(Me.messageIdField, value) <> true) Then
                    Me.messageIdField = value
                    Me.RaisePropertyChanged("messageId")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.smsteknik.se/webservices")>  _
    Partial Public Class sendToMobileResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private statusCodeField As Integer
        
        Private infoField As String
        
        Private messageIdField As String
        
        Public Property statusCode() As Integer
            Get
                Return Me.statusCodeField
            End Get
            Set
                If (Me.statusCodeField.Equals(value) <> true) Then
                    Me.statusCodeField = value
                    Me.RaisePropertyChanged("statusCode")
                End If
            End Set
        End Property
        
        Public Property info() As String
            Get
                Return Me.infoField
            End Get
            Set
                If (String.Equals(Me.infoField, value) <> true) Then
                    Me.infoField = value
                    Me.RaisePropertyChanged("info")
                End If
            End Set
        End Property
        
        Public Property messageId() As String
            Get
                Return Me.messageIdField
            End Get
            Set
                If (String.Equals(Me.messageIdField, value) <> true) Then
                    Me.messageIdField = value
                    Me.RaisePropertyChanged("messageId")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304")>  _
    Public Delegate Sub sendHTTPCompletedEventHandler(ByVal sender As Object, ByVal e As sendHTTPCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class sendHTTPCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw values from the finished call; Result reads only element 0 and casts it.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build these args. exception, cancelled and
        ''' userState go to AsyncCompletedEventArgs, which exposes them as Error, Cancelled and
        ''' UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is stored as given, not copied, so these args share it with the code that
            ' created them.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As sendHTTPResult
            Get
                ' Must run before the cast. If the call ended with an error it throws a
                ' TargetInvocationException that wraps Error, and if the call was cancelled it
                ' throws InvalidOperationException, so a handler never reads a result from a
                ' failed call.
                Me.RaiseExceptionIfNecessary
                ' CType throws InvalidCastException when element 0 is some other type and passes
                ' Nothing through unchanged; an empty results array raises
                ' IndexOutOfRangeException instead.
                Return CType(Me.results(0),sendHTTPResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304")>  _
    Public Delegate Sub sendSMSCompletedEventHandler(ByVal sender As Object, ByVal e As sendSMSCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class sendSMSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same pattern as sendHTTPCompletedEventArgs; only the type that Result casts to is
        ''' different.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As sendSMSResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Gives a sendSMSResult, whose statusCode is an Integer, unlike the String code
                ' that sendHTTP completions carry.
                Return CType(Me.results(0),sendSMSResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304")>  _
    Public Delegate Sub sendSMSMobileTerminatedCompletedEventHandler(ByVal sender As Object, ByVal e As sendSMSMobileTerminatedCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class sendSMSMobileTerminatedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built the same way as the other args classes: the base state is set first, then the
        ''' results array is stored.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As sendSMSMobileTerminatedResult
            Get
                ' RaiseExceptionIfNecessary also blocks the read when Cancelled is True, even if
                ' Error is Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),sendSMSMobileTerminatedResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304")>  _
    Public Delegate Sub sendToMobileCompletedEventHandler(ByVal sender As Object, ByVal e As sendToMobileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class sendToMobileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' results is private and only element 0 is exposed, so no other element can be reached
        ''' through this class.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As sendToMobileResult
            Get
                ' Reading Result on a cancelled call throws even if results holds data.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),sendToMobileResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304")>  _
    Public Delegate Sub sendMMSCompletedEventHandler(ByVal sender As Object, ByVal e As sendMMSCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class sendMMSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As MMSResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Casts to MMSResult, while the delegate and args are named for sendMMS; the names
                ' differ only on the result side.
                Return CType(Me.results(0),MMSResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304")>  _
    Public Delegate Sub getLowPriceCompletedEventHandler(ByVal sender As Object, ByVal e As getLowPriceCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getLowPriceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As getLowPriceResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the whole getLowPriceResult; the Decimal amounts are in its info array,
                ' which is Nothing if it was never assigned.
                Return CType(Me.results(0),getLowPriceResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304")>  _
    Public Delegate Sub getStatusCompletedEventHandler(ByVal sender As Object, ByVal e As getStatusCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Built and read like the other args classes; what stands out is its Result type, which it
        ''' shares with sendHTTP.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As sendHTTPResult
            Get
                Me.RaiseExceptionIfNecessary
                ' getStatus completions reuse sendHTTPResult as their result type, so status
                ' replies carry that class's String statusCode and String info.
                Return CType(Me.results(0),sendHTTPResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304")>  _
    Public Delegate Sub readSMSCompletedEventHandler(ByVal sender As Object, ByVal e As readSMSCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class readSMSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As readSMSResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Gives a readSMSResult, whose info array holds the readSMSResultInfo entries;
                ' check that array for Nothing before looping over it.
                Return CType(Me.results(0),readSMSResult)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304")>  _
    Public Delegate Sub removeSMSReadCompletedEventHandler(ByVal sender As Object, ByVal e As removeSMSReadCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.36304"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class removeSMSReadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As removeSMSReadResult
            Get
                Me.RaiseExceptionIfNecessary
                ' Like every other args class here, it rethrows a stored failure before casting
                ' element 0, in this case to removeSMSReadResult.
                Return CType(Me.results(0),removeSMSReadResult)
            End Get
        End Property
    End Class
    
End Namespace
