' Holds one record's data as a serializable object: identifiers, audit stamps, business dates, and
' four pairs of child lists. Every value sits in a private field reached through an Overridable
' property with a plain get and set, so the class applies no validation, defaults or cross-field
' rules; any checks must live in callers. DataContract and DataMember let DataContractSerializer
' carry each property across a service boundary. For each child type there is a main list and a
' DeletedList. No code here moves items between them, so callers decide what each one holds.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()>
Public Class IncomeFamily
	Inherits WICBusinessObject

	''' <summary>
	''' Guid is a value type, so an object never given an ID reports Guid.Empty rather than Nothing;
	''' callers testing for a new record must compare against Guid.Empty.
	''' </summary>
	Private _ID As System.Guid
	Private _BFam_ID As System.Guid
	Private _Description As String
	Private _InsertStfpId As System.Guid
	Private _InsertDt As System.DateTime
	''' <summary>
	''' Long holds whole numbers up to about 9.2 quintillion and cannot be Nothing, so an unset
	''' value reads as 0.
	''' </summary>
	Private _EconomicUnitNr As Long
	''' <summary>
	''' Decimal keeps 28 to 29 significant digits exactly, so a 19-digit value such as
	''' 1234567890123456789 survives without the rounding a Double would apply; Nothing means no
	''' value has been set.
	''' </summary>
	Private _CardNr As Nullable(Of Decimal)
	''' <summary>
	''' The three transfer timestamps are nullable, so each can stay Nothing on its own; nothing
	''' here requires them to be set together or in any order.
	''' </summary>
	Private _TransferAvailDtTm As Nullable(Of DateTimeOffset)
	Private _TransferFirstUseDt As Nullable(Of DateTimeOffset)
	Private _TransferLastUseDt As Nullable(Of DateTimeOffset)
	''' <summary>
	''' EffectiveDt is not nullable, so if never assigned it holds DateTimeOffset.MinValue, while
	''' EndDt can be Nothing; no check here keeps EndDt after EffectiveDt.
	''' </summary>
	Private _EffectiveDt As DateTimeOffset
	Private _EndDt As Nullable(Of DateTimeOffset)
	Private _ModifyStfpID As System.Guid
	''' <summary>
	''' InsertDt and ModifyDt are DateTime values with no UTC offset, whereas the business dates are
	''' DateTimeOffset; comparing across the two kinds needs an explicit conversion.
	''' </summary>
	Private _ModifyDt As System.DateTime

	''' <summary>
	''' The New initializers give a constructed object empty lists. DataContractSerializer, however,
	''' builds objects without running field initializers, so after deserialization a list missing
	''' from the message is Nothing, not empty.
	''' </summary>
	Private _IncomeDetermList As New ServiceList(Of IncomeDeterm)
	Private _IncomeDetermDeletedList As New ServiceList(Of IncomeDeterm)

	Private _EBTCardList As New ServiceList(Of EBTCard)
	Private _EBTCardDeletedList As New ServiceList(Of EBTCard)

	Private _EUIssuanceRemovedList As New ServiceList(Of EUIssuanceRemoved)
	Private _EUIssuanceRemovedDeletedList As New ServiceList(Of EUIssuanceRemoved)

	Private _EBTUndistributedFoodList As New ServiceList(Of EBTUndistributedFood)
	Private _EBTUndistributedFoodDeletedList As New ServiceList(Of EBTUndistributedFood)

	''' <summary>
	''' DataMember sits on the properties rather than the private fields, so the serializer goes
	''' through these getters and setters, and an override in a derived class changes what is
	''' serialized.
	''' </summary>
	<DataMember()>
	Public Overridable Property ID() As System.Guid
		Get
			Return _ID
		End Get
		Set(ByVal Value As System.Guid)
			_ID = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property BFam_ID() As System.Guid
		Get
			Return _BFam_ID
		End Get
		Set(ByVal Value As System.Guid)
			_BFam_ID = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property Description() As String
		Get
			Return _Description
		End Get
		Set(ByVal Value As String)
			_Description = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property InsertStfpId() As System.Guid
		Get
			Return _InsertStfpId
		End Get
		Set(ByVal Value As System.Guid)
			_InsertStfpId = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property InsertDt() As System.DateTime
		Get
			Return _InsertDt
		End Get
		Set(ByVal Value As System.DateTime)
			_InsertDt = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property EconomicUnitNr() As Long
		Get
			Return _EconomicUnitNr
		End Get
		Set(ByVal Value As Long)
			_EconomicUnitNr = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property CardNr() As Nullable(Of Decimal)
		Get
			Return _CardNr
		End Get
		Set(ByVal Value As Nullable(Of Decimal))
			_CardNr = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property TransferAvailDtTm() As Nullable(Of DateTimeOffset)
		Get
			Return _TransferAvailDtTm
		End Get
		Set(ByVal Value As Nullable(Of DateTimeOffset))
			_TransferAvailDtTm = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property TransferFirstUseDt() As Nullable(Of DateTimeOffset)
		Get
			Return _TransferFirstUseDt
		End Get
		Set(ByVal Value As Nullable(Of DateTimeOffset))
			_TransferFirstUseDt = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property TransferLastUseDt() As Nullable(Of DateTimeOffset)
		Get
			Return _TransferLastUseDt
		End Get
		Set(ByVal Value As Nullable(Of DateTimeOffset))
			_TransferLastUseDt = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property EffectiveDt() As DateTimeOffset
		Get
			Return _EffectiveDt
		End Get
		Set(ByVal Value As DateTimeOffset)
			_EffectiveDt = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property EndDt() As Nullable(Of DateTimeOffset)
		Get
			Return _EndDt
		End Get
		Set(ByVal Value As Nullable(Of DateTimeOffset))
			_EndDt = Value
		End Set
	End Property


	<DataMember()>
	Public Overridable Property ModifyStfpID() As System.Guid
		Get
			Return _ModifyStfpID
		End Get
		Set(ByVal Value As System.Guid)
			_ModifyStfpID = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property ModifyDt() As System.DateTime
		Get
			Return _ModifyDt
		End Get
		Set(ByVal Value As System.DateTime)
			_ModifyDt = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property IncomeDetermList() As ServiceList(Of IncomeDeterm)
		Get
			Return _IncomeDetermList
		End Get
		Set(ByVal Value As ServiceList(Of IncomeDeterm))
			' The setter stores whatever list it receives, including Nothing, and replaces the
			' initialized empty list.
			_IncomeDetermList = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property IncomeDetermDeletedList() As ServiceList(Of IncomeDeterm)
		Get
			Return _IncomeDetermDeletedList
		End Get
		Set(ByVal Value As ServiceList(Of IncomeDeterm))
			_IncomeDetermDeletedList = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property EBTCardList() As ServiceList(Of EBTCard)
		Get
			Return _EBTCardList
		End Get
		Set(ByVal Value As ServiceList(Of EBTCard))
			_EBTCardList = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property EBTCardDeletedList() As ServiceList(Of EBTCard)
		Get
			Return _EBTCardDeletedList
		End Get
		Set(ByVal Value As ServiceList(Of EBTCard))
			_EBTCardDeletedList = Value
		End Set
	End Property


	<DataMember()>
	Public Overridable Property EUIssuanceRemovedList() As ServiceList(Of EUIssuanceRemoved)
		Get
			Return _EUIssuanceRemovedList
		End Get
		Set(ByVal Value As ServiceList(Of EUIssuanceRemoved))
			_EUIssuanceRemovedList = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property EUIssuanceRemovedDeletedList() As ServiceList(Of EUIssuanceRemoved)
		Get
			Return _EUIssuanceRemovedDeletedList
		End Get
		Set(ByVal Value As ServiceList(Of EUIssuanceRemoved))
			_EUIssuanceRemovedDeletedList = Value
		End Set
	End Property


	<DataMember()>
	Public Overridable Property EBTUndistributedFoodList() As ServiceList(Of EBTUndistributedFood)
		Get
			Return _EBTUndistributedFoodList
		End Get
		Set(ByVal Value As ServiceList(Of EBTUndistributedFood))
			_EBTUndistributedFoodList = Value
		End Set
	End Property

	<DataMember()>
	Public Overridable Property EBTUndistributedFoodDeletedList() As ServiceList(Of EBTUndistributedFood)
		Get
			Return _EBTUndistributedFoodDeletedList
		End Get
		Set(ByVal Value As ServiceList(Of EBTUndistributedFood))
			_EBTUndistributedFoodDeletedList = Value
		End Set
	End Property

End Class
