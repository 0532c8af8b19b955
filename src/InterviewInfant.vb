' Holds one infant interview record as a flat set of serializable values plus two child lists of
' InfantInterviewRisk items. Each private field is reached only through an Overridable property
' that returns it or stores the incoming value with no check, so any value, Nothing included, is
' accepted as given. Only the properties carry DataMember, so DataContractSerializer reads and
' writes the record through them and never through the fields. Numbers and flags use Nullable
' types, which keeps an unset answer distinct from 0 or False. The Guid, Date and DateTimeOffset
' members fall back to their type defaults when unset.
Imports TALMEBEX.Services.Base
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.Base.Utility.StringUtils
Imports TALMEBEX.Services.ClinicServices.DataAccess
Imports System.Data.SqlClient
Imports System.Runtime.Serialization
''' <summary>
''' InterviewInfant represents the underlaying data for the service 
'''  </summary>
<DataContract()> _
Public Class InterviewInfant
    Inherits WICBusinessObject

#Region "Private Variables"
    ''' <summary>
    ''' A non-nullable Guid. An instance whose ID was never assigned holds Guid.Empty rather than
    ''' Nothing, so a check for a missing key has to compare with Guid.Empty.
    ''' </summary>
    Private _ID As System.Guid
    ''' <summary>
    ''' _Part_ID follows the same Guid.Empty rule. Nothing in this class ties its value to _ID or to
    ''' the entries in either child list.
    ''' </summary>
    Private _Part_ID As System.Guid
    ''' <summary>
    ''' String fields start as Nothing, and their setters store any value unchanged. Nothing, empty
    ''' text and text of any length all pass through this class as given.
    ''' </summary>
    Private _NutritionPracticesTextbox2 As String
    ''' <summary>
    ''' Code fields such as this one are free strings. Nothing here checks them against a set of
    ''' allowed codes, trims them or changes their case.
    ''' </summary>
    Private _BFActionCd As String
    ''' <summary>
    ''' Nullable(Of Short) holds -32768 to 32767 or Nothing. An unanswered week therefore stays
    ''' Nothing and remains distinct from a recorded week 0.
    ''' </summary>
    Private _BFTermWeekNr As Nullable(Of Short)
    Private _BFTermRsnCd As String
    ''' <summary>
    ''' Nullable(Of Boolean) flags have three states: True, False and Nothing. Reading .Value while
    ''' HasValue is False throws InvalidOperationException, so readers should test HasValue first;
    ''' GetValueOrDefault turns Nothing into False.
    ''' </summary>
    Private _BFEverIn As Nullable(Of Boolean)
    Private _NutritionPracticesTextbox1 As String
    Private _HealthMedicalTextbox1 As String
    Private _MedicalConditionIn As Nullable(Of Boolean)
    ''' <summary>
    ''' Weights are Short, so a value like 180 fits. Converting an Integer above 32767, such as
    ''' 40000, into this field raises OverflowException under Visual Basic's default checked
    ''' conversions.
    ''' </summary>
    Private _MomPrePregWeightLBS As Nullable(Of Short)
    Private _MomCurrentWeightLBS As Nullable(Of Short)
    ''' <summary>
    ''' Heights are Byte, which ranges from 0 to 255 and is never negative. A value of 64 fits,
    ''' while converting 256 or -1 raises OverflowException at the call site, before the setter
    ''' runs.
    ''' </summary>
    Private _MomHeightInches As Nullable(Of Byte)
    Private _DadWeightLBS As Nullable(Of Short)
    Private _DadHeightInches As Nullable(Of Byte)
    Private _ShotRecordDiscussIn As Nullable(Of Boolean)
    Private _ShotRecordViewIn As Nullable(Of Boolean)
    ''' <summary>
    ''' _DtaPNr shares the Byte range of 0 to 255, or holds Nothing when unset.
    ''' </summary>
    Private _DtaPNr As Nullable(Of Byte)
    Private _OralHealthTextbox1 As String
    Private _LifeStyleTextbox1 As String
    Private _HouseholdSmokeIn As Nullable(Of Boolean)
    Private _MomOnWICIn As Nullable(Of Boolean)
    Private _MomEligibleWICIn As Nullable(Of Boolean)
    ''' <summary>
    ''' The insert and modify audit fields are plain read/write values that nothing in this class
    ''' fills in. Until a caller sets them they hold Guid.Empty and Date's default,
    ''' DateTime.MinValue.
    ''' </summary>
    Private _InsertStfpID As System.Guid
    Private _InsertDt As Date
    Private _ModifyStfpID As System.Guid
    Private _ModifyDt As Date
    ''' <summary>
    ''' Unlike InsertDt and ModifyDt, this type keeps the UTC offset together with the moment. It is
    ''' not nullable, so an unset value reads as DateTimeOffset.MinValue.
    ''' </summary>
    Private _RecordedDt As DateTimeOffset
    Private _BreastMilkOtherCd As String
    Private _FormulaAmountCd As String
    Private _HealthCareProviderIn As Nullable(Of Boolean)
    ''' <summary>
    ''' _HealthCareProvider, _HealthCareProviderIn and _NoHCPIn are stored independently, and the
    ''' class does not keep them consistent. Both flags set to True with no provider name is
    ''' accepted unchanged.
    ''' </summary>
    Private _HealthCareProvider As String
    Private _LifeStyleTextBox2 As String
    Private _NoHCPIn As Nullable(Of Boolean)
    Private _FromBF As Nullable(Of Boolean)
    Private _BreastMilkOtherIn As Nullable(Of Boolean)
    Private _VitaminsIn As Nullable(Of Boolean)
    ''' <summary>
    ''' These five week-number fields and _BFTermWeekNr are never compared with one another here.
    ''' Any combination of values, negatives included, is stored as given.
    ''' </summary>
    Private _OtherIntroducedWeekNr As Nullable(Of Short)
    Private _FormulaIntroducedWeekNr As Nullable(Of Short)
    Private _OtherIntroducedRegWeekNr As Nullable(Of Short)
    Private _FormulaIntroducedRegWeekNr As Nullable(Of Short)
    Private _OtherFoodIntroducedWeekNr As Nullable(Of Short)
    Private _NutritionPracticesTextbox3 As String
    Private _NutritionPracticesTextbox4 As String
    ''' <summary>
    ''' A new instance starts with two separate empty lists, so callers can add items without a null
    ''' check. DataContractSerializer does not run field initializers when it creates an instance,
    ''' so after deserialization each list is whatever the message carried, and Nothing if the
    ''' member was absent.
    ''' </summary>
    Private _InfantInterviewRiskList As ServiceList(Of InfantInterviewRisk) = New ServiceList(Of InfantInterviewRisk)
    ''' <summary>
    ''' The deleted list is its own instance, separate from _InfantInterviewRiskList. This class
    ''' never moves, adds or removes items in either list; callers manage their contents.
    ''' </summary>
    Private _InfantInterviewRiskDeletedList As ServiceList(Of InfantInterviewRisk) = New ServiceList(Of InfantInterviewRisk)
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Only properties carry DataMember, and none sets a Name, so each serialized member takes its
    ''' property's name, here ID. Renaming any property changes the contract that clients exchange.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal Value As System.Guid)
            _ID = Value
        End Set
    End Property

    ''' <summary>
    ''' Every property is Overridable, so a derived class can replace its getter or setter. The
    ''' serializer then goes through the override rather than reaching the field.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property Part_ID() As System.Guid
        Get
            Return _Part_ID
        End Get
        Set(ByVal Value As System.Guid)
            _Part_ID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property NutritionPracticesTextbox2() As String
        Get
            Return _NutritionPracticesTextbox2
        End Get
        Set(ByVal Value As String)
            _NutritionPracticesTextbox2 = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BFActionCd() As String
        Get
            Return _BFActionCd
        End Get
        Set(ByVal Value As String)
            _BFActionCd = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BFTermWeekNr() As Nullable(Of Short)
        Get
            Return _BFTermWeekNr
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _BFTermWeekNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BFTermRsnCd() As String
        Get
            Return _BFTermRsnCd
        End Get
        Set(ByVal Value As String)
            _BFTermRsnCd = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BFEverIn() As Nullable(Of Boolean)
        Get
            Return _BFEverIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _BFEverIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property NutritionPracticesTextbox1() As String
        Get
            Return _NutritionPracticesTextbox1
        End Get
        Set(ByVal Value As String)
            _NutritionPracticesTextbox1 = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property HealthMedicalTextbox1() As String
        Get
            Return _HealthMedicalTextbox1
        End Get
        Set(ByVal Value As String)
            _HealthMedicalTextbox1 = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property MedicalConditionIn() As Nullable(Of Boolean)
        Get
            Return _MedicalConditionIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _MedicalConditionIn = Value
        End Set
    End Property

    ''' <summary>
    ''' MomPrePregWeightLBS and MomCurrentWeightLBS are separate stored values, and no change
    ''' between them is computed here. A reader needing the difference works it out, for example 162
    ''' minus 150 gives 12.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property MomPrePregWeightLBS() As Nullable(Of Short)
        Get
            Return _MomPrePregWeightLBS
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _MomPrePregWeightLBS = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property MomCurrentWeightLBS() As Nullable(Of Short)
        Get
            Return _MomCurrentWeightLBS
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _MomCurrentWeightLBS = Value
        End Set
    End Property

    ''' <summary>
    ''' HasValue is False here until a height is assigned, because the backing field starts as
    ''' Nothing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property MomHeightInches() As Nullable(Of Byte)
        Get
            Return _MomHeightInches
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _MomHeightInches = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DadWeightLBS() As Nullable(Of Short)
        Get
            Return _DadWeightLBS
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _DadWeightLBS = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DadHeightInches() As Nullable(Of Byte)
        Get
            Return _DadHeightInches
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _DadHeightInches = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ShotRecordDiscussIn() As Nullable(Of Boolean)
        Get
            Return _ShotRecordDiscussIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _ShotRecordDiscussIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ShotRecordViewIn() As Nullable(Of Boolean)
        Get
            Return _ShotRecordViewIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _ShotRecordViewIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DtaPNr() As Nullable(Of Byte)
        Get
            Return _DtaPNr
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _DtaPNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property OralHealthTextbox1() As String
        Get
            Return _OralHealthTextbox1
        End Get
        Set(ByVal Value As String)
            _OralHealthTextbox1 = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LifeStyleTextbox1() As String
        Get
            Return _LifeStyleTextbox1
        End Get
        Set(ByVal Value As String)
            _LifeStyleTextbox1 = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property HouseholdSmokeIn() As Nullable(Of Boolean)
        Get
            Return _HouseholdSmokeIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _HouseholdSmokeIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property MomOnWICIn() As Nullable(Of Boolean)
        Get
            Return _MomOnWICIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _MomOnWICIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property MomEligibleWICIn() As Nullable(Of Boolean)
        Get
            Return _MomEligibleWICIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _MomEligibleWICIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal Value As System.Guid)
            _InsertStfpID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As Date
        Get
            Return _InsertDt
        End Get
        Set(ByVal Value As Date)
            _InsertDt = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal Value As System.Guid)
            _ModifyStfpID = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyDt() As Date
        Get
            Return _ModifyDt
        End Get
        Set(ByVal Value As Date)
            _ModifyDt = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property RecordedDt() As DateTimeOffset
        Get
            Return _RecordedDt
        End Get
        Set(ByVal Value As DateTimeOffset)
            _RecordedDt = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BreastMilkOtherCd() As String
        Get
            Return _BreastMilkOtherCd
        End Get
        Set(ByVal Value As String)
            _BreastMilkOtherCd = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FormulaAmountCd() As String
        Get
            Return _FormulaAmountCd
        End Get
        Set(ByVal Value As String)
            _FormulaAmountCd = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property HealthCareProviderIn() As Nullable(Of Boolean)
        Get
            Return _HealthCareProviderIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _HealthCareProviderIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property HealthCareProvider() As String
        Get
            Return _HealthCareProvider
        End Get
        Set(ByVal Value As String)
            _HealthCareProvider = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LifeStyleTextBox2() As String
        Get
            Return _LifeStyleTextBox2
        End Get
        Set(ByVal Value As String)
            _LifeStyleTextBox2 = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property NoHCPIn() As Nullable(Of Boolean)
        Get
            Return _NoHCPIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _NoHCPIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FromBF() As Nullable(Of Boolean)
        Get
            Return _FromBF
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _FromBF = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BreastMilkOtherIn() As Nullable(Of Boolean)
        Get
            Return _BreastMilkOtherIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _BreastMilkOtherIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property VitaminsIn() As Nullable(Of Boolean)
        Get
            Return _VitaminsIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _VitaminsIn = Value
        End Set
    End Property

    ''' <summary>
    ''' OtherIntroducedWeekNr and OtherFoodIntroducedWeekNr are distinct members with distinct
    ''' backing fields. Setting one leaves the other unchanged.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property OtherIntroducedWeekNr() As Nullable(Of Short)
        Get
            Return _OtherIntroducedWeekNr
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _OtherIntroducedWeekNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FormulaIntroducedWeekNr() As Nullable(Of Short)
        Get
            Return _FormulaIntroducedWeekNr
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _FormulaIntroducedWeekNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property OtherIntroducedRegWeekNr() As Nullable(Of Short)
        Get
            Return _OtherIntroducedRegWeekNr
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _OtherIntroducedRegWeekNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FormulaIntroducedRegWeekNr() As Nullable(Of Short)
        Get
            Return _FormulaIntroducedRegWeekNr
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _FormulaIntroducedRegWeekNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property OtherFoodIntroducedWeekNr() As Nullable(Of Short)
        Get
            Return _OtherFoodIntroducedWeekNr
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _OtherFoodIntroducedWeekNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property NutritionPracticesTextbox3() As String
        Get
            Return _NutritionPracticesTextbox3
        End Get
        Set(ByVal Value As String)
            _NutritionPracticesTextbox3 = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property NutritionPracticesTextbox4() As String
        Get
            Return _NutritionPracticesTextbox4
        End Get
        Set(ByVal Value As String)
            _NutritionPracticesTextbox4 = Value
        End Set
    End Property

    ''' <summary>
    ''' A ServiceList collection of child <see>InfantInterviewRisk</see>s
    ''' </summary>
    <DataMember()> _
    Public Overridable Property InfantInterviewRiskList() As ServiceList(Of InfantInterviewRisk)
        Get
            Return _InfantInterviewRiskList
        End Get
        Set(ByVal Value As ServiceList(Of InfantInterviewRisk))
            ' Assigning replaces the whole list, and the field initializer never runs again. After
            ' assigning Nothing, the getter returns Nothing and any caller adding items will hit
            ' NullReferenceException.
            _InfantInterviewRiskList = Value
        End Set
    End Property

    ''' <summary>
    ''' A ServiceList collection of child <see>InfantInterviewRisk</see>s
    ''' </summary>
    <DataMember()> _
    Public Overridable Property InfantInterviewRiskDeletedList() As ServiceList(Of InfantInterviewRisk)
        Get
            Return _InfantInterviewRiskDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of InfantInterviewRisk))
            ' This follows the same replacement rule as InfantInterviewRiskList. It is serialized
            ' as a separate member, so both lists travel together in one message.
            _InfantInterviewRiskDeletedList = Value
        End Set
    End Property
#End Region

End Class
