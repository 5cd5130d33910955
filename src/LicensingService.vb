''' <summary>
''' The licensing service: hands clients their subscription records, with the values of the Plus
''' subscription server's reply. When that server can't be reached or fails, the client gets the
''' "nothing known yet" record with PlusConnectionMade False and the failure's message.
''' </summary>
Public Class LicensingService
	Inherits WebService

	''' <summary>
	''' The Plus server's reply is copied field by field into the client-facing type. Any exception
	''' from creating the client or making the call sends control to the catch block. That block
	''' sets only the message, so every other field is whatever the parameterless constructor gives.
	''' </summary>
	<WebMethod()> _
	Public Function ProfileClient(ByVal vstrSubscriberGUID As String, _
					ByVal vstrClientGUID As String, _
					ByVal vstrClientEdition As String, _
					ByVal vstrClientVersion As String, _
					ByVal vlngRespondentCount As Integer, _
					ByVal vdtmDateMostRecentRespondent As Date) As ClientProfileClientResponse

		Dim objResponse As ClientProfileClientResponse

		Try
			Dim objReply As SGPlusServer.ProfileClientResponse = New SGPlusServer.PlusSubscriptionService().ProfileClient(vstrSubscriberGUID, _
				vstrClientGUID, vstrClientEdition, vstrClientVersion, vlngRespondentCount, vdtmDateMostRecentRespondent)
			' The constructor takes these values by position, and several of them are strings of
			' the same kind, such as the GUIDs. A change to its parameter order would therefore
			' still compile while putting values into the wrong fields.
			objResponse = New ClientProfileClientResponse(objReply.SubscriberGUID, objReply.ClientGUID, objReply.SubscriberName, _
				objReply.EmailAddress, objReply.PhoneNumber, objReply.ClientEdition, objReply.ClientVersion, _
				objReply.RespondentCount, objReply.DateMostRecentRespondent, objReply.SubscriberStatus, _
				objReply.RegistrationName, objReply.RegistrationNumber, objReply.SubscriptionGUID, _
				objReply.MaximumSubscribers, objReply.DateStarted, objReply.DateExpiration, _
				objReply.SubscriptionStatus, objReply.RenewalPeriodActive, objReply.DiscountStatus, _
				objReply.UpgradeFromVersion)
			' The server's own message is passed on even when the call succeeds. True with a
			' non-empty message means the Plus server answered but reported a problem, such as an
			' unknown subscriber. Callers must check both fields.
			objResponse.ExceptionMessage = objReply.ExceptionMessage
			objResponse.PlusConnectionMade = True
		Catch ex As Exception
			objResponse = New ClientProfileClientResponse()
			objResponse.ExceptionMessage = ex.Message
		End Try

		Return objResponse

	End Function

	<WebMethod()> _
	Public Function UpdateSubscriber(ByVal vstrSubscriberGUID As String, _
					ByVal vstrSubscriberName As String, _
					ByVal vstrEmailAddress As String, _
					ByVal vstrPhoneNumber As String) As ClientUpdateSubscriberResponse

		' This follows the same pattern as ProfileClient. The reply carries only subscription
		' fields, so the new name, e-mail and phone number are not echoed back to the client.
		Dim objResponse As ClientUpdateSubscriberResponse

		Try
			Dim objReply As SGPlusServer.UpdateSubscriberResponse = New SGPlusServer.PlusSubscriptionService().UpdateSubscriber(vstrSubscriberGUID, _
				vstrSubscriberName, vstrEmailAddress, vstrPhoneNumber)
			objResponse = New ClientUpdateSubscriberResponse(objReply.SubscriptionGUID, objReply.SubscriberGUID, _
				objReply.SubscriberStatus, objReply.DateStarted, objReply.DateExpiration, objReply.MaximumSubscribers, _
				objReply.SubscriptionStatus, objReply.DiscountStatus, objReply.UpgradeFromVersion)
			objResponse.ExceptionMessage = objReply.ExceptionMessage
			objResponse.PlusConnectionMade = True
		Catch ex As Exception
			' This is reached on any exception. As in ProfileClient, only the message is set.
			objResponse = New ClientUpdateSubscriberResponse()
			objResponse.ExceptionMessage = ex.Message
		End Try

		Return objResponse

	End Function

End Class
