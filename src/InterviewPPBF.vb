' Holds one PPBF interview record as a flat set of serializable answers, counts and audit values,
' plus two lists of PPBFInterviewRisk children. Each private field is exposed by one Overridable
' property whose getter returns it and whose setter stores the incoming value without any check.
' DataContractSerializer sees only the DataMember-marked properties, so the property names form
' the exchanged contract. Counts use Nullable(Of Byte), flags use Nullable(Of Boolean), and text
' and codes use plain String, so an unset answer stays Nothing rather than collapsing to 0 or
' False.
Imports TALMEBEX.Services.Base
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.Base.Utility.StringUtils
Imports TALMEBEX.Services.ClinicServices.DataAccess
Imports System.Data.SqlClient
Imports System.Runtime.Serialization
''' <summary>
''' InterviewPPBF represents the underlaying data for the service 
'''  </summary>
<DataContract()> _
Public Class InterviewPPBF
    Inherits WICBusinessObject

#Region "Private Variables"
    ''' <summary>
    ''' Guid keys are not nullable. When unset they read as Guid.Empty, which is the value to test
    ''' for a record that has not been given a key.
    ''' </summary>
    Private _ID As System.Guid
    ''' <summary>
    ''' _Part_ID defaults to Guid.Empty in the same way. This class never relates it to _ID or to
    ''' the child risk entries.
    ''' </summary>
    Private _Part_ID As System.Guid
    ''' <summary>
    ''' The numbered _BFSupportTextbox fields are independent strings, each Nothing until set. This
    ''' class never joins, trims or compares them.
    ''' </summary>
    Private _BFSupportTextbox1 As String
    Private _BFSupportTextbox2 As String
    Private _BFSupportTextbox3 As String
    ''' <summary>
    ''' _WorkIn and the other Nullable(Of Boolean) flags take True, False or Nothing.
    ''' GetValueOrDefault turns Nothing into False, so use HasValue whenever an unanswered flag must
    ''' not read as False.
    ''' </summary>
    Private _WorkIn As Nullable(Of Boolean)
    Private _BFSupportTextbox4 As String
    Private _HealthMedicalTextbox1 As String
    Private _BFPCInterestIn As Nullable(Of Boolean)
    Private _HealthMedicalTextbox2 As String
    Private _MedicalConditionIn As Nullable(Of Boolean)
    ''' <summary>
    ''' _FirstPregnancyIn is not tied to _PreviousPregnancyNr. A value of True alongside a count of
    ''' 3 is stored as given, because no field here is checked against another.
    ''' </summary>
    Private _FirstPregnancyIn As Nullable(Of Boolean)
    ''' <summary>
    ''' Pregnancy and birth counts are Byte, holding 0 to 255 or Nothing. _PreviousLiveBirthNr may
    ''' exceed _PreviousPregnancyNr, since neither setter compares the two.
    ''' </summary>
    Private _PreviousPregnancyNr As Nullable(Of Byte)
    Private _PreviousLiveBirthNr As Nullable(Of Byte)
    ''' <summary>
    ''' _Pregnancy20WeekNr shares the Byte range. Converting an Integer such as 256 into it raises
    ''' OverflowException before this field is reached.
    ''' </summary>
    Private _Pregnancy20WeekNr As Nullable(Of Byte)
    Private _ComplicationsIn As Nullable(Of Boolean)
    Private _HealthMedicalTextbox3 As String
    Private _NutritionPracticesTextbox1 As String
    Private _NutritionPracticesTextbox2 As String
    Private _NutritionPracticesTextbox3 As String
    Private _NutritionPracticesTextbox4 As String
    ''' <summary>
    ''' Cigarette counts before, during and now are three separate Byte values, for example 10, 0
    ''' and 5. No trend or total is derived from them here, and a count above 255 cannot be held.
    ''' </summary>
    Private _CigarettesPerDayBeforeNr As Nullable(Of Byte)
    Private _CigarettesPerDayDuringNr As Nullable(Of Byte)
    Private _CigarettesPerDayNowNr As Nullable(Of Byte)
    Private _HouseholdSmokeIn As Nullable(Of Boolean)
    ''' <summary>
    ''' The weekly drink counts follow the same Byte rule: 0 to 255, or Nothing when unanswered,
    ''' which differs from a stored 0.
    ''' </summary>
    Private _DrinksPerWeekBeforeNr As Nullable(Of Byte)
    Private _DrinksPerWeekDuringNr As Nullable(Of Byte)
    ''' <summary>
    ''' _DrinkingNowIn is not kept in step with _DrinksPerWeekNowNr or _DrinksPerDayNowNr. False
    ''' together with a weekly count of 7 is accepted unchanged.
    ''' </summary>
    Private _DrinkingNowIn As Nullable(Of Boolean)
    Private _DrinksPerWeekNowNr As Nullable(Of Byte)
    Private _LifeStyleTextbox1 As String
    Private _SocialEnvironmentTextbox1 As String
    ''' <summary>
    ''' The insert and modify audit values are ordinary read/write members that nothing here fills
    ''' in. Until set, they hold Guid.Empty and DateTime.MinValue, and the Date values carry no
    ''' offset.
    ''' </summary>
    Private _InsertStfpID As System.Guid
    Private _InsertDt As Date
    Private _ModifyStfpID As System.Guid
    Private _ModifyDt As Date
    ''' <summary>
    ''' _ParticipantTypeCd is a free string code. No list of allowed values is applied to it, and
    ''' Nothing is allowed.
    ''' </summary>
    Private _ParticipantTypeCd As String
    ''' <summary>
    ''' DateTimeOffset keeps the UTC offset with the moment, unlike the Date audit fields. It is not
    ''' nullable, so an unset value reads as DateTimeOffset.MinValue.
    ''' </summary>
    Private _RecordedDt As DateTimeOffset
    Private _HealthCareProviderIn As Nullable(Of Boolean)
    ''' <summary>
    ''' _HealthCareProvider, _HealthCareProviderIn and _NoHCPIn are stored independently. The class
    ''' accepts any mix, such as both flags True with no provider text.
    ''' </summary>
    Private _HealthCareProvider As String
    Private _NoHCPIn As Nullable(Of Boolean)
    ''' <summary>
    ''' _DrinksPerDayNowNr is stored beside _DrinksPerWeekNowNr, not computed from it. Setting 2 per
    ''' day leaves the weekly value as it was rather than making it 14.
    ''' </summary>
    Private _DrinksPerDayNowNr As Nullable(Of Byte)
    Private _BingeDrinkingIn As Nullable(Of Boolean)
    Private _TobaccoUseIn As Nullable(Of Boolean)
    ''' <summary>
    ''' A new instance starts with two separate empty lists, so items can be added at once.
    ''' DataContractSerializer skips field initializers when it creates an instance, so after
    ''' deserialization each list holds what the message carried, and Nothing if the member was
    ''' missing.
    ''' </summary>
    Private _PPBFInterviewRiskList As ServiceList(Of PPBFInterviewRisk) = New ServiceList(Of PPBFInterviewRisk)
    ''' <summary>
    ''' The deleted list is a separate instance from _PPBFInterviewRiskList. This class does not
    ''' move, add or remove items in either list.
    ''' </summary>
    Private _PPBFInterviewRiskDeletedList As ServiceList(Of PPBFInterviewRisk) = New ServiceList(Of PPBFInterviewRisk)
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' DataMember is set on properties only and without a Name, so each serialized member is named
    ''' after its property, here ID. Renaming a property therefore changes the exchanged contract.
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
    ''' Every property is Overridable, so a derived class may replace the getter or setter.
    ''' Serialization then runs through the override rather than through the field.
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
    Public Overridable Property BFSupportTextbox1() As String
        Get
            Return _BFSupportTextbox1
        End Get
        Set(ByVal Value As String)
            _BFSupportTextbox1 = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BFSupportTextbox2() As String
        Get
            Return _BFSupportTextbox2
        End Get
        Set(ByVal Value As String)
            _BFSupportTextbox2 = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BFSupportTextbox3() As String
        Get
            Return _BFSupportTextbox3
        End Get
        Set(ByVal Value As String)
            _BFSupportTextbox3 = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property WorkIn() As Nullable(Of Boolean)
        Get
            Return _WorkIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _WorkIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BFSupportTextbox4() As String
        Get
            Return _BFSupportTextbox4
        End Get
        Set(ByVal Value As String)
            _BFSupportTextbox4 = Value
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
    Public Overridable Property BFPCInterestIn() As Nullable(Of Boolean)
        Get
            Return _BFPCInterestIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _BFPCInterestIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property HealthMedicalTextbox2() As String
        Get
            Return _HealthMedicalTextbox2
        End Get
        Set(ByVal Value As String)
            _HealthMedicalTextbox2 = Value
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

    <DataMember()> _
    Public Overridable Property FirstPregnancyIn() As Nullable(Of Boolean)
        Get
            Return _FirstPregnancyIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _FirstPregnancyIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property PreviousPregnancyNr() As Nullable(Of Byte)
        Get
            Return _PreviousPregnancyNr
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _PreviousPregnancyNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property PreviousLiveBirthNr() As Nullable(Of Byte)
        Get
            Return _PreviousLiveBirthNr
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _PreviousLiveBirthNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Pregnancy20WeekNr() As Nullable(Of Byte)
        Get
            Return _Pregnancy20WeekNr
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _Pregnancy20WeekNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ComplicationsIn() As Nullable(Of Boolean)
        Get
            Return _ComplicationsIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _ComplicationsIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property HealthMedicalTextbox3() As String
        Get
            Return _HealthMedicalTextbox3
        End Get
        Set(ByVal Value As String)
            _HealthMedicalTextbox3 = Value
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
    Public Overridable Property NutritionPracticesTextbox2() As String
        Get
            Return _NutritionPracticesTextbox2
        End Get
        Set(ByVal Value As String)
            _NutritionPracticesTextbox2 = Value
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

    <DataMember()> _
    Public Overridable Property CigarettesPerDayBeforeNr() As Nullable(Of Byte)
        Get
            Return _CigarettesPerDayBeforeNr
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _CigarettesPerDayBeforeNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property CigarettesPerDayDuringNr() As Nullable(Of Byte)
        Get
            Return _CigarettesPerDayDuringNr
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _CigarettesPerDayDuringNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property CigarettesPerDayNowNr() As Nullable(Of Byte)
        Get
            Return _CigarettesPerDayNowNr
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _CigarettesPerDayNowNr = Value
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
    Public Overridable Property DrinksPerWeekBeforeNr() As Nullable(Of Byte)
        Get
            Return _DrinksPerWeekBeforeNr
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _DrinksPerWeekBeforeNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DrinksPerWeekDuringNr() As Nullable(Of Byte)
        Get
            Return _DrinksPerWeekDuringNr
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _DrinksPerWeekDuringNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DrinkingNowIn() As Nullable(Of Boolean)
        Get
            Return _DrinkingNowIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _DrinkingNowIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DrinksPerWeekNowNr() As Nullable(Of Byte)
        Get
            Return _DrinksPerWeekNowNr
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _DrinksPerWeekNowNr = Value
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
    Public Overridable Property SocialEnvironmentTextbox1() As String
        Get
            Return _SocialEnvironmentTextbox1
        End Get
        Set(ByVal Value As String)
            _SocialEnvironmentTextbox1 = Value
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
    Public Overridable Property ParticipantTypeCd() As String
        Get
            Return _ParticipantTypeCd
        End Get
        Set(ByVal Value As String)
            _ParticipantTypeCd = Value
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
    Public Overridable Property NoHCPIn() As Nullable(Of Boolean)
        Get
            Return _NoHCPIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _NoHCPIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DrinksPerDayNowNr() As Nullable(Of Byte)
        Get
            Return _DrinksPerDayNowNr
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _DrinksPerDayNowNr = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BingeDrinkingIn() As Nullable(Of Boolean)
        Get
            Return _BingeDrinkingIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _BingeDrinkingIn = Value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property TobaccoUseIn() As Nullable(Of Boolean)
        Get
            Return _TobaccoUseIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _TobaccoUseIn = Value
        End Set
    End Property

    ''' <summary>
    ''' A ServiceList collection of child <see>PPBFInterviewRisk</see>s
    ''' </summary>
    <DataMember()> _
    Public Overridable Property PPBFInterviewRiskList() As ServiceList(Of PPBFInterviewRisk)
        Get
            Return _PPBFInterviewRiskList
        End Get
        Set(ByVal Value As ServiceList(Of PPBFInterviewRisk))
            ' Assigning replaces the whole list, and the initializer does not run again. Once
            ' Nothing is assigned, the getter returns Nothing and adding items through it fails
            ' with NullReferenceException.
            _PPBFInterviewRiskList = Value
        End Set
    End Property

    ''' <summary>
    ''' A ServiceList collection of child <see>PPBFInterviewRisk</see>s
    ''' </summary>
    <DataMember()> _
    Public Overridable Property PPBFInterviewRiskDeletedList() As ServiceList(Of PPBFInterviewRisk)
        Get
            Return _PPBFInterviewRiskDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of PPBFInterviewRisk))
            ' This follows the same replacement rule as PPBFInterviewRiskList. It is serialized as
            ' its own member, so both lists are sent together in one message.
            _PPBFInterviewRiskDeletedList = Value
        End Set
    End Property
#End Region

End Class
