''' <summary>
''' The four calls of the Plus server's client, against the stand-in served by host/serve.
''' </summary>
<Collection("Plus server setting")>
Public Class PlusSubscriptionServiceTests

	''' <summary>
	''' xUnit builds a new class instance for each test. A Url changed on this client therefore
	''' affects only the test that changes it.
	''' </summary>
	Private ReadOnly mobjService As New SGPlusServer.PlusSubscriptionService()

	<Fact>
	Public Sub CreateSubscriberAnswersANewUnpaidSubscription()
		Dim objReply As SGPlusServer.CreateSubscriberResponse = mobjService.CreateSubscriber("Ann Lee", "ann@example.org", "555-0101")

		Assert.True(Guid.TryParse(objReply.SubscriberGUID, Nothing))
		Assert.True(Guid.TryParse(objReply.SubscriptionGUID, Nothing))
		Assert.Equal(SGPlusServer.SubscriberStatusEnum.AwaitingActivation, objReply.SubscriberStatus)
		Assert.Equal(SGPlusServer.SubscriptionStatusEnum.AwaitingActivation, objReply.SubscriptionStatus)
		Assert.Equal(SGPlusServer.DiscountStatusEnum.NoEligibility, objReply.DiscountStatus)
		' Only the date part is compared, so any time of day in the reply does not matter.
		Assert.Equal(DateTime.Today, objReply.DateExpiration.Date)
		' A successful call carries no message at all, which is why this checks for Null rather
		' than an empty string.
		Assert.Null(objReply.ExceptionMessage)
	End Sub

	<Fact>
	Public Sub UpdateSubscriberChangesTheStoredDetails()
		Dim objCreated As SGPlusServer.CreateSubscriberResponse = mobjService.CreateSubscriber("Ann Lee", "ann@example.org", "555-0101")

		Dim objReply As SGPlusServer.UpdateSubscriberResponse = mobjService.UpdateSubscriber(objCreated.SubscriberGUID, "Ann Park", "park@example.org", "555-0102")

		Assert.Equal(objCreated.SubscriptionGUID, objReply.SubscriptionGUID)
		Assert.Null(objReply.ExceptionMessage)
		' ProfileClient serves here as the read-back, because it answers the whole stored record.
		' It also overwrites the client fields, but this test does not check those.
		Dim objProfile As SGPlusServer.ProfileClientResponse = mobjService.ProfileClient(objCreated.SubscriberGUID, "client-1", "Pro", "5.1", 0, DateTime.Today)
		Assert.Equal("Ann Park", objProfile.SubscriberName)
		Assert.Equal("park@example.org", objProfile.EmailAddress)
		Assert.Equal("555-0102", objProfile.PhoneNumber)
	End Sub

	<Fact>
	Public Sub ActivateTrialIsRefused()
		Dim objCreated As SGPlusServer.CreateSubscriberResponse = mobjService.CreateSubscriber("Ann Lee", "ann@example.org", "555-0101")

		Dim objReply As SGPlusServer.ActivateTrialResponse = mobjService.ActivateTrial(objCreated.SubscriberGUID)

		Assert.Contains("refused", objReply.ExceptionMessage)
		Assert.Equal(objCreated.SubscriberGUID, objReply.SubscriberGUID)
		' The refusal leaves the subscription in the state CreateSubscriber gave it.
		Assert.Equal(SGPlusServer.SubscriptionStatusEnum.AwaitingActivation, objReply.SubscriptionStatus)
	End Sub

	<Fact>
	Public Sub ProfileClientAnswersTheWholeStoredRecord()
		Dim objCreated As SGPlusServer.CreateSubscriberResponse = mobjService.CreateSubscriber("Ann Lee", "ann@example.org", "555-0101")

		Dim objReply As SGPlusServer.ProfileClientResponse = mobjService.ProfileClient(objCreated.SubscriberGUID, "client-1", "Pro", "5.1", 42, New Date(2026, 11, 30))

		Assert.Equal("Ann Lee", objReply.SubscriberName)
		Assert.Equal(objCreated.SubscriptionGUID, objReply.SubscriptionGUID)
		Assert.Equal("client-1", objReply.ClientGUID)
		Assert.Equal("Pro", objReply.ClientEdition)
		Assert.Equal("5.1", objReply.ClientVersion)
		Assert.Equal(42, objReply.RespondentCount)
		' This also checks that the date comes back as the same value after travelling through
		' SOAP.
		Assert.Equal(New Date(2026, 11, 30), objReply.DateMostRecentRespondent)
	End Sub

	<Fact>
	Public Sub ProfileClientAsyncRaisesCompletedWithTheResult()
		Dim objCreated As SGPlusServer.CreateSubscriberResponse = mobjService.CreateSubscriber("Ann Lee", "ann@example.org", "555-0101")
		Dim objArgs As SGPlusServer.ProfileClientCompletedEventArgs = Nothing
		Dim objDone As New Threading.ManualResetEvent(False)
		' The handler may run on another thread. The ManualResetEvent lets the test thread wait
		' for it, and objArgs is read only after WaitOne returns True.
		AddHandler mobjService.ProfileClientCompleted, Sub(sender, e)
			objArgs = e
			objDone.Set()
		End Sub

		' The last argument is user state. It is handed back unchanged in the completed event's
		' arguments.
		mobjService.ProfileClientAsync(objCreated.SubscriberGUID, "client-2", "Lite", "5.2", 3, DateTime.Today, "state")

		' A 60-second bound makes a hung call fail the test instead of blocking the run.
		Assert.True(objDone.WaitOne(60000))
		Assert.Null(objArgs.Error)
		Assert.Equal("state", objArgs.UserState)
		Assert.Equal("client-2", objArgs.Result.ClientGUID)
	End Sub

	<Fact>
	Public Sub ProfileClientAsyncToAnUnreachableServerSetsError()
		Dim objArgs As SGPlusServer.ProfileClientCompletedEventArgs = Nothing
		Dim objDone As New Threading.ManualResetEvent(False)
		' Only this instance's Url is changed. The configured setting is left alone.
		mobjService.Url = "http://127.0.0.1:9/PlusSubscriptionService.asmx"
		AddHandler mobjService.ProfileClientCompleted, Sub(sender, e)
			objArgs = e
			objDone.Set()
		End Sub

		mobjService.ProfileClientAsync("no-such-subscriber", "client-2", "Lite", "5.2", 3, DateTime.Today, Nothing)

		Assert.True(objDone.WaitOne(60000))
		' An asynchronous call does not throw its failure. The failure arrives in Error instead.
		Assert.IsType(Of Net.WebException)(objArgs.Error)
		' When Error is set, reading Result throws TargetInvocationException, which wraps the
		' failure. The lambda defers the read so that Assert.Throws can catch it.
		Assert.Throws(Of Reflection.TargetInvocationException)(Function() objArgs.Result)
	End Sub

End Class
