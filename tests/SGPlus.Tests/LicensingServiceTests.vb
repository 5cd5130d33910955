''' <summary>
''' The back end's two web methods: through its .asmx as host/serve runs it, and in this process
''' for the Plus server's failures.
''' </summary>
<Collection("Plus server setting")>
Public Class LicensingServiceTests

	''' <summary>
	''' ASP.NET web services without a Namespace attribute use this default namespace. Both the
	''' SOAPAction header and the element lookups in Value depend on it, so it must match the hosted
	''' service.
	''' </summary>
	Private Const mstrServiceNamespace As String = "http://tempuri.org/"

	''' <summary>
	''' This client takes its Url from configuration. CallHostedService also uses that Url to find
	''' the host of the back end.
	''' </summary>
	Private ReadOnly mobjPlusServer As New SGPlusServer.PlusSubscriptionService()

	<Fact>
	Public Sub ProfileClientAnswersThePlusServersRecord()
		' The subscriber is created directly on the Plus server. The hosted back end then finds it
		' there when it forwards the call.
		Dim objCreated As SGPlusServer.CreateSubscriberResponse = mobjPlusServer.CreateSubscriber("Ann Lee", "ann@example.org", "555-0101")

		Dim xmlResult As XElement = CallHostedService("ProfileClient", _
			<ProfileClient xmlns="http://tempuri.org/">
				<vstrSubscriberGUID><%= objCreated.SubscriberGUID %></vstrSubscriberGUID>
				<vstrClientGUID>client-1</vstrClientGUID>
				<vstrClientEdition>Pro</vstrClientEdition>
				<vstrClientVersion>5.1</vstrClientVersion>
				<vlngRespondentCount>42</vlngRespondentCount>
				<vdtmDateMostRecentRespondent>2026-11-30T00:00:00</vdtmDateMostRecentRespondent>
			</ProfileClient>)

		' XML serialization writes booleans in lowercase and enums by member name. That is why
		' every value here is compared as text.
		Assert.Equal("true", Value(xmlResult, "PlusConnectionMade"))
		Assert.Equal(objCreated.SubscriptionGUID, Value(xmlResult, "SubscriptionGUID"))
		Assert.Equal("Ann Lee", Value(xmlResult, "SubscriberName"))
		Assert.Equal("client-1", Value(xmlResult, "ClientGUID"))
		Assert.Equal("42", Value(xmlResult, "RespondentCount"))
		Assert.Equal("AwaitingActivation", Value(xmlResult, "SubscriptionStatus"))
	End Sub

	<Fact>
	Public Sub UpdateSubscriberAnswersThePlusServersSubscription()
		Dim objCreated As SGPlusServer.CreateSubscriberResponse = mobjPlusServer.CreateSubscriber("Ann Lee", "ann@example.org", "555-0101")

		Dim xmlResult As XElement = CallHostedService("UpdateSubscriber", _
			<UpdateSubscriber xmlns="http://tempuri.org/">
				<vstrSubscriberGUID><%= objCreated.SubscriberGUID %></vstrSubscriberGUID>
				<vstrSubscriberName>Ann Park</vstrSubscriberName>
				<vstrEmailAddress>park@example.org</vstrEmailAddress>
				<vstrPhoneNumber>555-0102</vstrPhoneNumber>
			</UpdateSubscriber>)

		Assert.Equal("true", Value(xmlResult, "PlusConnectionMade"))
		Assert.Equal(objCreated.SubscriberGUID, Value(xmlResult, "SubscriberGUID"))
		Assert.Equal(objCreated.SubscriptionGUID, Value(xmlResult, "SubscriptionGUID"))
		Assert.Equal("NoEligibility", Value(xmlResult, "DiscountStatus"))
		' The back end's reply does not echo the name. Reading the record back through the Plus
		' server is what proves the update was stored.
		Assert.Equal("Ann Park", mobjPlusServer.ProfileClient(objCreated.SubscriberGUID, "client-1", "Pro", "5.1", 0, DateTime.Today).SubscriberName)
	End Sub

	<Fact>
	Public Sub APlusServerMessageIsHandedOnWithTheConnection()
		' This runs in-process. The unknown GUID makes the Plus server answer with a message
		' instead of failing, so the connection still counts as made.
		Dim objResponse As ClientUpdateSubscriberResponse = New LicensingService().UpdateSubscriber("no-such-subscriber", "Ann Park", "park@example.org", "555-0102")

		Assert.True(objResponse.PlusConnectionMade)
		Assert.Contains("no-such-subscriber", objResponse.ExceptionMessage)
	End Sub

	<Fact>
	Public Sub AnUnreachablePlusServerAnswersTheDefaultRecord()
		' The original setting is saved so Finally can restore it. Other tests in the collection
		' read this setting.
		Dim strSetting As String = Configuration.ConfigurationManager.AppSettings("SGPlusServer.PlusSubscriptionService")
		' Nothing is expected to listen on loopback port 9. The client call should then throw,
		' which sends ProfileClient down its catch path.
		TestConfiguration.SetPlusServerUrl("http://127.0.0.1:9/PlusSubscriptionService.asmx")
		Try
			Dim objResponse As ClientProfileClientResponse = New LicensingService().ProfileClient("no-such-subscriber", "client-1", "Pro", "5.1", 42, DateTime.Today)

			Assert.False(objResponse.PlusConnectionMade)
			Assert.False(String.IsNullOrEmpty(objResponse.ExceptionMessage))
			Assert.Equal("", objResponse.SubscriberGUID)
			Assert.Equal(0, objResponse.RespondentCount)
		Finally
			TestConfiguration.SetPlusServerUrl(strSetting)
		End Try
	End Sub

	' Posts a SOAP 1.1 call to the back end's .asmx, at the stand-in's host, and answers its result.
	Private Function CallHostedService(ByVal strMethod As String, ByVal xmlCall As XElement) As XElement
		Dim objAddress As New Uri(New Uri(mobjPlusServer.Url), "/SGPlus/LicensingService.asmx")
		Using objClient As New Net.WebClient()
			objClient.Headers("Content-Type") = "text/xml; charset=utf-8"
			objClient.Headers("SOAPAction") = """" & mstrServiceNamespace & strMethod & """"
			Dim xmlEnvelope As XElement = <soap:Envelope xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/"><soap:Body><%= xmlCall %></soap:Body></soap:Envelope>
			' The result element is named after the method plus "Result", in the service
			' namespace. Single throws if there is none, for example on a SOAP fault, so the test
			' fails there.
			Return XElement.Parse(objClient.UploadString(objAddress, xmlEnvelope.ToString())).Descendants(XName.Get(strMethod & "Result", mstrServiceNamespace)).Single()
		End Using
	End Function

	Private Shared Function Value(ByVal xmlResult As XElement, ByVal strName As String) As String
		' Element gives Nothing for a missing child. Reading Value then throws, so a field absent
		' from the reply fails the test instead of comparing.
		Return xmlResult.Element(XName.Get(strName, mstrServiceNamespace)).Value
	End Function

End Class
