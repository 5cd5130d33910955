''' <summary>
''' Holds one client's subscriber and subscription profile as plain settable values, with status
''' fields typed by enums from SGPlusServer and no behaviour beyond storage. There are two ways to
''' fill it. The parameterized constructor takes twenty values and routes each one through its
''' public property setter. The default constructor writes the backing fields directly, using empty
''' strings, zero, today's date and a fixed starting member of each status enum. PlusConnectionMade
''' and ExceptionMessage are not constructor parameters, so after construction they change only
''' through their properties.
''' </summary>
Public Class ClientProfileClientResponse

#Region " Class Member Declarations "

	''' <summary>
	''' The fields from here to mintSubscriberStatus describe the subscriber and client, and the
	''' first block of the parameterized constructor fills them.
	''' </summary>
	Private mstrSubscriberGUID As String
	Private mstrClientGUID As String
	Private mstrSubscriberName As String
	Private mstrEmailAddress As String
	Private mstrPhoneNumber As String
	Private mstrClientEdition As String
	Private mstrClientVersion As String
	''' <summary>
	''' Declared as a 32-bit Integer despite its prefix, and its property and constructor parameter
	''' are Integer too, so the count cannot exceed Integer.MaxValue.
	''' </summary>
	Private mlngRespondentCount As Integer
	Private mdtmDateMostRecentRespondent As Date
	Private mintSubscriberStatus As SGPlusServer.SubscriberStatusEnum

	''' <summary>
	''' The fields from here down describe the subscription, and the second block of the
	''' parameterized constructor fills them, apart from the two fields set separately.
	''' </summary>
	Private mstrRegistrationName As String
	Private mstrRegistrationNumber As String
	Private mstrSubscriptionGUID As String
	Private mintMaximumSubscribers As Integer
	Private mdtDateStarted As Date
	Private mdtDateExpiration As Date
	Private mintSubscriptionStatus As SGPlusServer.SubscriptionStatusEnum
	Private mintRenewalPeriodActive As SGPlusServer.RenewalPeriodEnum
	''' <summary>
	''' Both constructors start this at False regardless of arguments, so only the
	''' PlusConnectionMade setter can make it True.
	''' </summary>
	Private mblnPlusConnectionMade As Boolean
	Private mintDiscountStatus As SGPlusServer.DiscountStatusEnum
	Private mintUpgradeFromVersion As Integer
	Private mstrExceptionMessage As String

#End Region

#Region " Property Exposure "

	Public Property SubscriberGUID() As String
		Get
			' Each getter returns its value by assigning to the property name, which acts as VB's
			' implicit return variable. Setters store whatever they are given with no checks, so
			' empty strings, Nothing and any enum value pass through unchanged.
			SubscriberGUID = mstrSubscriberGUID
		End Get
		Set(ByVal Value As String)
			mstrSubscriberGUID = Value
		End Set
	End Property
	Public Property ClientGUID() As String
		Get
			ClientGUID = mstrClientGUID
		End Get
		Set(ByVal Value As String)
			mstrClientGUID = Value
		End Set
	End Property
	Public Property SubscriberName() As String
		Get
			SubscriberName = mstrSubscriberName
		End Get
		Set(ByVal Value As String)
			mstrSubscriberName = Value
		End Set
	End Property
	Public Property EmailAddress() As String
		Get
			EmailAddress = mstrEmailAddress
		End Get
		Set(ByVal Value As String)
			mstrEmailAddress = Value
		End Set
	End Property
	Public Property PhoneNumber() As String
		Get
			PhoneNumber = mstrPhoneNumber
		End Get
		Set(ByVal Value As String)
			mstrPhoneNumber = Value
		End Set
	End Property
	Public Property ClientEdition() As String
		Get
			ClientEdition = mstrClientEdition
		End Get
		Set(ByVal Value As String)
			mstrClientEdition = Value
		End Set
	End Property
	Public Property ClientVersion() As String
		Get
			ClientVersion = mstrClientVersion
		End Get
		Set(ByVal Value As String)
			mstrClientVersion = Value
		End Set
	End Property
	Public Property RespondentCount() As Integer
		Get
			RespondentCount = mlngRespondentCount
		End Get
		Set(ByVal Value As Integer)
			mlngRespondentCount = Value
		End Set
	End Property
	Public Property DateMostRecentRespondent() As Date
		Get
			DateMostRecentRespondent = mdtmDateMostRecentRespondent
		End Get
		Set(ByVal Value As Date)
			mdtmDateMostRecentRespondent = Value
		End Set
	End Property
	Public Property SubscriberStatus() As SGPlusServer.SubscriberStatusEnum
		Get
			SubscriberStatus = mintSubscriberStatus
		End Get
		Set(ByVal Value As SGPlusServer.SubscriberStatusEnum)
			mintSubscriberStatus = Value
		End Set
	End Property
	Public Property RegistrationName() As String
		Get
			RegistrationName = mstrRegistrationName
		End Get
		Set(ByVal Value As String)
			mstrRegistrationName = Value
		End Set
	End Property
	Public Property RegistrationNumber() As String
		Get
			RegistrationNumber = mstrRegistrationNumber
		End Get
		Set(ByVal Value As String)
			mstrRegistrationNumber = Value
		End Set
	End Property
	Public Property SubscriptionGUID() As String
		Get
			SubscriptionGUID = mstrSubscriptionGUID
		End Get
		Set(ByVal Value As String)
			mstrSubscriptionGUID = Value
		End Set
	End Property
	Public Property MaximumSubscribers() As Integer
		Get
			MaximumSubscribers = mintMaximumSubscribers
		End Get
		Set(ByVal Value As Integer)
			mintMaximumSubscribers = Value
		End Set
	End Property
	Public Property DateStarted() As Date
		Get
			DateStarted = mdtDateStarted
		End Get
		Set(ByVal Value As Date)
			mdtDateStarted = Value
		End Set
	End Property
	''' <summary>
	''' Nothing ties this to DateStarted, so an expiration earlier than the start date is stored as
	''' given.
	''' </summary>
	Public Property DateExpiration() As Date
		Get
			DateExpiration = mdtDateExpiration
		End Get
		Set(ByVal Value As Date)
			mdtDateExpiration = Value
		End Set
	End Property
	Public Property SubscriptionStatus() As SGPlusServer.SubscriptionStatusEnum
		Get
			SubscriptionStatus = mintSubscriptionStatus
		End Get
		Set(ByVal Value As SGPlusServer.SubscriptionStatusEnum)
			mintSubscriptionStatus = Value
		End Set
	End Property
	Public Property RenewalPeriodActive() As SGPlusServer.RenewalPeriodEnum
		Get
			RenewalPeriodActive = mintRenewalPeriodActive
		End Get
		Set(ByVal Value As SGPlusServer.RenewalPeriodEnum)
			mintRenewalPeriodActive = Value
		End Set
	End Property
	Public Property PlusConnectionMade() As Boolean
		Get
			PlusConnectionMade = mblnPlusConnectionMade
		End Get
		Set(ByVal Value As Boolean)
			mblnPlusConnectionMade = Value
		End Set
	End Property
	Public Property DiscountStatus() As SGPlusServer.DiscountStatusEnum
		Get
			DiscountStatus = mintDiscountStatus
		End Get
		Set(ByVal Value As SGPlusServer.DiscountStatusEnum)
			mintDiscountStatus = Value
		End Set
	End Property
	Public Property UpgradeFromVersion() As Integer
		Get
			UpgradeFromVersion = mintUpgradeFromVersion
		End Get
		Set(ByVal Value As Integer)
			mintUpgradeFromVersion = Value
		End Set
	End Property
	Public Property ExceptionMessage() As String
		Get
			ExceptionMessage = mstrExceptionMessage
		End Get
		Set(ByVal Value As String)
			mstrExceptionMessage = Value
		End Set
	End Property

#End Region

#Region " Constructors "

	''' <summary>
	''' Copies each argument through the matching property setter rather than the field. Because
	''' every setter only assigns, the result is the same as writing the fields directly, and the
	''' order of the assignments does not matter.
	''' </summary>
	Public Sub New(ByVal vstrSubscriberGUID As String, _
					ByVal vstrClientGUID As String, _
					ByVal vstrSubscriberName As String, _
					ByVal vstrEmailAddress As String, _
					ByVal vstrPhoneNumber As String, _
					ByVal vstrClientEdition As String, _
					ByVal vstrClientVersion As String, _
					ByVal vlngRespondentCount As Integer, _
					ByVal vdtmDateMostRecentRespondent As Date, _
					ByVal vintSubscriberStatus As SGPlusServer.SubscriberStatusEnum, _
					ByVal vstrRegistrationName As String, _
					ByVal vstrRegistrationNumber As String, _
					ByVal vstrSubscriptionGUID As String, _
					ByVal vintMaximumSubscribers As Integer, _
					ByVal vdtDateStarted As Date, _
					ByVal vdtDateExpiration As Date, _
					ByVal vintSubscriptionStatus As SGPlusServer.SubscriptionStatusEnum, _
					ByVal vintRenewalPeriodActive As SGPlusServer.RenewalPeriodEnum, _
					ByVal vintDiscountStatus As SGPlusServer.DiscountStatusEnum, _
					ByVal vintUpgradeFromVersion As Integer)

		Me.SubscriberGUID = vstrSubscriberGUID
		Me.ClientGUID = vstrClientGUID
		Me.SubscriberName = vstrSubscriberName
		Me.EmailAddress = vstrEmailAddress
		Me.PhoneNumber = vstrPhoneNumber
		Me.ClientEdition = vstrClientEdition
		Me.ClientVersion = vstrClientVersion
		Me.RespondentCount = vlngRespondentCount
		Me.DateMostRecentRespondent = vdtmDateMostRecentRespondent
		Me.SubscriberStatus = vintSubscriberStatus

		Me.RegistrationName = vstrRegistrationName
		Me.RegistrationNumber = vstrRegistrationNumber
		Me.SubscriptionGUID = vstrSubscriptionGUID
		Me.MaximumSubscribers = vintMaximumSubscribers
		Me.DateStarted = vdtDateStarted
		Me.DateExpiration = vdtDateExpiration
		Me.SubscriptionStatus = vintSubscriptionStatus
		Me.RenewalPeriodActive = vintRenewalPeriodActive
		' Forced to False whatever the caller supplies, which matches the starting value the
		' default constructor uses.
		Me.PlusConnectionMade = False
		Me.DiscountStatus = vintDiscountStatus
		' ExceptionMessage is never assigned on this path, so it keeps the .NET default of
		' Nothing, whereas the default constructor sets it to "". Code reading it after this
		' constructor must allow for Nothing.
		Me.UpgradeFromVersion = vintUpgradeFromVersion

	End Sub
	''' <summary>
	''' Gives every field a defined starting value by writing the backing fields directly. Strings
	''' become "", numbers 0, dates today's date, and each status enum gets one fixed member.
	''' </summary>
	Public Sub New()

		mstrSubscriberGUID = ""
		mstrClientGUID = ""
		mstrSubscriberName = ""
		mstrEmailAddress = ""
		mstrPhoneNumber = ""
		mstrClientEdition = ""
		mstrClientVersion = ""
		mlngRespondentCount = 0
		' DateTime.Today is read at construction time and carries no time of day. For example, an
		' object built at 15:30 holds 00:00 of that local date, and two objects built either side
		' of midnight get different dates.
		mdtmDateMostRecentRespondent = System.DateTime.Today
		mintSubscriberStatus = SGPlusServer.SubscriberStatusEnum.AwaitingActivation

		mstrRegistrationName = ""
		mstrRegistrationNumber = ""
		mstrSubscriptionGUID = ""
		mintMaximumSubscribers = 0
		mdtDateStarted = System.DateTime.Today
		mdtDateExpiration = System.DateTime.Today
		' The subscription status starts at AwaitingActivation, the same member name used for the
		' subscriber status, while renewal starts at RenewalPeriodInActive and discount at
		' NoEligibility.
		mintSubscriptionStatus = SGPlusServer.SubscriptionStatusEnum.AwaitingActivation
		mintRenewalPeriodActive = SGPlusServer.RenewalPeriodEnum.RenewalPeriodInActive
		mblnPlusConnectionMade = False
		mintDiscountStatus = SGPlusServer.DiscountStatusEnum.NoEligibility
		mintUpgradeFromVersion = 0
		mstrExceptionMessage = ""

	End Sub

#End Region

End Class
