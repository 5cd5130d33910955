''' <summary>
''' STAND-IN for the outside Plus subscription server, which can't be had here. It answers the
''' four calls of SGPlusServer.PlusSubscriptionService from subscribers kept in memory. It stands in
''' for a licence server too, so it never activates anything: ActivateTrial always refuses.
''' </summary>
<WebService([Namespace]:="http://surveygold.com/PlusSubscriptionService")> _
Public Class PlusSubscriptionService
	Inherits WebService

	' Each subscriber's whole record, by SubscriberGUID.
	Private Shared ReadOnly mcolSubscribers As New Dictionary(Of String, SGPlusServer.ProfileClientResponse)

	<WebMethod()> _
	Public Function CreateSubscriber(ByVal vstrSubscriberName As String, ByVal vstrEmailAddress As String, ByVal vstrPhoneNumber As String) As SGPlusServer.CreateSubscriberResponse
		Dim objRecord As New SGPlusServer.ProfileClientResponse()
		objRecord.SubscriberGUID = Guid.NewGuid().ToString()
		objRecord.SubscriptionGUID = Guid.NewGuid().ToString()
		objRecord.SubscriberName = vstrSubscriberName
		objRecord.EmailAddress = vstrEmailAddress
		objRecord.PhoneNumber = vstrPhoneNumber
		objRecord.SubscriberStatus = SGPlusServer.SubscriberStatusEnum.AwaitingActivation
		objRecord.SubscriptionStatus = SGPlusServer.SubscriptionStatusEnum.AwaitingActivation
		objRecord.DiscountStatus = SGPlusServer.DiscountStatusEnum.NoEligibility
		objRecord.DateStarted = DateTime.Today
		objRecord.DateExpiration = DateTime.Today
		objRecord.DateMostRecentRespondent = DateTime.Today
		SyncLock mcolSubscribers
			mcolSubscribers.Add(objRecord.SubscriberGUID, objRecord)
			Return Answer(Of SGPlusServer.CreateSubscriberResponse)(objRecord, Nothing)
		End SyncLock
	End Function

	<WebMethod()> _
	Public Function UpdateSubscriber(ByVal vstrSubscriberGUID As String, ByVal vstrSubscriberName As String, ByVal vstrEmailAddress As String, ByVal vstrPhoneNumber As String) As SGPlusServer.UpdateSubscriberResponse
		SyncLock mcolSubscribers
			Dim objRecord As SGPlusServer.ProfileClientResponse = Nothing
			If Not mcolSubscribers.TryGetValue(vstrSubscriberGUID, objRecord) Then Return Unknown(Of SGPlusServer.UpdateSubscriberResponse)(vstrSubscriberGUID)
			objRecord.SubscriberName = vstrSubscriberName
			objRecord.EmailAddress = vstrEmailAddress
			objRecord.PhoneNumber = vstrPhoneNumber
			Return Answer(Of SGPlusServer.UpdateSubscriberResponse)(objRecord, Nothing)
		End SyncLock
	End Function

	<WebMethod()> _
	Public Function ActivateTrial(ByVal vstrSubscriberGUID As String) As SGPlusServer.ActivateTrialResponse
		SyncLock mcolSubscribers
			Dim objRecord As SGPlusServer.ProfileClientResponse = Nothing
			If Not mcolSubscribers.TryGetValue(vstrSubscriberGUID, objRecord) Then Return Unknown(Of SGPlusServer.ActivateTrialResponse)(vstrSubscriberGUID)
			Return Answer(Of SGPlusServer.ActivateTrialResponse)(objRecord, "The trial was refused: this stand-in activates no trial.")
		End SyncLock
	End Function

	<WebMethod()> _
	Public Function ProfileClient(ByVal vstrSubscriberGUID As String, ByVal vstrClientGUID As String, ByVal vstrClientEdition As String, ByVal vstrClientVersion As String, ByVal vlngRespondentCount As Integer, ByVal vdtmDateMostRecentRespondent As Date) As SGPlusServer.ProfileClientResponse
		SyncLock mcolSubscribers
			Dim objRecord As SGPlusServer.ProfileClientResponse = Nothing
			If Not mcolSubscribers.TryGetValue(vstrSubscriberGUID, objRecord) Then Return Unknown(Of SGPlusServer.ProfileClientResponse)(vstrSubscriberGUID)
			objRecord.ClientGUID = vstrClientGUID
			objRecord.ClientEdition = vstrClientEdition
			objRecord.ClientVersion = vstrClientVersion
			objRecord.RespondentCount = vlngRespondentCount
			objRecord.DateMostRecentRespondent = vdtmDateMostRecentRespondent
			Return Answer(Of SGPlusServer.ProfileClientResponse)(objRecord, Nothing)
		End SyncLock
	End Function

	' A reply of type T holding the record's values of the same names, and the message given.
	Private Shared Function Answer(Of T As New)(ByVal objRecord As SGPlusServer.ProfileClientResponse, ByVal strExceptionMessage As String) As T
		Dim objAnswer As Object = New T()
		For Each objProperty As Reflection.PropertyInfo In GetType(T).GetProperties()
			objProperty.SetValue(objAnswer, GetType(SGPlusServer.ProfileClientResponse).GetProperty(objProperty.Name).GetValue(objRecord, Nothing), Nothing)
		Next
		objAnswer.ExceptionMessage = strExceptionMessage
		Return objAnswer
	End Function

	Private Shared Function Unknown(Of T As New)(ByVal vstrSubscriberGUID As String) As T
		Dim objAnswer As Object = New T()
		objAnswer.ExceptionMessage = "Unknown subscriber: " & vstrSubscriberGUID
		Return objAnswer
	End Function

End Class
