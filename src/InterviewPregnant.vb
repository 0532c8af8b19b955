' Holds one interview record as a data-contract object: each private field backs one Overridable
' property marked DataMember, so the data-contract serializer carries every value by property
' name, and renaming a property changes the serialized shape. No getter or setter checks or
' transforms anything; what is assigned is what is returned. Answers that may be missing use
' Nullable types, so an unanswered question stays distinct from False or zero. The identifiers,
' audit stamps and RecordedDt are plain value types that fall back to Guid.Empty or MinValue when
' never set. Two ServiceList collections of PregnantInterviewRisk travel with the record.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects


''' <summary>
''' Only members tagged DataMember are serialized under this opt-in contract, so a new field needs
''' both a property and the attribute to reach the other side.
''' </summary>
<System.Runtime.Serialization.DataContractAttribute()> _
Public Class InterviewPregnant

	Inherits WICBusinessObject

	'Local Variables
	Private _ID As System.Guid
	''' <summary>
	''' Plain Guid, not Nullable: an instance never assigned reads Guid.Empty, which cannot be told
	''' apart from a key that was explicitly set to empty.
	''' </summary>
	Private _Part_ID As System.Guid
	''' <summary>
	''' String fields start as Nothing rather than String.Empty, so code that calls string methods
	''' on them must handle Nothing.
	''' </summary>
	Private _HealthMedicalTextbox1 As String
	''' <summary>
	''' Nullable Boolean has three states: True, False and Nothing (HasValue False). A test for
	''' False alone treats an unanswered question as answered.
	''' </summary>
	Private _FirstPregnancyIn As System.Nullable(Of Boolean)
	''' <summary>
	''' Counts stored as Byte hold 0 to 255. Converting a wider integer such as 300 into this
	''' property raises OverflowException under Visual Basic's default checked conversions, before
	''' the setter is reached.
	''' </summary>
	Private _PreviousPregnancyNr As System.Nullable(Of Byte)
	Private _PreviousLiveBirthNr As System.Nullable(Of Byte)
	Private _Pregnancy20WeekNr As System.Nullable(Of Byte)
	''' <summary>
	''' Code fields are plain text here; nothing in this class checks a value against any set of
	''' allowed codes.
	''' </summary>
	Private _PregnancyFeelingCd As String
	Private _FeelingNoAnswerCd As String
	''' <summary>
	''' PrenatalCareBeganIn and CareAfter13WeekIn are stored independently; no rule here requires
	''' one when the other is set.
	''' </summary>
	Private _PrenatalCareBeganIn As System.Nullable(Of Boolean)
	Private _CareAfter13WeekIn As System.Nullable(Of Boolean)
	Private _MedicalConditionIn As System.Nullable(Of Boolean)
	''' <summary>
	''' No length limit or trimming is applied to the textbox strings in this class.
	''' </summary>
	Private _HealthMedicalTextbox2 As String
	Private _NutritionPracticesTextbox1 As String
	Private _VitaminBeforeCd As String
	Private _VitaminNowCd As String
	Private _HerbNowCd As String
	Private _NutritionPracticesTextbox2 As String
	''' <summary>
	''' Before and now counts are independent fields; nothing here ties CigarettesPerDayNowNr to
	''' CigarettesPerDayBeforeNr or to TobaccoUseIn.
	''' </summary>
	Private _CigarettesPerDayBeforeNr As System.Nullable(Of Byte)
	Private _CigarettesPerDayNowNr As System.Nullable(Of Byte)
	Private _HouseholdSmokeIn As System.Nullable(Of Boolean)
	Private _DrinksPerWeekBeforeNr As System.Nullable(Of Byte)
	''' <summary>
	''' DrinkingNowIn and DrinksPerWeekNowNr are kept separately, so a True flag with a Nothing
	''' count, or the reverse, is accepted as is.
	''' </summary>
	Private _DrinkingNowIn As System.Nullable(Of Boolean)
	Private _DrinksPerWeekNowNr As System.Nullable(Of Byte)
	Private _LifeStyleTextbox1 As String
	Private _BFPreparationTextbox1 As String
	Private _BFInterestIn As System.Nullable(Of Boolean)
	Private _BFPreviousIn As System.Nullable(Of Boolean)
	''' <summary>
	''' Byte month count, so 0 to 255; Nothing means no value was supplied.
	''' </summary>
	Private _BFMonthNr As System.Nullable(Of Byte)
	Private _BFTermReasonCd As String
	Private _BFPreparationTextbox2 As String
	Private _BFPCInterestIn As System.Nullable(Of Boolean)
	Private _SocialEnvironmentTextbox1 As String
	''' <summary>
	''' Audit stamps use DateTime, which carries no offset, while RecordedDt and LastPregnancyEndDt
	''' use DateTimeOffset. Comparing across the two kinds needs an explicit conversion.
	''' </summary>
	Private _InsertStfpID As System.Guid
	''' <summary>
	''' An unset DateTime reads DateTime.MinValue rather than Nothing, so a record that was never
	''' stamped still serializes a value here.
	''' </summary>
	Private _InsertDt As System.DateTime
	Private _ModifyStfpID As System.Guid
	Private _ModifyDt As System.DateTime
	''' <summary>
	''' Nullable DateTimeOffset: Nothing when unknown, otherwise the instant together with its UTC
	''' offset.
	''' </summary>
	Private _LastPregnancyEndDt As System.Nullable(Of System.DateTimeOffset)
	Private _ExclusiveBFIn As System.Nullable(Of Boolean)
	''' <summary>
	''' Not Nullable, so an unset RecordedDt serializes as DateTimeOffset.MinValue.
	''' </summary>
	Private _RecordedDt As System.DateTimeOffset
	''' <summary>
	''' HealthCareProviderIn, HealthCareProvider and NoHCPIn are independent fields; nothing here
	''' keeps them consistent with each other.
	''' </summary>
	Private _HealthCareProviderIn As System.Nullable(Of Boolean)
	Private _HealthCareProvider As String
	Private _NoHCPIn As System.Nullable(Of Boolean)
	Private _BFPreparationTextbox3 As String
	Private _TobaccoUseIn As System.Nullable(Of Boolean)

	''' <summary>
	''' The initializer runs only on normal construction. The data-contract serializer creates
	''' instances without running initializers or constructors, so after deserialization this list
	''' is Nothing unless the payload contains it.
	''' </summary>
	Private _PregnantInterviewRiskList As New ServiceList(Of PregnantInterviewRisk)
	''' <summary>
	''' Kept apart from the main list so the two collections serialize separately; this class never
	''' moves items between them.
	''' </summary>
	Private _PregnantInterviewRiskDeletedList As New ServiceList(Of PregnantInterviewRisk)

	'ID
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property ID() As System.Guid
		Get
			Return _ID
		End Get
		Set(ByVal value As System.Guid)
			' Assigns without validation; Guid.Empty is stored like any other value.
			_ID = value
		End Set
	End Property

	'Part_ID
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property Part_ID() As System.Guid
		Get
			Return _Part_ID
		End Get
		Set(ByVal value As System.Guid)
			_Part_ID = value
		End Set
	End Property

	'HealthMedicalTextbox1
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property HealthMedicalTextbox1() As String
		Get
			Return _HealthMedicalTextbox1
		End Get
		Set(ByVal value As String)
			_HealthMedicalTextbox1 = value
		End Set
	End Property

	'FirstPregnancyIn
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property FirstPregnancyIn() As System.Nullable(Of Boolean)
		Get
			Return _FirstPregnancyIn
		End Get
		Set(ByVal value As System.Nullable(Of Boolean))
			_FirstPregnancyIn = value
		End Set
	End Property

	'PreviousPregnancyNr
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property PreviousPregnancyNr() As System.Nullable(Of Byte)
		Get
			Return _PreviousPregnancyNr
		End Get
		Set(ByVal value As System.Nullable(Of Byte))
			' Stored unchecked; nothing compares it with PreviousLiveBirthNr or FirstPregnancyIn.
			_PreviousPregnancyNr = value
		End Set
	End Property

	'PreviousLiveBirthNr
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property PreviousLiveBirthNr() As System.Nullable(Of Byte)
		Get
			Return _PreviousLiveBirthNr
		End Get
		Set(ByVal value As System.Nullable(Of Byte))
			_PreviousLiveBirthNr = value
		End Set
	End Property

	'Pregnancy20WeekNr
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property Pregnancy20WeekNr() As System.Nullable(Of Byte)
		Get
			Return _Pregnancy20WeekNr
		End Get
		Set(ByVal value As System.Nullable(Of Byte))
			_Pregnancy20WeekNr = value
		End Set
	End Property

	'PregnancyFeelingCd
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property PregnancyFeelingCd() As String
		Get
			Return _PregnancyFeelingCd
		End Get
		Set(ByVal value As String)
			_PregnancyFeelingCd = value
		End Set
	End Property

	'FeelingNoAnswerCd
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property FeelingNoAnswerCd() As String
		Get
			Return _FeelingNoAnswerCd
		End Get
		Set(ByVal value As String)
			_FeelingNoAnswerCd = value
		End Set
	End Property

	'PrenatalCareBeganIn
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property PrenatalCareBeganIn() As System.Nullable(Of Boolean)
		Get
			Return _PrenatalCareBeganIn
		End Get
		Set(ByVal value As System.Nullable(Of Boolean))
			_PrenatalCareBeganIn = value
		End Set
	End Property

	'CareAfter13WeekIn
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property CareAfter13WeekIn() As System.Nullable(Of Boolean)
		Get
			Return _CareAfter13WeekIn
		End Get
		Set(ByVal value As System.Nullable(Of Boolean))
			_CareAfter13WeekIn = value
		End Set
	End Property

	'MedicalConditionIn
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property MedicalConditionIn() As System.Nullable(Of Boolean)
		Get
			Return _MedicalConditionIn
		End Get
		Set(ByVal value As System.Nullable(Of Boolean))
			_MedicalConditionIn = value
		End Set
	End Property

	'HealthMedicalTextbox2
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property HealthMedicalTextbox2() As String
		Get
			Return _HealthMedicalTextbox2
		End Get
		Set(ByVal value As String)
			_HealthMedicalTextbox2 = value
		End Set
	End Property

	'NutritionPracticesTextbox1
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property NutritionPracticesTextbox1() As String
		Get
			Return _NutritionPracticesTextbox1
		End Get
		Set(ByVal value As String)
			_NutritionPracticesTextbox1 = value
		End Set
	End Property

	'VitaminBeforeCd
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property VitaminBeforeCd() As String
		Get
			Return _VitaminBeforeCd
		End Get
		Set(ByVal value As String)
			_VitaminBeforeCd = value
		End Set
	End Property

	'VitaminNowCd
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property VitaminNowCd() As String
		Get
			Return _VitaminNowCd
		End Get
		Set(ByVal value As String)
			_VitaminNowCd = value
		End Set
	End Property

	'HerbNowCd
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property HerbNowCd() As String
		Get
			Return _HerbNowCd
		End Get
		Set(ByVal value As String)
			_HerbNowCd = value
		End Set
	End Property

	'NutritionPracticesTextbox2
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property NutritionPracticesTextbox2() As String
		Get
			Return _NutritionPracticesTextbox2
		End Get
		Set(ByVal value As String)
			_NutritionPracticesTextbox2 = value
		End Set
	End Property

	'CigarettesPerDayBeforeNr
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property CigarettesPerDayBeforeNr() As System.Nullable(Of Byte)
		Get
			Return _CigarettesPerDayBeforeNr
		End Get
		Set(ByVal value As System.Nullable(Of Byte))
			_CigarettesPerDayBeforeNr = value
		End Set
	End Property

	'CigarettesPerDayNowNr
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property CigarettesPerDayNowNr() As System.Nullable(Of Byte)
		Get
			Return _CigarettesPerDayNowNr
		End Get
		Set(ByVal value As System.Nullable(Of Byte))
			_CigarettesPerDayNowNr = value
		End Set
	End Property

	'HouseholdSmokeIn
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property HouseholdSmokeIn() As System.Nullable(Of Boolean)
		Get
			Return _HouseholdSmokeIn
		End Get
		Set(ByVal value As System.Nullable(Of Boolean))
			_HouseholdSmokeIn = value
		End Set
	End Property

	'DrinksPerWeekBeforeNr
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property DrinksPerWeekBeforeNr() As System.Nullable(Of Byte)
		Get
			Return _DrinksPerWeekBeforeNr
		End Get
		Set(ByVal value As System.Nullable(Of Byte))
			_DrinksPerWeekBeforeNr = value
		End Set
	End Property

	'DrinkingNowIn
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property DrinkingNowIn() As System.Nullable(Of Boolean)
		Get
			Return _DrinkingNowIn
		End Get
		Set(ByVal value As System.Nullable(Of Boolean))
			_DrinkingNowIn = value
		End Set
	End Property

	'DrinksPerWeekNowNr
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property DrinksPerWeekNowNr() As System.Nullable(Of Byte)
		Get
			Return _DrinksPerWeekNowNr
		End Get
		Set(ByVal value As System.Nullable(Of Byte))
			_DrinksPerWeekNowNr = value
		End Set
	End Property

	'LifeStyleTextbox1
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property LifeStyleTextbox1() As String
		Get
			Return _LifeStyleTextbox1
		End Get
		Set(ByVal value As String)
			_LifeStyleTextbox1 = value
		End Set
	End Property

	'BFPreparationTextbox1
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property BFPreparationTextbox1() As String
		Get
			Return _BFPreparationTextbox1
		End Get
		Set(ByVal value As String)
			_BFPreparationTextbox1 = value
		End Set
	End Property

	'BFInterestIn
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property BFInterestIn() As System.Nullable(Of Boolean)
		Get
			Return _BFInterestIn
		End Get
		Set(ByVal value As System.Nullable(Of Boolean))
			_BFInterestIn = value
		End Set
	End Property

	'BFPreviousIn
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property BFPreviousIn() As System.Nullable(Of Boolean)
		Get
			Return _BFPreviousIn
		End Get
		Set(ByVal value As System.Nullable(Of Boolean))
			_BFPreviousIn = value
		End Set
	End Property

	'BFMonthNr
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property BFMonthNr() As System.Nullable(Of Byte)
		Get
			Return _BFMonthNr
		End Get
		Set(ByVal value As System.Nullable(Of Byte))
			_BFMonthNr = value
		End Set
	End Property

	'BFTermReasonCd
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property BFTermReasonCd() As String
		Get
			Return _BFTermReasonCd
		End Get
		Set(ByVal value As String)
			_BFTermReasonCd = value
		End Set
	End Property

	'BFPreparationTextbox2
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property BFPreparationTextbox2() As String
		Get
			Return _BFPreparationTextbox2
		End Get
		Set(ByVal value As String)
			_BFPreparationTextbox2 = value
		End Set
	End Property

	'BFPCInterestIn
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property BFPCInterestIn() As System.Nullable(Of Boolean)
		Get
			Return _BFPCInterestIn
		End Get
		Set(ByVal value As System.Nullable(Of Boolean))
			_BFPCInterestIn = value
		End Set
	End Property

	'SocialEnvironmentTextbox1
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property SocialEnvironmentTextbox1() As String
		Get
			Return _SocialEnvironmentTextbox1
		End Get
		Set(ByVal value As String)
			_SocialEnvironmentTextbox1 = value
		End Set
	End Property

	'InsertStfpID
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property InsertStfpID() As System.Guid
		Get
			Return _InsertStfpID
		End Get
		Set(ByVal value As System.Guid)
			_InsertStfpID = value
		End Set
	End Property

	'InsertDt
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property InsertDt() As System.DateTime
		Get
			Return _InsertDt
		End Get
		Set(ByVal value As System.DateTime)
			_InsertDt = value
		End Set
	End Property

	'ModifyStfpID
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property ModifyStfpID() As System.Guid
		Get
			Return _ModifyStfpID
		End Get
		Set(ByVal value As System.Guid)
			_ModifyStfpID = value
		End Set
	End Property

	'ModifyDt
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property ModifyDt() As System.DateTime
		Get
			Return _ModifyDt
		End Get
		Set(ByVal value As System.DateTime)
			_ModifyDt = value
		End Set
	End Property

	'LastPregnancyEndDt
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property LastPregnancyEndDt() As System.Nullable(Of System.DateTimeOffset)
		Get
			Return _LastPregnancyEndDt
		End Get
		Set(ByVal value As System.Nullable(Of System.DateTimeOffset))
			_LastPregnancyEndDt = value
		End Set
	End Property

	'ExclusiveBFIn
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property ExclusiveBFIn() As System.Nullable(Of Boolean)
		Get
			Return _ExclusiveBFIn
		End Get
		Set(ByVal value As System.Nullable(Of Boolean))
			_ExclusiveBFIn = value
		End Set
	End Property

	'RecordedDt
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property RecordedDt() As System.DateTimeOffset
		Get
			Return _RecordedDt
		End Get
		Set(ByVal value As System.DateTimeOffset)
			_RecordedDt = value
		End Set
	End Property

	'HealthCareProviderIn
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property HealthCareProviderIn() As System.Nullable(Of Boolean)
		Get
			Return _HealthCareProviderIn
		End Get
		Set(ByVal value As System.Nullable(Of Boolean))
			_HealthCareProviderIn = value
		End Set
	End Property

	'HealthCareProvider
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property HealthCareProvider() As String
		Get
			Return _HealthCareProvider
		End Get
		Set(ByVal value As String)
			_HealthCareProvider = value
		End Set
	End Property

	'NoHCPIn
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property NoHCPIn() As System.Nullable(Of Boolean)
		Get
			Return _NoHCPIn
		End Get
		Set(ByVal value As System.Nullable(Of Boolean))
			_NoHCPIn = value
		End Set
	End Property

	'BFPreparationTextbox3
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property BFPreparationTextbox3() As String
		Get
			Return _BFPreparationTextbox3
		End Get
		Set(ByVal value As String)
			_BFPreparationTextbox3 = value
		End Set
	End Property

	'TobaccoUseIn
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property TobaccoUseIn() As System.Nullable(Of Boolean)
		Get
			Return _TobaccoUseIn
		End Get
		Set(ByVal value As System.Nullable(Of Boolean))
			_TobaccoUseIn = value
		End Set
	End Property

	'PregnantInterviewRiskList
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property PregnantInterviewRiskList() As ServiceList(Of PregnantInterviewRisk)
		Get
			' Returns the live list itself, so callers that add or remove items change this record
			' directly.
			Return _PregnantInterviewRiskList
		End Get
		Set(ByVal value As ServiceList(Of PregnantInterviewRisk))
			' Replaces the list reference, and Nothing is accepted. Anyone still holding the old
			' list keeps editing a list that is no longer attached to this record.
			_PregnantInterviewRiskList = value
		End Set
	End Property

	'PregnantInterviewRiskDeletedList
	<System.Runtime.Serialization.DataMemberAttribute()> _
	Public Overridable Property PregnantInterviewRiskDeletedList() As ServiceList(Of PregnantInterviewRisk)
		Get
			Return _PregnantInterviewRiskDeletedList
		End Get
		Set(ByVal value As ServiceList(Of PregnantInterviewRisk))
			' The same replacement rule as for PregnantInterviewRiskList applies to this list.
			_PregnantInterviewRiskDeletedList = value
		End Set
	End Property

End Class
