' Wraps a SOAP subscription service with four operations: creating a subscriber, updating one,
' activating a trial, and profiling a client install. Each operation comes in two forms. The
' blocking form passes its arguments to Invoke and casts the first returned element to a response
' class. The Async form queues the call through InvokeAsync, then raises a matching Completed
' event through a private handler that wraps the base class's InvokeCompletedEventArgs in a typed
' args class. The response classes and enums are plain shapes filled by XML serialization, and the
' endpoint URL is read from application settings when the client is constructed.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SGPlusServer
    
    ''' <summary>
    ''' Client of the Plus subscription server. Url is read from the appSettings key
    ''' SGPlusServer.PlusSubscriptionService.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="PlusSubscriptionServiceSoap", [Namespace]:="http://surveygold.com/PlusSubscriptionService")>  _
    Partial Public Class PlusSubscriptionService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' These four callback fields stay Nothing until the matching Async method first runs.
        ''' After that the delegate is kept and reused, so repeated async calls on one client share
        ''' a single delegate per operation.
        ''' </summary>
        Private CreateSubscriberOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdateSubscriberOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActivateTrialOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ProfileClientOperationCompleted As System.Threading.SendOrPostCallback
        
        Public Sub New()
            MyBase.New
            ' AppSettings returns Nothing for a missing key, which would leave Url unset. The key
            ' must therefore exist in the configuration file before any operation is called, or
            ' Url must be assigned by the caller.
            Me.Url = System.Configuration.ConfigurationManager.AppSettings("SGPlusServer.PlusSubscriptionService")
        End Sub
        
        ''' <summary>
        ''' Each Completed event fires only for calls started through the matching Async method. The
        ''' base class posts the completion back through the synchronization context that was
        ''' current when the Async method was called, so a handler attached on a UI thread runs on
        ''' that thread.
        ''' </summary>
        Public Event CreateSubscriberCompleted As CreateSubscriberCompletedEventHandler
        
        Public Event UpdateSubscriberCompleted As UpdateSubscriberCompletedEventHandler
        
        Public Event ActivateTrialCompleted As ActivateTrialCompletedEventHandler
        
        Public Event ProfileClientCompleted As ProfileClientCompletedEventHandler
        
        ''' <summary>
        ''' The attribute fixes the SOAP action, the request and response namespaces, and
        ''' document/literal wrapped style. Invoke finds these settings by looking up the method
        ''' whose name equals the string it is given, so renaming this function without changing the
        ''' string in the body breaks the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://surveygold.com/PlusSubscriptionService/CreateSubscriber", RequestNamespace:="http://surveygold.com/PlusSubscriptionService", ResponseNamespace:="http://surveygold.com/PlusSubscriptionService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateSubscriber(ByVal vstrSubscriberName As String, ByVal vstrEmailAddress As String, ByVal vstrPhoneNumber As String) As CreateSubscriberResponse
            ' The array must list the arguments in the same order as the parameters, because the
            ' base class serializes them by position against this method's signature.
            Dim results() As Object = Me.Invoke("CreateSubscriber", New Object() {vstrSubscriberName, vstrEmailAddress, vstrPhoneNumber})
            ' For a wrapped response, the single return value arrives as element zero. A SOAP
            ' fault is thrown out of Invoke as an exception, so this cast only runs on a
            ' successful reply.
            Return CType(results(0),CreateSubscriberResponse)
        End Function
        
        ''' <summary>
        ''' Returns immediately. The outcome, including any error, reaches the caller only through
        ''' CreateSubscriberCompleted, and userState is handed back unchanged in the event args so
        ''' the caller can match replies to requests.
        ''' </summary>
        Public Sub CreateSubscriberAsync(ByVal vstrSubscriberName As String, ByVal vstrEmailAddress As String, ByVal vstrPhoneNumber As String, ByVal userState As Object)
            ' Lazy creation of the callback. Without this check, the field would be Nothing on the
            ' first call and InvokeAsync would have no completion target.
            If (Me.CreateSubscriberOperationCompleted Is Nothing) Then
                Me.CreateSubscriberOperationCompleted = AddressOf Me.OnCreateSubscriberOperationCompleted
            End If
            ' When several calls are pending at once, each one needs its own userState object,
            ' because the base class tracks outstanding operations by that object.
            Me.InvokeAsync("CreateSubscriber", New Object() {vstrSubscriberName, vstrEmailAddress, vstrPhoneNumber}, Me.CreateSubscriberOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the queued call finishes, whether it succeeded, failed or was cancelled. The
        ''' arg is always the base class's InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnCreateSubscriberOperationCompleted(ByVal arg As Object)
            ' CreateSubscriberCompletedEvent is the hidden delegate field Visual Basic declares
            ' behind the event. When no handler is attached, the reply is dropped without any cast
            ' or allocation.
            If (Not (Me.CreateSubscriberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged. When Error
                ' is set, Results may hold nothing usable, which is why the typed Result property
                ' checks for errors first.
                RaiseEvent CreateSubscriberCompleted(Me, New CreateSubscriberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding pattern as CreateSubscriber. Here the subscriber identifier string goes
        ''' first, ahead of the fields being changed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://surveygold.com/PlusSubscriptionService/UpdateSubscriber", RequestNamespace:="http://surveygold.com/PlusSubscriptionService", ResponseNamespace:="http://surveygold.com/PlusSubscriptionService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdateSubscriber(ByVal vstrSubscriberGUID As String, ByVal vstrSubscriberName As String, ByVal vstrEmailAddress As String, ByVal vstrPhoneNumber As String) As UpdateSubscriberResponse
            ' The four values are sent in the declared order: identifier, name, email, phone.
            Dim results() As Object = Me.Invoke("UpdateSubscriber", New Object() {vstrSubscriberGUID, vstrSubscriberName, vstrEmailAddress, vstrPhoneNumber})
            ' Element zero holds the deserialized reply, including its ExceptionMessage text,
            ' which this method does not inspect.
            Return CType(results(0),UpdateSubscriberResponse)
        End Function
        
        ''' <summary>
        ''' Mirrors CreateSubscriberAsync but completes through UpdateSubscriberCompleted.
        ''' </summary>
        Public Sub UpdateSubscriberAsync(ByVal vstrSubscriberGUID As String, ByVal vstrSubscriberName As String, ByVal vstrEmailAddress As String, ByVal vstrPhoneNumber As String, ByVal userState As Object)
            ' The callback is created once per client instance and reused for later update calls.
            If (Me.UpdateSubscriberOperationCompleted Is Nothing) Then
                Me.UpdateSubscriberOperationCompleted = AddressOf Me.OnUpdateSubscriberOperationCompleted
            End If
            ' The userState given here comes back as UserState on
            ' UpdateSubscriberCompletedEventArgs.
            Me.InvokeAsync("UpdateSubscriber", New Object() {vstrSubscriberGUID, vstrSubscriberName, vstrEmailAddress, vstrPhoneNumber}, Me.UpdateSubscriberOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the untyped completion into UpdateSubscriberCompletedEventArgs for listeners.
        ''' </summary>
        Private Sub OnUpdateSubscriberOperationCompleted(ByVal arg As Object)
            ' Skips all work when nothing has subscribed to UpdateSubscriberCompleted.
            If (Not (Me.UpdateSubscriberCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdateSubscriberCompleted(Me, New UpdateSubscriberCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only the subscriber identifier. The reply type, ActivateTrialResponse, lacks the
        ''' UpgradeFromVersion field that the create and update replies carry.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://surveygold.com/PlusSubscriptionService/ActivateTrial", RequestNamespace:="http://surveygold.com/PlusSubscriptionService", ResponseNamespace:="http://surveygold.com/PlusSubscriptionService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateTrial(ByVal vstrSubscriberGUID As String) As ActivateTrialResponse
            ' The single-element array still has to be an Object array, because Invoke accepts
            ' parameters only in that form.
            Dim results() As Object = Me.Invoke("ActivateTrial", New Object() {vstrSubscriberGUID})
            ' Casts element zero to ActivateTrialResponse. An unexpected reply type would fail
            ' here with an invalid cast.
            Return CType(results(0),ActivateTrialResponse)
        End Function
        
        ''' <summary>
        ''' The async form of ActivateTrial, completing through ActivateTrialCompleted.
        ''' </summary>
        Public Sub ActivateTrialAsync(ByVal vstrSubscriberGUID As String, ByVal userState As Object)
            ' Lazy one-time creation of the trial-activation callback.
            If (Me.ActivateTrialOperationCompleted Is Nothing) Then
                Me.ActivateTrialOperationCompleted = AddressOf Me.OnActivateTrialOperationCompleted
            End If
            ' Queues the call and returns at once. Errors are not thrown here but reported later
            ' through the event args.
            Me.InvokeAsync("ActivateTrial", New Object() {vstrSubscriberGUID}, Me.ActivateTrialOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion for listeners of ActivateTrialCompleted.
        ''' </summary>
        Private Sub OnActivateTrialOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the completed result is discarded.
            If (Not (Me.ActivateTrialCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActivateTrialCompleted(Me, New ActivateTrialCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The widest operation: it sends identifiers, edition and version strings, a respondent
        ''' count and a date. It returns ProfileClientResponse, which echoes those values back with
        ''' registration, subscription and renewal details.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://surveygold.com/PlusSubscriptionService/ProfileClient", RequestNamespace:="http://surveygold.com/PlusSubscriptionService", ResponseNamespace:="http://surveygold.com/PlusSubscriptionService", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProfileClient(ByVal vstrSubscriberGUID As String, ByVal vstrClientGUID As String, ByVal vstrClientEdition As String, ByVal vstrClientVersion As String, ByVal vlngRespondentCount As Integer, ByVal vdtmDateMostRecentRespondent As Date) As ProfileClientResponse
            ' The Integer count and the Date are boxed into the Object array. Date is a value
            ' type, so a caller with no recent respondent still has to send some concrete date.
            Dim results() As Object = Me.Invoke("ProfileClient", New Object() {vstrSubscriberGUID, vstrClientGUID, vstrClientEdition, vstrClientVersion, vlngRespondentCount, vdtmDateMostRecentRespondent})
            ' Element zero is the profile reply. It is cast directly, so a Nothing reply produces
            ' a Nothing result rather than an error.
            Return CType(results(0),ProfileClientResponse)
        End Function
        
        ''' <summary>
        ''' The async form of ProfileClient. Its arguments are the same six values plus userState,
        ''' which comes back in the event args.
        ''' </summary>
        Public Sub ProfileClientAsync(ByVal vstrSubscriberGUID As String, ByVal vstrClientGUID As String, ByVal vstrClientEdition As String, ByVal vstrClientVersion As String, ByVal vlngRespondentCount As Integer, ByVal vdtmDateMostRecentRespondent As Date, ByVal userState As Object)
            ' Lazy one-time creation of the profile callback.
            If (Me.ProfileClientOperationCompleted Is Nothing) Then
                Me.ProfileClientOperationCompleted = AddressOf Me.OnProfileClientOperationCompleted
            End If
            ' The argument order must match ProfileClient's parameters exactly, because the
            ' request is serialized against that method's signature.
            Me.InvokeAsync("ProfileClient", New Object() {vstrSubscriberGUID, vstrClientGUID, vstrClientEdition, vstrClientVersion, vlngRespondentCount, vdtmDateMostRecentRespondent}, Me.ProfileClientOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion for listeners of ProfileClientCompleted.
        ''' </summary>
        Private Sub OnProfileClientOperationCompleted(ByVal arg As Object)
            ' Skips wrapping when nothing has subscribed to ProfileClientCompleted.
            If (Not (Me.ProfileClientCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' ProfileClientCompletedEventArgs.Result later rethrows any Error before it casts
                ' element zero.
                RaiseEvent ProfileClientCompleted(Me, New ProfileClientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply shape for UpdateSubscriber. The XML serializer builds it through the implicit
    ''' parameterless constructor and fills each public property from the element of the same name,
    ''' so renaming a property changes which element it reads.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://surveygold.com/PlusSubscriptionService")>  _
    Public Class UpdateSubscriberResponse
        
        ''' <summary>
        ''' Each private field only backs the public property of the same name. The serializer works
        ''' through the properties, not the fields.
        ''' </summary>
        Private subscriptionGUIDField As String
        
        Private subscriberGUIDField As String
        
        ''' <summary>
        ''' When the reply omits this element, the field keeps the enum's default of zero, which is
        ''' AwaitingActivation.
        ''' </summary>
        Private subscriberStatusField As SubscriberStatusEnum
        
        ''' <summary>
        ''' A missing date element leaves this at Date.MinValue rather than Nothing, because Date is
        ''' a value type.
        ''' </summary>
        Private dateStartedField As Date
        
        Private dateExpirationField As Date
        
        ''' <summary>
        ''' An Integer defaults to 0 when the element is absent, so zero cannot be told apart from
        ''' "not sent".
        ''' </summary>
        Private maximumSubscribersField As Integer
        
        Private subscriptionStatusField As SubscriptionStatusEnum
        
        Private discountStatusField As DiscountStatusEnum
        
        Private upgradeFromVersionField As Integer
        
        ''' <summary>
        ''' Text sent by the service alongside the other fields. Nothing in this client reads it, so
        ''' callers must check it themselves after a call returns.
        ''' </summary>
        Private exceptionMessageField As String
        
        Public Property SubscriptionGUID() As String
            Get
                Return Me.subscriptionGUIDField
            End Get
            Set
                Me.subscriptionGUIDField = value
            End Set
        End Property
        
        Public Property SubscriberGUID() As String
            Get
                Return Me.subscriberGUIDField
            End Get
            Set
                Me.subscriberGUIDField = value
            End Set
        End Property
        
        Public Property SubscriberStatus() As SubscriberStatusEnum
            Get
                Return Me.subscriberStatusField
            End Get
            Set
                Me.subscriberStatusField = value
            End Set
        End Property
        
        Public Property DateStarted() As Date
            Get
                Return Me.dateStartedField
            End Get
            Set
                Me.dateStartedField = value
            End Set
        End Property
        
        Public Property DateExpiration() As Date
            Get
                Return Me.dateExpirationField
            End Get
            Set
                Me.dateExpirationField = value
            End Set
        End Property
        
        Public Property MaximumSubscribers() As Integer
            Get
                Return Me.maximumSubscribersField
            End Get
            Set
                Me.maximumSubscribersField = value
            End Set
        End Property
        
        Public Property SubscriptionStatus() As SubscriptionStatusEnum
            Get
                Return Me.subscriptionStatusField
            End Get
            Set
                Me.subscriptionStatusField = value
            End Set
        End Property
        
        Public Property DiscountStatus() As DiscountStatusEnum
            Get
                Return Me.discountStatusField
            End Get
            Set
                Me.discountStatusField = value
            End Set
        End Property
        
        Public Property UpgradeFromVersion() As Integer
            Get
                Return Me.upgradeFromVersionField
            End Get
            Set
                Me.upgradeFromVersionField = value
            End Set
        End Property
        
        Public Property ExceptionMessage() As String
            Get
                Return Me.exceptionMessageField
            End Get
            Set
                Me.exceptionMessageField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply shape for ProfileClient. It echoes the submitted identifiers, edition, version, count
    ''' and date, and adds contact, registration, subscription, renewal and discount details. It is
    ''' the only reply type here with RenewalPeriodActive and the registration fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://surveygold.com/PlusSubscriptionService")>  _
    Public Class ProfileClientResponse
        
        Private subscriberGUIDField As String
        
        Private clientGUIDField As String
        
        Private subscriberNameField As String
        
        Private emailAddressField As String
        
        Private phoneNumberField As String
        
        Private clientEditionField As String
        
        Private clientVersionField As String
        
        ''' <summary>
        ''' Mirrors the Integer sent as vlngRespondentCount; it defaults to 0 when the element is
        ''' absent.
        ''' </summary>
        Private respondentCountField As Integer
        
        ''' <summary>
        ''' Like the other Date fields, this falls back to Date.MinValue when the reply leaves it
        ''' out.
        ''' </summary>
        Private dateMostRecentRespondentField As Date
        
        Private subscriberStatusField As SubscriberStatusEnum
        
        Private registrationNameField As String
        
        Private registrationNumberField As String
        
        Private subscriptionGUIDField As String
        
        Private maximumSubscribersField As Integer
        
        Private dateStartedField As Date
        
        Private dateExpirationField As Date
        
        Private subscriptionStatusField As SubscriptionStatusEnum
        
        ''' <summary>
        ''' Absent from the reply means RenewalPeriodInActive, the enum's zero value.
        ''' </summary>
        Private renewalPeriodActiveField As RenewalPeriodEnum
        
        Private discountStatusField As DiscountStatusEnum
        
        Private upgradeFromVersionField As Integer
        
        ''' <summary>
        ''' The service's message text for this call. The client never raises it as an exception.
        ''' </summary>
        Private exceptionMessageField As String
        
        Public Property SubscriberGUID() As String
            Get
                Return Me.subscriberGUIDField
            End Get
            Set
                Me.subscriberGUIDField = value
            End Set
        End Property
        
        Public Property ClientGUID() As String
            Get
                Return Me.clientGUIDField
            End Get
            Set
                Me.clientGUIDField = value
            End Set
        End Property
        
        Public Property SubscriberName() As String
            Get
                Return Me.subscriberNameField
            End Get
            Set
                Me.subscriberNameField = value
            End Set
        End Property
        
        Public Property EmailAddress() As String
            Get
                Return Me.emailAddressField
            End Get
            Set
                Me.emailAddressField = value
            End Set
        End Property
        
        Public Property PhoneNumber() As String
            Get
                Return Me.phoneNumberField
            End Get
            Set
                Me.phoneNumberField = value
            End Set
        End Property
        
        Public Property ClientEdition() As String
            Get
                Return Me.clientEditionField
            End Get
            Set
                Me.clientEditionField = value
            End Set
        End Property
        
        Public Property ClientVersion() As String
            Get
                Return Me.clientVersionField
            End Get
            Set
                Me.clientVersionField = value
            End Set
        End Property
        
        Public Property RespondentCount() As Integer
            Get
                Return Me.respondentCountField
            End Get
            Set
                Me.respondentCountField = value
            End Set
        End Property
        
        Public Property DateMostRecentRespondent() As Date
            Get
                Return Me.dateMostRecentRespondentField
            End Get
            Set
                Me.dateMostRecentRespondentField = value
            End Set
        End Property
        
        Public Property SubscriberStatus() As SubscriberStatusEnum
            Get
                Return Me.subscriberStatusField
            End Get
            Set
                Me.subscriberStatusField = value
            End Set
        End Property
        
        Public Property RegistrationName() As String
            Get
                Return Me.registrationNameField
            End Get
            Set
                Me.registrationNameField = value
            End Set
        End Property
        
        Public Property RegistrationNumber() As String
            Get
                Return Me.registrationNumberField
            End Get
            Set
                Me.registrationNumberField = value
            End Set
        End Property
        
        Public Property SubscriptionGUID() As String
            Get
                Return Me.subscriptionGUIDField
            End Get
            Set
                Me.subscriptionGUIDField = value
            End Set
        End Property
        
        Public Property MaximumSubscribers() As Integer
            Get
                Return Me.maximumSubscribersField
            End Get
            Set
                Me.maximumSubscribersField = value
            End Set
        End Property
        
        Public Property DateStarted() As Date
            Get
                Return Me.dateStartedField
            End Get
            Set
                Me.dateStartedField = value
            End Set
        End Property
        
        Public Property DateExpiration() As Date
            Get
                Return Me.dateExpirationField
            End Get
            Set
                Me.dateExpirationField = value
            End Set
        End Property
        
        Public Property SubscriptionStatus() As SubscriptionStatusEnum
            Get
                Return Me.subscriptionStatusField
            End Get
            Set
                Me.subscriptionStatusField = value
            End Set
        End Property
        
        Public Property RenewalPeriodActive() As RenewalPeriodEnum
            Get
                Return Me.renewalPeriodActiveField
            End Get
            Set
                Me.renewalPeriodActiveField = value
            End Set
        End Property
        
        Public Property DiscountStatus() As DiscountStatusEnum
            Get
                Return Me.discountStatusField
            End Get
            Set
                Me.discountStatusField = value
            End Set
        End Property
        
        Public Property UpgradeFromVersion() As Integer
            Get
                Return Me.upgradeFromVersionField
            End Get
            Set
                Me.upgradeFromVersionField = value
            End Set
        End Property
        
        Public Property ExceptionMessage() As String
            Get
                Return Me.exceptionMessageField
            End Get
            Set
                Me.exceptionMessageField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply shape for ActivateTrial. It holds the same fields as the create and update replies
    ''' except UpgradeFromVersion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://surveygold.com/PlusSubscriptionService")>  _
    Public Class ActivateTrialResponse
        
        Private subscriptionGUIDField As String
        
        Private subscriberGUIDField As String
        
        ''' <summary>
        ''' Defaults to AwaitingActivation when the reply omits it.
        ''' </summary>
        Private subscriberStatusField As SubscriberStatusEnum
        
        Private dateStartedField As Date
        
        Private dateExpirationField As Date
        
        Private maximumSubscribersField As Integer
        
        ''' <summary>
        ''' After a trial activation this is expected to be read against SubscriptionStatusEnum
        ''' values such as TrialActivated. When the element is absent it reads as
        ''' AwaitingActivation, the zero value.
        ''' </summary>
        Private subscriptionStatusField As SubscriptionStatusEnum
        
        Private discountStatusField As DiscountStatusEnum
        
        ''' <summary>
        ''' Message text from the service that callers must check themselves.
        ''' </summary>
        Private exceptionMessageField As String
        
        Public Property SubscriptionGUID() As String
            Get
                Return Me.subscriptionGUIDField
            End Get
            Set
                Me.subscriptionGUIDField = value
            End Set
        End Property
        
        Public Property SubscriberGUID() As String
            Get
                Return Me.subscriberGUIDField
            End Get
            Set
                Me.subscriberGUIDField = value
            End Set
        End Property
        
        Public Property SubscriberStatus() As SubscriberStatusEnum
            Get
                Return Me.subscriberStatusField
            End Get
            Set
                Me.subscriberStatusField = value
            End Set
        End Property
        
        Public Property DateStarted() As Date
            Get
                Return Me.dateStartedField
            End Get
            Set
                Me.dateStartedField = value
            End Set
        End Property
        
        Public Property DateExpiration() As Date
            Get
                Return Me.dateExpirationField
            End Get
            Set
                Me.dateExpirationField = value
            End Set
        End Property
        
        Public Property MaximumSubscribers() As Integer
            Get
                Return Me.maximumSubscribersField
            End Get
            Set
                Me.maximumSubscribersField = value
            End Set
        End Property
        
        Public Property SubscriptionStatus() As SubscriptionStatusEnum
            Get
                Return Me.subscriptionStatusField
            End Get
            Set
                Me.subscriptionStatusField = value
            End Set
        End Property
        
        Public Property DiscountStatus() As DiscountStatusEnum
            Get
                Return Me.discountStatusField
            End Get
            Set
                Me.discountStatusField = value
            End Set
        End Property
        
        Public Property ExceptionMessage() As String
            Get
                Return Me.exceptionMessageField
            End Get
            Set
                Me.exceptionMessageField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply shape for CreateSubscriber. Its field set is identical to UpdateSubscriberResponse,
    ''' but the two are separate types, so a value of one cannot be cast to the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://surveygold.com/PlusSubscriptionService")>  _
    Public Class CreateSubscriberResponse
        
        Private subscriptionGUIDField As String
        
        Private subscriberGUIDField As String
        
        ''' <summary>
        ''' An omitted element leaves AwaitingActivation here, the enum's first member.
        ''' </summary>
        Private subscriberStatusField As SubscriberStatusEnum
        
        Private dateStartedField As Date
        
        Private dateExpirationField As Date
        
        Private maximumSubscribersField As Integer
        
        Private subscriptionStatusField As SubscriptionStatusEnum
        
        Private discountStatusField As DiscountStatusEnum
        
        Private upgradeFromVersionField As Integer
        
        ''' <summary>
        ''' As in the other replies, this text is carried through without being acted on by the
        ''' client.
        ''' </summary>
        Private exceptionMessageField As String
        
        Public Property SubscriptionGUID() As String
            Get
                Return Me.subscriptionGUIDField
            End Get
            Set
                Me.subscriptionGUIDField = value
            End Set
        End Property
        
        Public Property SubscriberGUID() As String
            Get
                Return Me.subscriberGUIDField
            End Get
            Set
                Me.subscriberGUIDField = value
            End Set
        End Property
        
        Public Property SubscriberStatus() As SubscriberStatusEnum
            Get
                Return Me.subscriberStatusField
            End Get
            Set
                Me.subscriberStatusField = value
            End Set
        End Property
        
        Public Property DateStarted() As Date
            Get
                Return Me.dateStartedField
            End Get
            Set
                Me.dateStartedField = value
            End Set
        End Property
        
        Public Property DateExpiration() As Date
            Get
                Return Me.dateExpirationField
            End Get
            Set
                Me.dateExpirationField = value
            End Set
        End Property
        
        Public Property MaximumSubscribers() As Integer
            Get
                Return Me.maximumSubscribersField
            End Get
            Set
                Me.maximumSubscribersField = value
            End Set
        End Property
        
        Public Property SubscriptionStatus() As SubscriptionStatusEnum
            Get
                Return Me.subscriptionStatusField
            End Get
            Set
                Me.subscriptionStatusField = value
            End Set
        End Property
        
        Public Property DiscountStatus() As DiscountStatusEnum
            Get
                Return Me.discountStatusField
            End Get
            Set
                Me.discountStatusField = value
            End Set
        End Property
        
        Public Property UpgradeFromVersion() As Integer
            Get
                Return Me.upgradeFromVersionField
            End Get
            Set
                Me.upgradeFromVersionField = value
            End Set
        End Property
        
        Public Property ExceptionMessage() As String
            Get
                Return Me.exceptionMessageField
            End Get
            Set
                Me.exceptionMessageField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion args for UpdateSubscriberAsync. The base class supplies Error, Cancelled
    ''' and UserState, and this class adds only the typed Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class UpdateSubscriberCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw Invoke results array; only element zero is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the client's completion handler, can
        ''' build these args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As UpdateSubscriberResponse
            Get
                ' Throws a TargetInvocationException wrapping Error when the call failed, or an
                ' InvalidOperationException when it was cancelled. Reading Result is therefore
                ' unsafe without first checking Error and Cancelled or catching.
                Me.RaiseExceptionIfNecessary
                ' Only reached after a successful call, when element zero holds the deserialized
                ' reply.
                Return CType(Me.results(0),UpdateSubscriberResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion args for CreateSubscriberAsync, built only by the client's completion
    ''' handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CreateSubscriberCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As CreateSubscriberResponse
            Get
                ' Rethrows a failure or cancellation before any cast is attempted.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),CreateSubscriberResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion args for ActivateTrialAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ActivateTrialCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ActivateTrialResponse
            Get
                ' The same guard as the other Result properties: errors surface here, not at the
                ' Async call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ActivateTrialResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Typed completion args for ProfileClientAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ProfileClientCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As ProfileClientResponse
            Get
                ' Throws when Error is set or the call was cancelled, so handlers should test
                ' those first.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),ProfileClientResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Handler signature for ActivateTrialCompleted. The sender is the client instance that raised
    ''' the event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub ActivateTrialCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateTrialCompletedEventArgs)
    
    ''' <summary>
    ''' Handler signature for CreateSubscriberCompleted. The sender is the raising client.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub CreateSubscriberCompletedEventHandler(ByVal sender As Object, ByVal e As CreateSubscriberCompletedEventArgs)
    
    ''' <summary>
    ''' The XML serializer writes and reads these members by name, so each name is the exact text on
    ''' the wire. Renaming a member breaks any reply that uses the old text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://surveygold.com/PlusSubscriptionService")>  _
    Public Enum DiscountStatusEnum
        
        ''' <summary>
        ''' The first member, so it has value zero and is the default when a reply omits the
        ''' discount element.
        ''' </summary>
        NoEligibility
        
        NonProfitPermanentEligibility
        
        NonProfitAnnualProofOfEligibilityRequired
        
        AcademicPermanentEligibility
        
        AcademicAnnualProofOfEligibilityRequired
        
        PromotionalEligibility
    End Enum
    
    ''' <summary>
    ''' Handler signature for ProfileClientCompleted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub ProfileClientCompletedEventHandler(ByVal sender As Object, ByVal e As ProfileClientCompletedEventArgs)
    
    ''' <summary>
    ''' Only ProfileClientResponse uses this enum.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://surveygold.com/PlusSubscriptionService")>  _
    Public Enum RenewalPeriodEnum
        
        ''' <summary>
        ''' Value zero and the default when the element is missing. Its spelling must match the wire
        ''' text exactly.
        ''' </summary>
        RenewalPeriodInActive
        
        RenewalPeriodActive
    End Enum
    
    ''' <summary>
    ''' Values run from 0 to 3 in declaration order, so any numeric comparison depends on that order
    ''' staying as it is.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://surveygold.com/PlusSubscriptionService")>  _
    Public Enum SubscriberStatusEnum
        
        ''' <summary>
        ''' Zero and therefore the default for every SubscriberStatus property.
        ''' </summary>
        AwaitingActivation
        
        Activated
        
        DeactivatedByGroupLicenseManager
        
        DeactivatedByPlusSystemManager
    End Enum
    
    ''' <summary>
    ''' Values run from 0 to 5 in declaration order. Both the trial and the paid states are listed,
    ''' so AwaitingActivation (0) is what a reply without the element yields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.42"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://surveygold.com/PlusSubscriptionService")>  _
    Public Enum SubscriptionStatusEnum
        
        ''' <summary>
        ''' This shares its name with SubscriberStatusEnum.AwaitingActivation, but the two belong to
        ''' different enums and cannot be compared directly.
        ''' </summary>
        AwaitingActivation
        
        TrialActivated
        
        TrialExpired
        
        Activated
        
        Expired
        
        SuspendedByPlusManager
    End Enum
    
    ''' <summary>
    ''' Handler signature for UpdateSubscriberCompleted. The sender is the client that raised it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.42")>  _
    Public Delegate Sub UpdateSubscriberCompletedEventHandler(ByVal sender As Object, ByVal e As UpdateSubscriberCompletedEventArgs)
    
End Namespace
