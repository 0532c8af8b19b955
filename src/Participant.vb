' Holds one participant record as a data-contract object built on WICBusinessObject. It has a set
' of scalar attributes and, for each related kind of child record, a pair of ServiceList
' collections: one for the live entries and one named as its deleted counterpart. Every scalar and
' list is exposed through an Overridable property marked DataMember, so the serializer reads and
' writes the object through those getters and setters. The only logic is in
' CurrentParticipantType, which takes the first entry of ParticipantTypeList, and in IsInfant,
' which builds on it and on ChildCertificationIn. Both need ParticipantTypeList to be filled
' before they are called. The accessors store and return values exactly as given, with no
' validation.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.Base
Imports System.Runtime.Serialization

''' <summary>
''' Because the class has DataContract, only members marked DataMember take part in serialization.
''' The members marked here are the public properties, not the private fields, so adding a field
''' without a matching DataMember property keeps it out of every serialized payload.
''' </summary>
<DataContract()>
Public Class Participant
    Inherits WICBusinessObject

    ''' <summary>
    ''' These backing fields hold the scalar attributes. Nothing in the class assigns them except
    ''' the property setters below, so each one keeps its type's default until a caller or loader
    ''' sets it.
    ''' </summary>
    Private _ID As Guid
    Private _FMem_ID As Guid
    Private _SexCd As String
    ''' <summary>
    ''' Nullable flags like this one have three states: True, False, and Nothing for a value that
    ''' was never recorded. The plain Boolean fields such as _FosterChildIn and _FMEligibleIn start
    ''' as False and cannot express that a value was not recorded.
    ''' </summary>
    Private _HispanicIn As Nullable(Of Boolean)
    Private _FosterChildIn As Boolean
    Private _FIIssuanceCd As String
    Private _FMEligibleIn As Boolean
    Private _MomPart_ID As Nullable(Of Guid)
    Private _MomFullName As String
    Private _MiscarriageIn As Nullable(Of Boolean)
    ''' <summary>
    ''' The four audit fields use plain Date, while the later date fields use DateTimeOffset and
    ''' carry an offset. Comparing an insert or modify stamp with, say, _FosterChildChangeDt
    ''' therefore needs an explicit conversion rather than a direct comparison.
    ''' </summary>
    Private _InsertStfpID As Guid
    Private _InsertDt As Date
    Private _ModifyStfpID As Guid
    Private _ModifyDt As Date
    ''' <summary>
    ''' This is the one scalar that feeds logic in the class: when it holds True, IsInfant returns
    ''' False even if the type code marks an infant.
    ''' </summary>
    Private _ChildCertificationIn As Nullable(Of Boolean)
    Private _FosterChildDt As Nullable(Of DateTimeOffset)
    Private _FosterChildChangeDt As Nullable(Of DateTimeOffset)
    Private _ChildCertificationDt As Nullable(Of DateTimeOffset)
    Private _ExpectedBirthDt As Nullable(Of DateTimeOffset)
    Private _OtherGender As String
    Private _OrientationCd As String
    Private _OtherOrientation As String
    Private _MENAIn As Nullable(Of Boolean)

    ''' <summary>
    ''' Each child kind gets two lists, both created empty when the object is constructed: the live
    ''' list and its DeletedList partner. The class keeps no link between the two.
    ''' DataContractSerializer creates instances without running these initializers, so after
    ''' deserialization a list whose member is missing from the payload is Nothing rather than an
    ''' empty ServiceList.
    ''' </summary>
    Private _ApplicationList As New ServiceList(Of Application)
    Private _ApplicationDeletedList As New ServiceList(Of Application)
    Private _BloodWorkList As New ServiceList(Of BloodWork)
    Private _BloodWorkDeletedList As New ServiceList(Of BloodWork)
    Private _RiskHeaderList As New ServiceList(Of RiskHeader)
    Private _RiskHeaderDeletedList As New ServiceList(Of RiskHeader)
    Private _ParticipantViolationList As New ServiceList(Of ParticipantViolation)
    Private _ParticipantViolationDeletedList As New ServiceList(Of ParticipantViolation)
    ''' <summary>
    ''' CurrentParticipantType reads index 0 of this list, so the order in which entries are added
    ''' decides which type counts as current.
    ''' </summary>
    Private _ParticipantTypeList As New ServiceList(Of ParticipantType)
    Private _ParticipantTypeDeletedList As New ServiceList(Of ParticipantType)
    Private _CommentList As New ServiceList(Of Comment)
    Private _CommentDeletedList As New ServiceList(Of Comment)
    Private _ParticipantRetrievalList As New ServiceList(Of ParticipantRetrieval)
    Private _ParticipantRetrievalDeletedList As New ServiceList(Of ParticipantRetrieval)
    Private _ParticipantRaceList As New ServiceList(Of ParticipantRace)
    Private _ParticipantRaceDeletedList As New ServiceList(Of ParticipantRace)
    Private _ParticipantWaitlistList As New ServiceList(Of ParticipantWaitlist)
    Private _ParticipantWaitlistDeletedList As New ServiceList(Of ParticipantWaitlist)
    Private _ParticipantIncFamilyList As New ServiceList(Of ParticipantIncFamily)
    Private _ParticipantIncFamilyDeletedList As New ServiceList(Of ParticipantIncFamily)
    Private _FIList As New ServiceList(Of FI)
    Private _FIDeletedList As New ServiceList(Of FI)
    Private _ParticipantCarePlanList As New ServiceList(Of ParticipantCarePlan)
    Private _ParticipantCarePlanDeletedList As New ServiceList(Of ParticipantCarePlan)
    Private _PregnancyList As New ServiceList(Of Pregnancy)
    Private _PregnancyDeletedList As New ServiceList(Of Pregnancy)
    Private _CompletedNtrEdList As New ServiceList(Of CompletedNtrEd)
    Private _CompletedNtrEdDeletedList As New ServiceList(Of CompletedNtrEd)
    Private _FCPNutritionEducationList As New ServiceList(Of FCPNutritionEducation)
    Private _FCPNutritionEducationDeletedList As New ServiceList(Of FCPNutritionEducation)
    Private _ParticipantBenefitRestrictionList As New ServiceList(Of ParticipantBenefitRestriction)
    Private _ParticipantBenefitRestrictionDeletedList As New ServiceList(Of ParticipantBenefitRestriction)
    Private _ParticipantHearingList As New ServiceList(Of ParticipantHearing)
    Private _ParticipantHearingDeletedList As New ServiceList(Of ParticipantHearing)
    Private _ParticipantReferralList As New ServiceList(Of ParticipantReferral)
    Private _ParticipantReferralDeletedList As New ServiceList(Of ParticipantReferral)
    Private _ParticipantRXList As New ServiceList(Of ParticipantRX)
    Private _ParticipantRXDeletedList As New ServiceList(Of ParticipantRX)
    Private _ParticipantSanctionList As New ServiceList(Of ParticipantSanction)
    Private _ParticipantSanctionDeletedList As New ServiceList(Of ParticipantSanction)
    Private _SerializedInventoryItemHistoryList As New ServiceList(Of SerializedInventoryItemHistory)
    Private _SerializedInventoryItemHistoryDeletedList As New ServiceList(Of SerializedInventoryItemHistory)
    Private _AdjunctEligibilityList As New ServiceList(Of AdjunctEligibility)
    Private _AdjunctEligibilityDeletedList As New ServiceList(Of AdjunctEligibility)
    Private _ParticipantIdentityList As New ServiceList(Of ParticipantIdentity)
    Private _ParticipantIdentityDeletedList As New ServiceList(Of ParticipantIdentity)
    Private _ReturnedFormulaList As New ServiceList(Of ReturnedFormula)
    Private _ReturnedFormulaDeletedList As New ServiceList(Of ReturnedFormula)
    Private _ParticipantEBTIssuanceList As New ServiceList(Of ParticipantEBTIssuance)
    Private _ParticipantEBTIssuanceDeletedList As New ServiceList(Of ParticipantEBTIssuance)
    Private _ParticipantSurveyList As New ServiceList(Of ParticipantSurvey)
    Private _ParticipantSurveyDeletedList As New ServiceList(Of ParticipantSurvey)
    Private _FMCheckBookList As New ServiceList(Of FMCheckBook)
    Private _FMCheckBookDeletedList As New ServiceList(Of FMCheckBook)
    Private _AnthroList As New ServiceList(Of Anthro)
    Private _AnthroDeletedList As New ServiceList(Of Anthro)
    Private _InterviewChildList As New ServiceList(Of InterviewChild)
    Private _InterviewChildDeletedList As New ServiceList(Of InterviewChild)
    Private _InterviewInfantList As New ServiceList(Of InterviewInfant)
    Private _InterviewInfantDeletedList As New ServiceList(Of InterviewInfant)
    Private _InterviewPPBFList As New ServiceList(Of InterviewPPBF)
    Private _InterviewPPBFDeletedList As New ServiceList(Of InterviewPPBF)
    Private _InterviewPregnantList As New ServiceList(Of InterviewPregnant)
    Private _InterviewPregnantDeletedList As New ServiceList(Of InterviewPregnant)
    Private _ParticipantScannedDocumentList As New ServiceList(Of ParticipantScannedDocument)
    Private _ParticipantScannedDocumentDeletedList As New ServiceList(Of ParticipantScannedDocument)
    Private _BreastfeedingList As New ServiceList(Of Breastfeeding)
    Private _BreastfeedingDeletedList As New ServiceList(Of Breastfeeding)

    ''' <summary>
    ''' Returns the first element of ParticipantTypeList, with no search, sort or date check, so
    ''' "current" simply means "at index 0". The list must hold at least one entry before this is
    ''' read, otherwise there is nothing at index 0. The property has no DataMember, so it is not
    ''' serialized, and it is worked out again on every read from whatever list instance is stored
    ''' at that moment.
    ''' </summary>
    Public ReadOnly Property CurrentParticipantType() As ParticipantType
        Get
            CurrentParticipantType = DirectCast(ParticipantTypeList(0), ParticipantType)
        End Get
    End Property
    Public Function IsInfant()
        ' Trim and ToUpper let padded or lower-case codes such as "i " match. ParticipantTypeCD
        ' must not be Nothing, because Trim is called on it directly. ToUpper uses the current
        ' culture's casing rules.
        IsInfant = CurrentParticipantType.ParticipantTypeCD.Trim().ToUpper().Equals("I")
        ' HasValue is checked first so that an unrecorded certification leaves the type-based
        ' answer unchanged. Only an explicit True overrides it; an explicit False keeps whatever
        ' the code comparison produced.
        If ChildCertificationIn.HasValue Then
            ' Inside this branch the nullable is known to hold a value, so this condition tests
            ' that value.
            If ChildCertificationIn Then
                IsInfant = False
            End If
        End If

    End Function

    ''' <summary>
    ''' Like every property here, it is Overridable, so a derived class can add behaviour around get
    ''' or set. DataMember without a Name uses the property name as the serialized member name, so
    ''' renaming any of these properties changes the data contract seen by clients.
    ''' </summary>
    <DataMember()> Public Overridable Property ID() As Guid
        Get
            ID = _ID
        End Get
        Set(ByVal Value As Guid)
            _ID = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter only stores the Guid; it is not checked against ID or looked up anywhere when
    ''' assigned.
    ''' </summary>
    <DataMember()> Public Overridable Property FMem_ID() As Guid
        Get
            FMem_ID = _FMem_ID
        End Get
        Set(ByVal Value As Guid)
            _FMem_ID = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored exactly as given. Unlike the type code in IsInfant, no trimming or case folding
    ''' happens here, so any comparison made elsewhere must do its own normalisation.
    ''' </summary>
    <DataMember()> Public Overridable Property SexCd() As String
        Get
            SexCd = _SexCd
        End Get
        Set(ByVal Value As String)
            _SexCd = Value
        End Set
    End Property
    ''' <summary>
    ''' As a nullable member, Nothing is serialized as a nil value rather than as False, so a
    ''' receiver can still tell "not answered" apart from "no".
    ''' </summary>
    <DataMember()> Public Overridable Property HispanicIn() As Nullable(Of Boolean)
        Get
            HispanicIn = _HispanicIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _HispanicIn = Value
        End Set
    End Property
    ''' <summary>
    ''' A payload that omits this member leaves it at False on the receiving side. No code here ties
    ''' it to FosterChildDt or FosterChildChangeDt, so setting the flag does not stamp either date.
    ''' </summary>
    <DataMember()> Public Overridable Property FosterChildIn() As Boolean
        Get
            FosterChildIn = _FosterChildIn
        End Get
        Set(ByVal Value As Boolean)
            _FosterChildIn = Value
        End Set
    End Property
    ''' <summary>
    ''' Held as a plain string; nothing in the class checks it against FIList or derives it from
    ''' those entries.
    ''' </summary>
    <DataMember()> Public Overridable Property FIIssuanceCd() As String
        Get
            FIIssuanceCd = _FIIssuanceCd
        End Get
        Set(ByVal Value As String)
            _FIIssuanceCd = Value
        End Set
    End Property
    ''' <summary>
    ''' Being a plain Boolean, a participant that was never evaluated reads the same as one judged
    ''' not eligible.
    ''' </summary>
    <DataMember()> Public Overridable Property FMEligibleIn() As Boolean
        Get
            FMEligibleIn = _FMEligibleIn
        End Get
        Set(ByVal Value As Boolean)
            _FMEligibleIn = Value
        End Set
    End Property
    ''' <summary>
    ''' Nothing here means no linked record. The value is independent of MomFullName: assigning one
    ''' does not update or clear the other, so both must be set if they are to stay in step.
    ''' </summary>
    <DataMember()> Public Overridable Property MomPart_ID() As Nullable(Of Guid)
        Get
            MomPart_ID = _MomPart_ID
        End Get
        Set(ByVal Value As Nullable(Of Guid))
            _MomPart_ID = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property MomFullName() As String
        Get
            MomFullName = _MomFullName
        End Get
        Set(ByVal Value As String)
            _MomFullName = Value
        End Set
    End Property
    ''' <summary>
    ''' Nothing means not recorded. No relation to PregnancyList or ExpectedBirthDt is enforced when
    ''' this is set.
    ''' </summary>
    <DataMember()> Public Overridable Property MiscarriageIn() As Nullable(Of Boolean)
        Get
            MiscarriageIn = _MiscarriageIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _MiscarriageIn = Value
        End Set
    End Property
    ''' <summary>
    ''' The audit members are changed only through their own setters. Setting any other property
    ''' does not stamp InsertStfpID, InsertDt, ModifyStfpID or ModifyDt.
    ''' </summary>
    <DataMember()> Public Overridable Property InsertStfpID() As Guid
        Get
            InsertStfpID = _InsertStfpID
        End Get
        Set(ByVal Value As Guid)
            _InsertStfpID = Value
        End Set
    End Property
    ''' <summary>
    ''' An unset Date holds the type's minimum value rather than Nothing, so that value is the only
    ''' sign that no insert stamp was assigned.
    ''' </summary>
    <DataMember()> Public Overridable Property InsertDt() As Date
        Get
            InsertDt = _InsertDt
        End Get
        Set(ByVal Value As Date)
            _InsertDt = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ModifyStfpID() As Guid
        Get
            ModifyStfpID = _ModifyStfpID
        End Get
        Set(ByVal Value As Guid)
            _ModifyStfpID = Value
        End Set
    End Property
    ''' <summary>
    ''' Like InsertDt, this is a plain Date with no offset, and it keeps its minimum value until
    ''' assigned.
    ''' </summary>
    <DataMember()> Public Overridable Property ModifyDt() As Date
        Get
            ModifyDt = _ModifyDt
        End Get
        Set(ByVal Value As Date)
            _ModifyDt = Value
        End Set
    End Property
    ''' <summary>
    ''' IsInfant reads this on every call, so changing it changes the infant result immediately.
    ''' ChildCertificationDt is not updated along with it.
    ''' </summary>
    <DataMember()> Public Overridable Property ChildCertificationIn() As Nullable(Of Boolean)
        Get
            ChildCertificationIn = _ChildCertificationIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _ChildCertificationIn = Value
        End Set
    End Property
    ''' <summary>
    ''' DateTimeOffset keeps the offset it was given. Two values for the same instant with different
    ''' offsets compare as equal but display different clock times.
    ''' </summary>
    <DataMember()> Public Overridable Property FosterChildDt() As Nullable(Of DateTimeOffset)
        Get
            FosterChildDt = _FosterChildDt
        End Get
        Set(ByVal Value As Nullable(Of DateTimeOffset))
            _FosterChildDt = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored separately from FosterChildDt and FosterChildIn; the class never compares or orders
    ''' the two dates.
    ''' </summary>
    <DataMember()> Public Overridable Property FosterChildChangeDt() As Nullable(Of DateTimeOffset)
        Get
            FosterChildChangeDt = _FosterChildChangeDt
        End Get
        Set(ByVal Value As Nullable(Of DateTimeOffset))
            _FosterChildChangeDt = Value
        End Set
    End Property
    ''' <summary>
    ''' Set independently of ChildCertificationIn, so a date can exist while the flag is Nothing or
    ''' False, and the reverse.
    ''' </summary>
    <DataMember()> Public Overridable Property ChildCertificationDt() As Nullable(Of DateTimeOffset)
        Get
            ChildCertificationDt = _ChildCertificationDt
        End Get
        Set(ByVal Value As Nullable(Of DateTimeOffset))
            _ChildCertificationDt = Value
        End Set
    End Property
    ''' <summary>
    ''' A scalar on the participant itself, not derived from any entry in PregnancyList.
    ''' </summary>
    <DataMember()> Public Overridable Property ExpectedBirthDt() As Nullable(Of DateTimeOffset)
        Get
            ExpectedBirthDt = _ExpectedBirthDt
        End Get
        Set(ByVal Value As Nullable(Of DateTimeOffset))
            _ExpectedBirthDt = Value
        End Set
    End Property
    ''' <summary>
    ''' Kept alongside SexCd; neither value is checked against the other when set.
    ''' </summary>
    <DataMember()> Public Overridable Property OtherGender() As String
        Get
            OtherGender = _OtherGender
        End Get
        Set(ByVal Value As String)
            _OtherGender = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored without validation, as with the other code strings in this class.
    ''' </summary>
    <DataMember()> Public Overridable Property OrientationCd() As String
        Get
            OrientationCd = _OrientationCd
        End Get
        Set(ByVal Value As String)
            _OrientationCd = Value
        End Set
    End Property
    ''' <summary>
    ''' Independent of OrientationCd; setting one leaves the other unchanged.
    ''' </summary>
    <DataMember()> Public Overridable Property OtherOrientation() As String
        Get
            OtherOrientation = _OtherOrientation
        End Get
        Set(ByVal Value As String)
            _OtherOrientation = Value
        End Set
    End Property
    ''' <summary>
    ''' Nullable, so Nothing is kept distinct from False across serialization, as with HispanicIn.
    ''' </summary>
    <DataMember()> Public Overridable Property MENAIn() As Nullable(Of Boolean)
        Get
            MENAIn = _MENAIn
        End Get
        Set(ByVal Value As Nullable(Of Boolean))
            _MENAIn = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter replaces the whole list, and it accepts Nothing too. After that, code that loops
    ''' over the list with For Each without checking for Nothing will throw.
    ''' </summary>
    <DataMember()> Public Overridable Property ApplicationList() As ServiceList(Of Application)
        Get
            ApplicationList = _ApplicationList
        End Get
        Set(ByVal Value As ServiceList(Of Application))
            _ApplicationList = Value
        End Set
    End Property
    ''' <summary>
    ''' Each DeletedList partner uses the same element type as its live list, so an entry can be
    ''' moved between the two without conversion. Both are DataMembers, so both travel with the
    ''' object.
    ''' </summary>
    <DataMember()> Public Overridable Property ApplicationDeletedList() As ServiceList(Of Application)
        Get
            ApplicationDeletedList = _ApplicationDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of Application))
            _ApplicationDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property BloodWorkList() As ServiceList(Of BloodWork)
        Get
            BloodWorkList = _BloodWorkList
        End Get
        Set(ByVal Value As ServiceList(Of BloodWork))
            _BloodWorkList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property BloodWorkDeletedList() As ServiceList(Of BloodWork)
        Get
            BloodWorkDeletedList = _BloodWorkDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of BloodWork))
            _BloodWorkDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property RiskHeaderList() As ServiceList(Of RiskHeader)
        Get
            RiskHeaderList = _RiskHeaderList
        End Get
        Set(ByVal Value As ServiceList(Of RiskHeader))
            _RiskHeaderList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property RiskHeaderDeletedList() As ServiceList(Of RiskHeader)
        Get
            RiskHeaderDeletedList = _RiskHeaderDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of RiskHeader))
            _RiskHeaderDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantViolationList() As ServiceList(Of ParticipantViolation)
        Get
            ParticipantViolationList = _ParticipantViolationList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantViolation))
            _ParticipantViolationList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantViolationDeletedList() As ServiceList(Of ParticipantViolation)
        Get
            ParticipantViolationDeletedList = _ParticipantViolationDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantViolation))
            _ParticipantViolationDeletedList = Value
        End Set
    End Property
    ''' <summary>
    ''' Assigning a new list here changes what CurrentParticipantType and IsInfant return, because
    ''' both read index 0 of the stored instance at call time. Assigning an empty list or Nothing
    ''' leaves them with no entry to read.
    ''' </summary>
    <DataMember()> Public Overridable Property ParticipantTypeList() As ServiceList(Of ParticipantType)
        Get
            ParticipantTypeList = _ParticipantTypeList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantType))
            _ParticipantTypeList = Value
        End Set
    End Property
    ''' <summary>
    ''' CurrentParticipantType never consults this list, so moving the first type entry here makes
    ''' the next remaining entry the current one.
    ''' </summary>
    <DataMember()> Public Overridable Property ParticipantTypeDeletedList() As ServiceList(Of ParticipantType)
        Get
            ParticipantTypeDeletedList = _ParticipantTypeDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantType))
            _ParticipantTypeDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property CommentList() As ServiceList(Of Comment)
        Get
            CommentList = _CommentList
        End Get
        Set(ByVal Value As ServiceList(Of Comment))
            _CommentList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property CommentDeletedList() As ServiceList(Of Comment)
        Get
            CommentDeletedList = _CommentDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of Comment))
            _CommentDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantRetrievalList() As ServiceList(Of ParticipantRetrieval)
        Get
            ParticipantRetrievalList = _ParticipantRetrievalList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantRetrieval))
            _ParticipantRetrievalList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantRetrievalDeletedList() As ServiceList(Of ParticipantRetrieval)
        Get
            ParticipantRetrievalDeletedList = _ParticipantRetrievalDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantRetrieval))
            _ParticipantRetrievalDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantRaceList() As ServiceList(Of ParticipantRace)
        Get
            ParticipantRaceList = _ParticipantRaceList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantRace))
            _ParticipantRaceList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantRaceDeletedList() As ServiceList(Of ParticipantRace)
        Get
            ParticipantRaceDeletedList = _ParticipantRaceDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantRace))
            _ParticipantRaceDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantWaitlistList() As ServiceList(Of ParticipantWaitlist)
        Get
            ParticipantWaitlistList = _ParticipantWaitlistList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantWaitlist))
            _ParticipantWaitlistList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantWaitlistDeletedList() As ServiceList(Of ParticipantWaitlist)
        Get
            ParticipantWaitlistDeletedList = _ParticipantWaitlistDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantWaitlist))
            _ParticipantWaitlistDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantIncFamilyList() As ServiceList(Of ParticipantIncFamily)
        Get
            ParticipantIncFamilyList = _ParticipantIncFamilyList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantIncFamily))
            _ParticipantIncFamilyList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantIncFamilyDeletedList() As ServiceList(Of ParticipantIncFamily)
        Get
            ParticipantIncFamilyDeletedList = _ParticipantIncFamilyDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantIncFamily))
            _ParticipantIncFamilyDeletedList = Value
        End Set
    End Property
    ''' <summary>
    ''' The class keeps no ordering or uniqueness rule for these entries; duplicates are kept
    ''' exactly as added.
    ''' </summary>
    <DataMember()> Public Overridable Property FIList() As ServiceList(Of FI)
        Get
            FIList = _FIList
        End Get
        Set(ByVal Value As ServiceList(Of FI))
            _FIList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property FIDeletedList() As ServiceList(Of FI)
        Get
            FIDeletedList = _FIDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of FI))
            _FIDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantCarePlanList() As ServiceList(Of ParticipantCarePlan)
        Get
            ParticipantCarePlanList = _ParticipantCarePlanList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantCarePlan))
            _ParticipantCarePlanList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantCarePlanDeletedList() As ServiceList(Of ParticipantCarePlan)
        Get
            ParticipantCarePlanDeletedList = _ParticipantCarePlanDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantCarePlan))
            _ParticipantCarePlanDeletedList = Value
        End Set
    End Property
    ''' <summary>
    ''' The class does not derive MiscarriageIn or ExpectedBirthDt from these entries, and does not
    ''' check them against it.
    ''' </summary>
    <DataMember()> Public Overridable Property PregnancyList() As ServiceList(Of Pregnancy)
        Get
            PregnancyList = _PregnancyList
        End Get
        Set(ByVal Value As ServiceList(Of Pregnancy))
            _PregnancyList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property PregnancyDeletedList() As ServiceList(Of Pregnancy)
        Get
            PregnancyDeletedList = _PregnancyDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of Pregnancy))
            _PregnancyDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property CompletedNtrEdList() As ServiceList(Of CompletedNtrEd)
        Get
            CompletedNtrEdList = _CompletedNtrEdList
        End Get
        Set(ByVal Value As ServiceList(Of CompletedNtrEd))
            _CompletedNtrEdList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property CompletedNtrEdDeletedList() As ServiceList(Of CompletedNtrEd)
        Get
            CompletedNtrEdDeletedList = _CompletedNtrEdDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of CompletedNtrEd))
            _CompletedNtrEdDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property FCPNutritionEducationList() As ServiceList(Of FCPNutritionEducation)
        Get
            FCPNutritionEducationList = _FCPNutritionEducationList
        End Get
        Set(ByVal Value As ServiceList(Of FCPNutritionEducation))
            _FCPNutritionEducationList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property FCPNutritionEducationDeletedList() As ServiceList(Of FCPNutritionEducation)
        Get
            FCPNutritionEducationDeletedList = _FCPNutritionEducationDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of FCPNutritionEducation))
            _FCPNutritionEducationDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantBenefitRestrictionList() As ServiceList(Of ParticipantBenefitRestriction)
        Get
            ParticipantBenefitRestrictionList = _ParticipantBenefitRestrictionList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantBenefitRestriction))
            _ParticipantBenefitRestrictionList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantBenefitRestrictionDeletedList() As ServiceList(Of ParticipantBenefitRestriction)
        Get
            ParticipantBenefitRestrictionDeletedList = _ParticipantBenefitRestrictionDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantBenefitRestriction))
            _ParticipantBenefitRestrictionDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantHearingList() As ServiceList(Of ParticipantHearing)
        Get
            ParticipantHearingList = _ParticipantHearingList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantHearing))
            _ParticipantHearingList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantHearingDeletedList() As ServiceList(Of ParticipantHearing)
        Get
            ParticipantHearingDeletedList = _ParticipantHearingDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantHearing))
            _ParticipantHearingDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantReferralList() As ServiceList(Of ParticipantReferral)
        Get
            ParticipantReferralList = _ParticipantReferralList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantReferral))
            _ParticipantReferralList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantReferralDeletedList() As ServiceList(Of ParticipantReferral)
        Get
            ParticipantReferralDeletedList = _ParticipantReferralDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantReferral))
            _ParticipantReferralDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantRXList() As ServiceList(Of ParticipantRX)
        Get
            ParticipantRXList = _ParticipantRXList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantRX))
            _ParticipantRXList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantRXDeletedList() As ServiceList(Of ParticipantRX)
        Get
            ParticipantRXDeletedList = _ParticipantRXDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantRX))
            _ParticipantRXDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantSanctionList() As ServiceList(Of ParticipantSanction)
        Get
            ParticipantSanctionList = _ParticipantSanctionList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantSanction))
            _ParticipantSanctionList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantSanctionDeletedList() As ServiceList(Of ParticipantSanction)
        Get
            ParticipantSanctionDeletedList = _ParticipantSanctionDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantSanction))
            _ParticipantSanctionDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property SerializedInventoryItemHistoryList() As ServiceList(Of SerializedInventoryItemHistory)
        Get
            SerializedInventoryItemHistoryList = _SerializedInventoryItemHistoryList
        End Get
        Set(ByVal Value As ServiceList(Of SerializedInventoryItemHistory))
            _SerializedInventoryItemHistoryList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property SerializedInventoryItemHistoryDeletedList() As ServiceList(Of SerializedInventoryItemHistory)
        Get
            SerializedInventoryItemHistoryDeletedList = _SerializedInventoryItemHistoryDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of SerializedInventoryItemHistory))
            _SerializedInventoryItemHistoryDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property AdjunctEligibilityList() As ServiceList(Of AdjunctEligibility)
        Get
            AdjunctEligibilityList = _AdjunctEligibilityList
        End Get
        Set(ByVal Value As ServiceList(Of AdjunctEligibility))
            _AdjunctEligibilityList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property AdjunctEligibilityDeletedList() As ServiceList(Of AdjunctEligibility)
        Get
            AdjunctEligibilityDeletedList = _AdjunctEligibilityDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of AdjunctEligibility))
            _AdjunctEligibilityDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantIdentityList() As ServiceList(Of ParticipantIdentity)
        Get
            ParticipantIdentityList = _ParticipantIdentityList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantIdentity))
            _ParticipantIdentityList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantIdentityDeletedList() As ServiceList(Of ParticipantIdentity)
        Get
            ParticipantIdentityDeletedList = _ParticipantIdentityDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantIdentity))
            _ParticipantIdentityDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ReturnedFormulaList() As ServiceList(Of ReturnedFormula)
        Get
            ReturnedFormulaList = _ReturnedFormulaList
        End Get
        Set(ByVal Value As ServiceList(Of ReturnedFormula))
            _ReturnedFormulaList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ReturnedFormulaDeletedList() As ServiceList(Of ReturnedFormula)
        Get
            ReturnedFormulaDeletedList = _ReturnedFormulaDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ReturnedFormula))
            _ReturnedFormulaDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantEBTIssuanceList() As ServiceList(Of ParticipantEBTIssuance)
        Get
            ParticipantEBTIssuanceList = _ParticipantEBTIssuanceList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantEBTIssuance))
            _ParticipantEBTIssuanceList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantEBTIssuanceDeletedList() As ServiceList(Of ParticipantEBTIssuance)
        Get
            ParticipantEBTIssuanceDeletedList = _ParticipantEBTIssuanceDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantEBTIssuance))
            _ParticipantEBTIssuanceDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantSurveyList() As ServiceList(Of ParticipantSurvey)
        Get
            ParticipantSurveyList = _ParticipantSurveyList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantSurvey))
            _ParticipantSurveyList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantSurveyDeletedList() As ServiceList(Of ParticipantSurvey)
        Get
            ParticipantSurveyDeletedList = _ParticipantSurveyDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantSurvey))
            _ParticipantSurveyDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property FMCheckBookList() As ServiceList(Of FMCheckBook)
        Get
            FMCheckBookList = _FMCheckBookList
        End Get
        Set(ByVal Value As ServiceList(Of FMCheckBook))
            _FMCheckBookList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property FMCheckBookDeletedList() As ServiceList(Of FMCheckBook)
        Get
            FMCheckBookDeletedList = _FMCheckBookDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of FMCheckBook))
            _FMCheckBookDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property AnthroList() As ServiceList(Of Anthro)
        Get
            AnthroList = _AnthroList
        End Get
        Set(ByVal Value As ServiceList(Of Anthro))
            _AnthroList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property AnthroDeletedList() As ServiceList(Of Anthro)
        Get
            AnthroDeletedList = _AnthroDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of Anthro))
            _AnthroDeletedList = Value
        End Set
    End Property
    ''' <summary>
    ''' Four interview lists sit side by side (child, infant, PPBF, pregnant). The class does not
    ''' limit which one is filled based on the participant type.
    ''' </summary>
    <DataMember()> Public Overridable Property InterviewChildList() As ServiceList(Of InterviewChild)
        Get
            InterviewChildList = _InterviewChildList
        End Get
        Set(ByVal Value As ServiceList(Of InterviewChild))
            _InterviewChildList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property InterviewChildDeletedList() As ServiceList(Of InterviewChild)
        Get
            InterviewChildDeletedList = _InterviewChildDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of InterviewChild))
            _InterviewChildDeletedList = Value
        End Set
    End Property
    ''' <summary>
    ''' IsInfant does not look at this list; its result depends only on the type code and
    ''' ChildCertificationIn.
    ''' </summary>
    <DataMember()> Public Overridable Property InterviewInfantList() As ServiceList(Of InterviewInfant)
        Get
            InterviewInfantList = _InterviewInfantList
        End Get
        Set(ByVal Value As ServiceList(Of InterviewInfant))
            _InterviewInfantList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property InterviewInfantDeletedList() As ServiceList(Of InterviewInfant)
        Get
            InterviewInfantDeletedList = _InterviewInfantDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of InterviewInfant))
            _InterviewInfantDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property InterviewPPBFList() As ServiceList(Of InterviewPPBF)
        Get
            InterviewPPBFList = _InterviewPPBFList
        End Get
        Set(ByVal Value As ServiceList(Of InterviewPPBF))
            _InterviewPPBFList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property InterviewPPBFDeletedList() As ServiceList(Of InterviewPPBF)
        Get
            InterviewPPBFDeletedList = _InterviewPPBFDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of InterviewPPBF))
            _InterviewPPBFDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property InterviewPregnantList() As ServiceList(Of InterviewPregnant)
        Get
            InterviewPregnantList = _InterviewPregnantList
        End Get
        Set(ByVal Value As ServiceList(Of InterviewPregnant))
            _InterviewPregnantList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property InterviewPregnantDeletedList() As ServiceList(Of InterviewPregnant)
        Get
            InterviewPregnantDeletedList = _InterviewPregnantDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of InterviewPregnant))
            _InterviewPregnantDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantScannedDocumentList() As ServiceList(Of ParticipantScannedDocument)
        Get
            ParticipantScannedDocumentList = _ParticipantScannedDocumentList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantScannedDocument))
            _ParticipantScannedDocumentList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property ParticipantScannedDocumentDeletedList() As ServiceList(Of ParticipantScannedDocument)
        Get
            ParticipantScannedDocumentDeletedList = _ParticipantScannedDocumentDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ParticipantScannedDocument))
            _ParticipantScannedDocumentDeletedList = Value
        End Set
    End Property
    <DataMember()> Public Overridable Property BreastfeedingList() As ServiceList(Of Breastfeeding)
        Get
            BreastfeedingList = _BreastfeedingList
        End Get
        Set(ByVal Value As ServiceList(Of Breastfeeding))
            _BreastfeedingList = Value
        End Set
    End Property
    ''' <summary>
    ''' This is the last of the list pairs. A new child collection needs the same three parts as
    ''' this one: a field created with New, a live property and a DeletedList property, each marked
    ''' DataMember. Without them it is not sent to or received from clients.
    ''' </summary>
    <DataMember()> Public Overridable Property BreastfeedingDeletedList() As ServiceList(Of Breastfeeding)
        Get
            BreastfeedingDeletedList = _BreastfeedingDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of Breastfeeding))
            _BreastfeedingDeletedList = Value
        End Set
    End Property

End Class
