' Holds one flat record of a person's certification details as plain auto-implemented properties
' with no logic of their own: identity, address, household income, body measurements and lab
' values, pregnancy, risk and eligibility data, plus staff IDs and dates. The DataContract and
' DataMember attributes let DataContractSerializer carry the object across a service boundary, and
' only the marked properties are serialized. Nullable value types can say a value is not recorded,
' while plain Boolean, Guid and Date properties always hold a value. No property reads or sets
' another, so they can be assigned in any order.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>
''' With no Name or Namespace given, the contract name is the class name and the namespace comes
''' from the CLR namespace. Renaming or moving the class therefore changes the serialized contract
''' that existing clients expect.
''' </summary>
<DataContract()> Public Class CertificationSnapshot
    Inherits WICBusinessObject

    ''' <summary>
    ''' None of these DataMember attributes sets a Name, so each property name is also its element
    ''' name on the wire. Renaming any property breaks compatibility with callers that still use the
    ''' old name. Every property is Overridable, so a subclass or runtime proxy can intercept get
    ''' and set.
    ''' </summary>
    <DataMember()> Public Overridable Property ID As Guid
    <DataMember()> Public Overridable Property FMem_ID As System.Nullable(Of Guid)
    <DataMember()> Public Overridable Property HeightInches As System.Nullable(Of Decimal)
    <DataMember()> Public Overridable Property BirthHeightInches As System.Nullable(Of Decimal)
    <DataMember()> Public Overridable Property BirthWeightLBS As System.Nullable(Of Decimal)
    <DataMember()> Public Overridable Property GestationalAgeAdjustmentWeek As System.Nullable(Of Decimal)
    <DataMember()> Public Overridable Property WeightLBS As System.Nullable(Of Decimal)
    <DataMember()> Public Overridable Property AnthStfpID As System.Nullable(Of Guid)
    <DataMember()> Public Overridable Property ApplicationTypeCd As String
    <DataMember()> Public Overridable Property Hematocrit As System.Nullable(Of Decimal)
    <DataMember()> Public Overridable Property Hemoglobin As System.Nullable(Of Decimal)
    <DataMember()> Public Overridable Property NoTestPerformedCd As String
    <DataMember()> Public Overridable Property BWStfpID As System.Nullable(Of Guid)
    ''' <summary>
    ''' These flags are plain Boolean, not nullable, so a flag that is never set holds False. That
    ''' cannot be told apart from an explicit False, whereas ApplyIn and HispanicIn below are
    ''' nullable and can hold Nothing for unknown.
    ''' </summary>
    <DataMember()> Public Overridable Property BFEverIn As Boolean
    <DataMember()> Public Overridable Property BFNowIn As Boolean
    <DataMember()> Public Overridable Property BFActionCd As String
    <DataMember()> Public Overridable Property CertStfpID As System.Nullable(Of Guid)
    <DataMember()> Public Overridable Property CertTypeCd As String
    <DataMember()> Public Overridable Property CertificationCategoryCd As String
    <DataMember()> Public Overridable Property City As String
    <DataMember()> Public Overridable Property CountyNm As String
    <DataMember()> Public Overridable Property State As String
    <DataMember()> Public Overridable Property StreetAddrLine1 As String
    <DataMember()> Public Overridable Property ZipCode As String
    <DataMember()> Public Overridable Property FFMemberID As System.Nullable(Of Integer)
    <DataMember()> Public Overridable Property FirstName As String
    <DataMember()> Public Overridable Property LastName As String
    <DataMember()> Public Overridable Property PGFirstName As String
    <DataMember()> Public Overridable Property PGLastName As String
    <DataMember()> Public Overridable Property IncomeFamilyDesc As String
    <DataMember()> Public Overridable Property TotalYearlyIncomeAmt As System.Nullable(Of Decimal)
    ''' <summary>
    ''' Short holds at most 32767, and Nothing means the size was not recorded. A wider type would
    ''' also change the serialized contract.
    ''' </summary>
    <DataMember()> Public Overridable Property HouseholdSizeNr As System.Nullable(Of Short)
    <DataMember()> Public Overridable Property ProofOfAddressCd As String
    <DataMember()> Public Overridable Property ProofOfIncCd As String
    <DataMember()> Public Overridable Property IncStfpID As System.Nullable(Of Guid)
    <DataMember()> Public Overridable Property ApplyIn As System.Nullable(Of Boolean)
    <DataMember()> Public Overridable Property RegisterIn As Boolean
    <DataMember()> Public Overridable Property FIIssuanceCd As String
    <DataMember()> Public Overridable Property HispanicIn As System.Nullable(Of Boolean)
    <DataMember()> Public Overridable Property SexCd As String
    <DataMember()> Public Overridable Property FoodStampIn As Boolean
    <DataMember()> Public Overridable Property MedicalAssistanceIn As Boolean
    <DataMember()> Public Overridable Property MedicalAssistanceID As String
    <DataMember()> Public Overridable Property EligStfpID As System.Nullable(Of Guid)
    <DataMember()> Public Overridable Property ParticipantTypeCd As String
    <DataMember()> Public Overridable Property PhysicallySeenCd As String
    <DataMember()> Public Overridable Property ProofOfAdjunctEligCd As String
    <DataMember()> Public Overridable Property ProofOfIdentityCd As String
    <DataMember()> Public Overridable Property IDStfpID As System.Nullable(Of Guid)
    <DataMember()> Public Overridable Property TANFIn As Boolean
    <DataMember()> Public Overridable Property PrepregnancyWtLB As System.Nullable(Of Decimal)
    <DataMember()> Public Overridable Property PregnancyWeightGain As System.Nullable(Of Decimal)
    ''' <summary>
    ''' Risks and Races are single strings, and the class puts no format on them. Any list encoding
    ''' inside them is decided by the code that fills them.
    ''' </summary>
    <DataMember()> Public Overridable Property Risks As String
    <DataMember()> Public Overridable Property HighRiskIn As Boolean
    ''' <summary>
    ''' Byte limits Priority to 0 through 255, and Nothing stands for no priority assigned.
    ''' </summary>
    <DataMember()> Public Overridable Property Priority As System.Nullable(Of Byte)
    <DataMember()> Public Overridable Property Races As String
    <DataMember()> Public Overridable Property ModelRxName As String
    ''' <summary>
    ''' Unlike the other staff ID properties, this Guid is not nullable, so it cannot express "not
    ''' recorded". A caller that never assigns it sends the type's default value.
    ''' </summary>
    <DataMember()> Public Overridable Property InsertStfpID As Guid
    ''' <summary>
    ''' InsertDt is a Date (DateTime), which carries no UTC offset, while every other date here is a
    ''' DateTimeOffset. Its Kind or time zone must be settled before comparing it with those values.
    ''' </summary>
    <DataMember()> Public Overridable Property InsertDt As Date
    ''' <summary>
    ''' DateTimeOffset keeps the offset with each instant, so values from different zones compare by
    ''' absolute time. Nothing means the event was not recorded.
    ''' </summary>
    <DataMember()> Public Overridable Property AnthCollectedDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property AnthRecordedDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property ApplicationDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property VOCLastCertBegDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property VOCLastCertEndDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property CollectionDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property BWRecordedDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property BFRecordedDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property CategoricalEligibilityEndDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property CertificationEndDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property CertificationStartDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property FAddEffectiveDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property ResidencyRecordedDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property IncDetailRecordedDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property MVRecordedDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property PTypRecordedDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property EligRecordedDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property ActualDeliveryDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property PregEffectiveDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property ExpectedDeliveryDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property RiskRecordedDt As System.Nullable(Of DateTimeOffset)
    <DataMember()> Public Overridable Property LastMenstrualPeriod As System.Nullable(Of DateTimeOffset)
    ''' <summary>
    ''' Like the dates above, BirthDt is nullable, so readers check HasValue before using Value.
    ''' Reading Value when it is empty throws InvalidOperationException.
    ''' </summary>
    <DataMember()> Public Overridable Property BirthDt As System.Nullable(Of DateTimeOffset)


End Class
