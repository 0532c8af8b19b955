' Holds one interview's answers as a serializable DataContract object linked to a parent by
' Part_ID. It covers free-text notes, coded answers, small counts and measurements, yes-or-no
' flags, audit stamps and a pair of child-risk lists. Every property is Overridable and only
' stores and returns its private field, so no range check, default or dependency between answers
' is enforced here. Most answers are Nullable, which keeps an unanswered question distinct from a
' False or zero answer after serialization. The two ChildInterviewRisk lists start empty and are
' serialized with the rest.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.ClinicServices.DAL
<DataContract()>
Public Class InterviewChild
    Inherits WICBusinessObject

    ''' <summary>
    ''' ID and Part_ID are Guid values, so both read Guid.Empty until assigned; nothing here ties
    ''' Part_ID to an existing record.
    ''' </summary>
    Private _ID As System.Guid
    Private _Part_ID As System.Guid
    ''' <summary>
    ''' Code fields such as BFActionCd and BFTermRsnCd are free strings; no list of allowed codes is
    ''' checked here, so any value, including an empty string, is stored as given.
    ''' </summary>
    Private _BFActionCd As String
    ''' <summary>
    ''' Nullable(Of Short) allows -32768 to 32767 or Nothing; the type accepts negative week
    ''' numbers, so any lower bound must be enforced by callers.
    ''' </summary>
    Private _BFTermWeekNr As Nullable(Of Short)
    Private _BFTermRsnCd As String
    ''' <summary>
    ''' Each Nullable(Of Boolean) flag has three states: True, False, and Nothing when never set. A
    ''' test like If x Then treats Nothing as not True, so code that must tell an unanswered
    ''' question from a No should check HasValue first.
    ''' </summary>
    Private _BFEverIn As Nullable(Of Boolean)
    ''' <summary>
    ''' The Textbox fields hold free text of any length; no trimming or size limit is applied before
    ''' serialization.
    ''' </summary>
    Private _NutritionPracticesTextbox1 As String
    Private _NutritionPracticesTextbox2 As String
    Private _HealthMedicalTextbox1 As String
    Private _MedicalConditionIn As Nullable(Of Boolean)
    ''' <summary>
    ''' Weights are Short, so values above 32767 cannot be stored; converting a larger number with
    ''' CShort raises an OverflowException rather than truncating.
    ''' </summary>
    Private _MomCurrentWeightLBS As Nullable(Of Short)
    ''' <summary>
    ''' Heights use Nullable(Of Byte), range 0 to 255, so CByte on 300 throws an OverflowException;
    ''' DadHeightInches, DtaPNr and TVHourNr share the same limit.
    ''' </summary>
    Private _MomHeightInches As Nullable(Of Byte)
    Private _DadWeightLBS As Nullable(Of Short)
    Private _DadHeightInches As Nullable(Of Byte)
    ''' <summary>
    ''' ShotRecordDiscussIn and ShotRecordViewIn are independent flags; either can be True while the
    ''' other is Nothing.
    ''' </summary>
    Private _ShotRecordDiscussIn As Nullable(Of Boolean)
    Private _ShotRecordViewIn As Nullable(Of Boolean)
    ''' <summary>
    ''' DtaPNr holds a Byte from 0 to 255, or Nothing; no narrower range is checked here.
    ''' </summary>
    Private _DtaPNr As Nullable(Of Byte)
    Private _OralHealthTextbox1 As String
    Private _LifeStyleTextbox1 As String
    ''' <summary>
    ''' TVHourNr is a Byte, so fractional values cannot be stored; CByte(1.5) gives 2 and CByte(2.5)
    ''' also gives 2, because VB rounds halves to the nearest even number.
    ''' </summary>
    Private _TVHourNr As Nullable(Of Byte)
    Private _HouseholdSmokeIn As Nullable(Of Boolean)
    Private _SocialEnvironmentTextbox1 As String
    ''' <summary>
    ''' The insert and modify stamps default to Guid.Empty and DateTime.MinValue, and this class
    ''' never sets them itself.
    ''' </summary>
    Private _InsertStfpID As System.Guid
    Private _InsertDt As System.DateTime
    Private _ModifyStfpID As System.Guid
    Private _ModifyDt As System.DateTime
    ''' <summary>
    ''' RecordedDt is a non-nullable DateTimeOffset, so an object with no recorded date reads
    ''' DateTimeOffset.MinValue instead of Nothing, unlike most answers here.
    ''' </summary>
    Private _RecordedDt As DateTimeOffset
    Private _DentistIn As Nullable(Of Boolean)
    ''' <summary>
    ''' HealthCareProviderIn, HealthCareProvider and NoHCPIn are stored independently. Nothing stops
    ''' the flag being False while the name is filled in, or both flags being True, so keeping them
    ''' consistent rests with callers.
    ''' </summary>
    Private _HealthCareProviderIn As Nullable(Of Boolean)
    Private _HealthCareProvider As String
    ''' <summary>
    ''' Other and Formula each have an IntroducedWeekNr and an IntroducedRegWeekNr of the same type;
    ''' they are stored separately, and no rule here orders or relates them.
    ''' </summary>
    Private _OtherIntroducedWeekNr As Nullable(Of Short)
    Private _OtherIntroducedRegWeekNr As Nullable(Of Short)
    Private _FormulaIntroducedWeekNr As Nullable(Of Short)
    Private _NoHCPIn As Nullable(Of Boolean)
    ''' <summary>
    ''' FromBF is a nullable flag like the others; no code here relates it to BFEverIn or
    ''' BFActionCd.
    ''' </summary>
    Private _FromBF As Nullable(Of Boolean)
    ''' <summary>
    ''' BreastMilkOtherCd and BreastMilkOtherIn are a code and a flag kept apart; setting the flag
    ''' to False does not clear the code.
    ''' </summary>
    Private _BreastMilkOtherCd As String
    Private _BreastMilkOtherIn As Nullable(Of Boolean)
    Private _VitaminsIn As Nullable(Of Boolean)
    Private _OtherFoodIntroducedWeekNr As Nullable(Of Short)
    ''' <summary>
    ''' FormulaAmountCd is a code string rather than a number, so it cannot be used in arithmetic as
    ''' it stands.
    ''' </summary>
    Private _FormulaAmountCd As String
    Private _FormulaIntroducedRegWeekNr As Nullable(Of Short)

    ''' <summary>
    ''' Both risk lists start as empty ServiceList instances. DataContractSerializer skips field
    ''' initializers when it rebuilds an object, so after deserialization a list absent from the
    ''' message is Nothing and must be checked before use.
    ''' </summary>
    Private _ChildInterviewRiskList As New ServiceList(Of ChildInterviewRisk)
    ''' <summary>
    ''' The DeletedList has the same element type and is serialized alongside the main list; no code
    ''' here moves entries between them.
    ''' </summary>
    Private _ChildInterviewRiskDeletedList As New ServiceList(Of ChildInterviewRisk)

    ''' <summary>
    ''' DataMember is placed on the properties, not the private fields, so the serializer reads and
    ''' writes through these getters and setters, and an override in a derived class changes what is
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
    Public Overridable Property Part_ID() As System.Guid
        Get
            Return _Part_ID
        End Get
        Set(ByVal Value As System.Guid)
            _Part_ID = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property BFActionCd() As String
        Get
            Return _BFActionCd
        End Get
        Set(ByVal Value As String)
            _BFActionCd = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property BFTermWeekNr() As Nullable(Of Short)
        Get
            Return _BFTermWeekNr
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _BFTermWeekNr = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property BFTermRsnCd() As String
        Get
            Return _BFTermRsnCd
        End Get
        Set(ByVal Value As String)
            _BFTermRsnCd = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property BFEverIn() As Nullable(Of Boolean)
        Get
            Return _BFEverIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _BFEverIn = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property NutritionPracticesTextbox1() As String
        Get
            Return _NutritionPracticesTextbox1
        End Get
        Set(ByVal Value As String)
            _NutritionPracticesTextbox1 = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property NutritionPracticesTextbox2() As String
        Get
            Return _NutritionPracticesTextbox2
        End Get
        Set(ByVal Value As String)
            _NutritionPracticesTextbox2 = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property HealthMedicalTextbox1() As String
        Get
            Return _HealthMedicalTextbox1
        End Get
        Set(ByVal Value As String)
            _HealthMedicalTextbox1 = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property MedicalConditionIn() As Nullable(Of Boolean)
        Get
            Return _MedicalConditionIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _MedicalConditionIn = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property MomCurrentWeightLBS() As Nullable(Of Short)
        Get
            Return _MomCurrentWeightLBS
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _MomCurrentWeightLBS = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property MomHeightInches() As Nullable(Of Byte)
        Get
            Return _MomHeightInches
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _MomHeightInches = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property DadWeightLBS() As Nullable(Of Short)
        Get
            Return _DadWeightLBS
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _DadWeightLBS = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property DadHeightInches() As Nullable(Of Byte)
        Get
            Return _DadHeightInches
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _DadHeightInches = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property ShotRecordDiscussIn() As Nullable(Of Boolean)
        Get
            Return _ShotRecordDiscussIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _ShotRecordDiscussIn = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property ShotRecordViewIn() As Nullable(Of Boolean)
        Get
            Return _ShotRecordViewIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _ShotRecordViewIn = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property DtaPNr() As Nullable(Of Byte)
        Get
            Return _DtaPNr
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _DtaPNr = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property OralHealthTextbox1() As String
        Get
            Return _OralHealthTextbox1
        End Get
        Set(ByVal Value As String)
            _OralHealthTextbox1 = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property LifeStyleTextbox1() As String
        Get
            Return _LifeStyleTextbox1
        End Get
        Set(ByVal Value As String)
            _LifeStyleTextbox1 = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property TVHourNr() As Nullable(Of Byte)
        Get
            Return _TVHourNr
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _TVHourNr = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property HouseholdSmokeIn() As Nullable(Of Boolean)
        Get
            Return _HouseholdSmokeIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _HouseholdSmokeIn = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property SocialEnvironmentTextbox1() As String
        Get
            Return _SocialEnvironmentTextbox1
        End Get
        Set(ByVal Value As String)
            _SocialEnvironmentTextbox1 = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal Value As System.Guid)
            _InsertStfpID = Value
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
    Public Overridable Property RecordedDt() As DateTimeOffset
        Get
            Return _RecordedDt
        End Get
        Set(ByVal Value As DateTimeOffset)
            _RecordedDt = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property DentistIn() As Nullable(Of Boolean)
        Get
            Return _DentistIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _DentistIn = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property HealthCareProviderIn() As Nullable(Of Boolean)
        Get
            Return _HealthCareProviderIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _HealthCareProviderIn = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property HealthCareProvider() As String
        Get
            Return _HealthCareProvider
        End Get
        Set(ByVal Value As String)
            _HealthCareProvider = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property OtherIntroducedWeekNr() As Nullable(Of Short)
        Get
            Return _OtherIntroducedWeekNr
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _OtherIntroducedWeekNr = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property OtherIntroducedRegWeekNr() As Nullable(Of Short)
        Get
            Return _OtherIntroducedRegWeekNr
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _OtherIntroducedRegWeekNr = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property FormulaIntroducedWeekNr() As Nullable(Of Short)
        Get
            Return _FormulaIntroducedWeekNr
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _FormulaIntroducedWeekNr = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property NoHCPIn() As Nullable(Of Boolean)
        Get
            Return _NoHCPIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _NoHCPIn = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property FromBF() As Nullable(Of Boolean)
        Get
            Return _FromBF
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _FromBF = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property BreastMilkOtherCd() As String
        Get
            Return _BreastMilkOtherCd
        End Get
        Set(ByVal Value As String)
            _BreastMilkOtherCd = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property BreastMilkOtherIn() As Nullable(Of Boolean)
        Get
            Return _BreastMilkOtherIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _BreastMilkOtherIn = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property VitaminsIn() As Nullable(Of Boolean)
        Get
            Return _VitaminsIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _VitaminsIn = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property OtherFoodIntroducedWeekNr() As Nullable(Of Short)
        Get
            Return _OtherFoodIntroducedWeekNr
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _OtherFoodIntroducedWeekNr = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property FormulaAmountCd() As String
        Get
            Return _FormulaAmountCd
        End Get
        Set(ByVal Value As String)
            _FormulaAmountCd = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property FormulaIntroducedRegWeekNr() As Nullable(Of Short)
        Get
            Return _FormulaIntroducedRegWeekNr
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _FormulaIntroducedRegWeekNr = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property ChildInterviewRiskList() As ServiceList(Of ChildInterviewRisk)
        Get
            Return _ChildInterviewRiskList
        End Get
        Set(ByVal Value As ServiceList(Of ChildInterviewRisk))
            ' The setter replaces the list outright and accepts Nothing, so code reading
            ' ChildInterviewRiskList cannot assume the list is not Nothing.
            _ChildInterviewRiskList = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property ChildInterviewRiskDeletedList() As ServiceList(Of ChildInterviewRisk)
        Get
            Return _ChildInterviewRiskDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ChildInterviewRisk))
            ' This setter works like the main list's: any list, or Nothing, replaces the current
            ' one, and no entries are merged.
            _ChildInterviewRiskDeletedList = Value
        End Set
    End Property

End Class
