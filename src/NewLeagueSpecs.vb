' Carries the options chosen for a new league. CreateLeague reads it to size tier quotas, set stat
' bands and caps, pick names and start purses, and fill league.info.
Imports NHBFightViewer.Globals
Class NewLeagueSpecs
#Region "Member variables"
	Private mstrName As String = ""
	Private mstrDescription As String = ""
	''' <summary>
	''' Fixed stat cap for every fighter, or the top of the random cap range when RandomCaps is set.
	''' </summary>
	Private mintStatsCap As Integer
	Private mbRoboCans As Boolean
	''' <summary>
	''' Tier shares as percentages of each class quota, divided by 100 in
	''' DetermineTierDistributions, and expected to sum to 100.
	''' </summary>
	Private mintTier1 As Integer
	Private mintTier2 As Integer
	Private mintTier3 As Integer
	Private mbRandomCaps As Boolean
	''' <summary>
	''' Largest amount subtracted at random from StatsCap when RandomCaps is set.
	''' </summary>
	Private mintRandomCapValue As Integer
	Private mbAutoTrainDefault As Boolean
	Private mbRandomNames As Boolean
	''' <summary>
	''' Upper ends of the three stat-total bands. Each band starts one above the previous ceiling,
	''' and the first starts at StatFloor, so the values should rise in order.
	''' </summary>
	Private mintTier1Cieling As Integer
	Private mintTier2Cieling As Integer
	Private mintTier3Cieling As Integer
	Private mintStatFloor As Integer
	''' <summary>
	''' Both objects are created up front, so the getters return an instance even when nothing was
	''' assigned. Financial.StartPurse becomes each generated fighter's base purse.
	''' </summary>
	Private spAdjustments As New StarPointAdjustments
	Private faMoney As New FinancialAdjustments
#End Region

#Region "Properties"
	Public Property Name() As String
		Get
			Return mstrName
		End Get
		Set(ByVal value As String)
			mstrName = value
		End Set
	End Property
	Public Property Description() As String
		Get
			Return mstrDescription
		End Get
		Set(ByVal value As String)
			mstrDescription = value
		End Set
	End Property
	Public Property StatsCap() As Integer
		Get
			Return mintStatsCap
		End Get
		Set(ByVal value As Integer)
			mintStatsCap = value
		End Set
	End Property
	Public Property RoboCans() As Boolean
		Get
			Return mbRoboCans
		End Get
		Set(ByVal value As Boolean)
			mbRoboCans = value
		End Set
	End Property
	Public Property Tier1Distribution() As Integer
		Get
			Return mintTier1
		End Get
		Set(ByVal value As Integer)
			mintTier1 = value
		End Set
	End Property
	Public Property Tier2Distribution() As Integer
		Get
			Return mintTier2
		End Get
		Set(ByVal value As Integer)
			mintTier2 = value
		End Set
	End Property
	Public Property Tier3Distribution() As Integer
		Get
			Return mintTier3
		End Get
		Set(ByVal value As Integer)
			mintTier3 = value
		End Set
	End Property
	Public Property RandomCaps() As Boolean
		Get
			Return mbRandomCaps
		End Get
		Set(ByVal value As Boolean)
			mbRandomCaps = value
		End Set
	End Property
	Public Property RandomCapValue() As Integer
		Get
			Return mintRandomCapValue
		End Get
		Set(ByVal value As Integer)
			mintRandomCapValue = value
		End Set
	End Property
	Public Property AutoTrainDefault() As Boolean
		Get
			Return mbAutoTrainDefault
		End Get
		Set(ByVal value As Boolean)
			mbAutoTrainDefault = value
		End Set
	End Property
	Public Property RandomNames() As Boolean
		Get
			Return mbRandomNames
		End Get
		Set(ByVal value As Boolean)
			mbRandomNames = value
		End Set
	End Property
	Public Property Tier1Cieling() As Integer
		Get
			Return mintTier1Cieling
		End Get
		Set(ByVal value As Integer)
			mintTier1Cieling = value
		End Set
	End Property
	Public Property Tier2Cieling() As Integer
		Get
			Return mintTier2Cieling
		End Get
		Set(ByVal value As Integer)
			mintTier2Cieling = value
		End Set
	End Property
	Public Property Tier3Cieling() As Integer
		Get
			Return mintTier3Cieling
		End Get
		Set(ByVal value As Integer)
			mintTier3Cieling = value
		End Set
	End Property
	Public Property StatFloor() As Integer
		Get
			Return mintStatFloor
		End Get
		Set(ByVal value As Integer)
			mintStatFloor = value
		End Set
	End Property
	Public Property StarPoints() As StarPointAdjustments
		Get
			Return spAdjustments
		End Get
		Set(ByVal value As StarPointAdjustments)
			spAdjustments = value
		End Set
	End Property
	Public Property Financial() As FinancialAdjustments
		Get
			Return faMoney
		End Get
		Set(ByVal value As FinancialAdjustments)
			faMoney = value
		End Set
	End Property
#End Region
End Class
