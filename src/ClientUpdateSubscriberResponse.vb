''' <summary>
''' Holds the subscriber and subscription values that result from a subscriber update, as plain
''' settable properties typed like the matching ones in ClientProfileClientResponse. The
''' parameterized constructor fills nine of the eleven fields through the property setters. The
''' default constructor writes all eleven backing fields directly with empty strings, zero, today's
''' date and fixed starting enum members. PlusConnectionMade and ExceptionMessage are set only
''' through their properties after construction.
''' </summary>
Public Class ClientUpdateSubscriberResponse

#Region " Class Member Declarations "

	Private mstrSubscriptionGUID As String
	Private mstrSubscriberGUID As String
	Private mintSubscriberStatus As SGPlusServer.SubscriberStatusEnum
	Private mdtDateStarted As Date
	Private mdtDateExpiration As Date
	Private mintMaximumSubscribers As Integer
	Private mintSubscriptionStatus As SGPlusServer.SubscriptionStatusEnum
	Private mintDiscountStatus As SGPlusServer.DiscountStatusEnum
	Private mintUpgradeFromVersion As Integer
	Private mstrExceptionMessage As String
  ''' <summary>
  ''' Not a constructor parameter. Both constructors leave it False, one explicitly and one by the
  ''' Boolean default.
  ''' </summary>
  Private mblnPlusConnectionMade As Boolean

#End Region

#Region " Property Exposure "

	Public Property SubscriptionGUID() As String
		Get
			SubscriptionGUID = mstrSubscriptionGUID
		End Get
		Set(ByVal Value As String)
			mstrSubscriptionGUID = Value
		End Set
	End Property
	Public Property SubscriberGUID() As String
		Get
			SubscriberGUID = mstrSubscriberGUID
		End Get
		Set(ByVal Value As String)
			mstrSubscriberGUID = Value
		End Set
	End Property
	''' <summary>
	''' Uses the same SGPlusServer enum as the profile response, so a value can be copied between
	''' the two classes without conversion.
	''' </summary>
	Public Property SubscriberStatus() As SGPlusServer.SubscriberStatusEnum
		Get
			SubscriberStatus = mintSubscriberStatus
		End Get
		Set(ByVal Value As SGPlusServer.SubscriberStatusEnum)
			mintSubscriberStatus = Value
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
	Public Property DateExpiration() As Date
		Get
			DateExpiration = mdtDateExpiration
		End Get
		Set(ByVal Value As Date)
			mdtDateExpiration = Value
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
	Public Property SubscriptionStatus() As SGPlusServer.SubscriptionStatusEnum
		Get
			SubscriptionStatus = mintSubscriptionStatus
		End Get
		Set(ByVal Value As SGPlusServer.SubscriptionStatusEnum)
			mintSubscriptionStatus = Value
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
	Public Property PlusConnectionMade() As Boolean
		Get
			PlusConnectionMade = mblnPlusConnectionMade
		End Get
		Set(ByVal Value As Boolean)
			mblnPlusConnectionMade = Value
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
	''' Assigns the nine arguments through the property setters. UpgradeFromVersion is set before
	''' DiscountStatus, the reverse of the parameter order, but each setter writes only its own
	''' field, so the order has no effect.
	''' </summary>
	Public Sub New(ByVal vstrSubscriptionGUID As String, _
					ByVal vstrSubscriberGUID As String, _
					ByVal vintSubscriberStatus As SGPlusServer.SubscriberStatusEnum, _
					ByVal vdtDateStarted As Date, _
					ByVal vdtDateExpiration As Date, _
					ByVal vintMaximumSubscribers As Integer, _
					ByVal vintSubscriptionStatus As SGPlusServer.SubscriptionStatusEnum, _
					ByVal vintDiscountStatus As SGPlusServer.DiscountStatusEnum, _
					ByVal vintUpgradeFromVersion As Integer)

		Me.SubscriptionGUID = vstrSubscriptionGUID
		Me.SubscriberGUID = vstrSubscriberGUID
		Me.SubscriberStatus = vintSubscriberStatus
		Me.DateStarted = vdtDateStarted
		Me.DateExpiration = vdtDateExpiration
		Me.MaximumSubscribers = vintMaximumSubscribers
		Me.SubscriptionStatus = vintSubscriptionStatus
		Me.UpgradeFromVersion = vintUpgradeFromVersion
		' PlusConnectionMade and ExceptionMessage are not assigned here, so they keep the .NET
		' defaults False and Nothing. By contrast, the default constructor sets the message to "".
		Me.DiscountStatus = vintDiscountStatus

	End Sub
	''' <summary>
	''' Gives each of the eleven fields an explicit starting value by writing the backing fields
	''' directly, bypassing the property setters.
	''' </summary>
	Public Sub New()

		mstrSubscriptionGUID = ""
		mstrSubscriberGUID = ""
		mintSubscriberStatus = SGPlusServer.SubscriberStatusEnum.AwaitingActivation
		' Both dates take DateTime.Today at construction, so they hold midnight of the creation
		' date and start out equal to each other.
		mdtDateStarted = System.DateTime.Today
		mdtDateExpiration = System.DateTime.Today
		mintMaximumSubscribers = 0
		mintSubscriptionStatus = SGPlusServer.SubscriptionStatusEnum.AwaitingActivation
		mintDiscountStatus = SGPlusServer.DiscountStatusEnum.NoEligibility
		mintUpgradeFromVersion = 0
		' Written explicitly here, even though False is already the Boolean default, so that every
		' field gets a visible starting value.
		mblnPlusConnectionMade = False
		mstrExceptionMessage = ""

	End Sub

#End Region

End Class
