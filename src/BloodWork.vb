' Holds one blood-test record as a serializable data contract. Every property carries DataMember,
' so the data contract serializer writes each value, while the private backing fields are not
' marked themselves. Each property is a plain get/set over its own field, and the setters only
' store the value. No validation or cross-field rule is applied, so any link between the codes,
' flags and measurements has to be kept by callers. The properties are Overridable, so a derived
' type can replace any of them. Value-type members hold their defaults until set: Guid.Empty,
' False and MinValue dates. The nullable members start as Nothing.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>One blood test of a participant: hemoglobin, hematocrit and lead results, or the reason no test was done.</summary>
<DataContract()> _
Public Class BloodWork
    Inherits WICBusinessObject

    ''' <summary>
    ''' ID is a plain Guid, so an unset ID reads as Guid.Empty rather than Nothing, and this class
    ''' never assigns one.
    ''' </summary>
    Private _ID As System.Guid
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As System.Guid)
            _ID = value
        End Set
    End Property

    ''' <summary>
    ''' Like ID, Part_ID defaults to Guid.Empty and is not checked against anything here.
    ''' </summary>
    Private _Part_ID As System.Guid
    <DataMember()> _
    Public Overridable Property Part_ID() As System.Guid
        Get
            Return _Part_ID
        End Get
        Set(ByVal value As System.Guid)
            _Part_ID = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable, so Nothing (not measured) stays distinct from a recorded 0. Hemoglobin and
    ''' Hematocrit get no unit or range check.
    ''' </summary>
    Private _Hemoglobin As Decimal?
    <DataMember()> _
    Public Overridable Property Hemoglobin() As Decimal?
        Get
            Return _Hemoglobin
        End Get
        Set(ByVal value As Decimal?)
            _Hemoglobin = value
        End Set
    End Property

    Private _Hematocrit As Decimal?
    <DataMember()> _
    Public Overridable Property Hematocrit() As Decimal?
        Get
            Return _Hematocrit
        End Get
        Set(ByVal value As Decimal?)
            _Hematocrit = value
        End Set
    End Property

    ''' <summary>
    ''' The code strings default to Nothing, and this class treats Nothing and String.Empty as
    ''' different values without normalising either.
    ''' </summary>
    Private _NoTestPerformedCd As String
    <DataMember()> _
    Public Overridable Property NoTestPerformedCd() As String
        Get
            Return _NoTestPerformedCd
        End Get
        Set(ByVal value As String)
            _NoTestPerformedCd = value
        End Set
    End Property

    Private _LeadTestinLastYearCd As String
    <DataMember()> _
    Public Overridable Property LeadTestinLastYearCd() As String
        Get
            Return _LeadTestinLastYearCd
        End Get
        Set(ByVal value As String)
            _LeadTestinLastYearCd = value
        End Set
    End Property

    ''' <summary>
    ''' RecordedDt is a DateTimeOffset, so it keeps the offset it was given. The audit dates further
    ''' down are plain DateTime with no offset.
    ''' </summary>
    Private _RecordedDt As System.DateTimeOffset
    <DataMember()> _
    Public Overridable Property RecordedDt() As System.DateTimeOffset
        Get
            Return _RecordedDt
        End Get
        Set(ByVal value As System.DateTimeOffset)
            _RecordedDt = value
        End Set
    End Property

    Private _LeadLevelHighCd As String
    <DataMember()> _
    Public Overridable Property LeadLevelHighCd() As String
        Get
            Return _LeadLevelHighCd
        End Get
        Set(ByVal value As String)
            _LeadLevelHighCd = value
        End Set
    End Property

    ''' <summary>
    ''' LeadLevel and LeadLevelHighCd are independent fields, and setting one never updates the
    ''' other.
    ''' </summary>
    Private _LeadLevel As Decimal?
    <DataMember()> _
    Public Overridable Property LeadLevel() As Decimal?
        Get
            Return _LeadLevel
        End Get
        Set(ByVal value As Decimal?)
            _LeadLevel = value
        End Set
    End Property

    ''' <summary>
    ''' The two flags are plain Booleans defaulting to False, so an unset flag cannot be told apart
    ''' from an explicit False.
    ''' </summary>
    Private _DeferredResultsIn As Boolean
    <DataMember()> _
    Public Overridable Property DeferredResultsIn() As Boolean
        Get
            Return _DeferredResultsIn
        End Get
        Set(ByVal value As Boolean)
            _DeferredResultsIn = value
        End Set
    End Property

    Private _BloodWorkTakenIn As Boolean
    <DataMember()> _
    Public Overridable Property BloodWorkTakenIn() As Boolean
        Get
            Return _BloodWorkTakenIn
        End Get
        Set(ByVal value As Boolean)
            _BloodWorkTakenIn = value
        End Set
    End Property

    Private _Notes As String
    <DataMember()> _
    Public Overridable Property Notes() As String
        Get
            Return _Notes
        End Get
        Set(ByVal value As String)
            _Notes = value
        End Set
    End Property

    Private _AltitudeCd As String
    <DataMember()> _
    Public Overridable Property AltitudeCd() As String
        Get
            Return _AltitudeCd
        End Get
        Set(ByVal value As String)
            _AltitudeCd = value
        End Set
    End Property

    Private _PacksPerDayCd As String
    <DataMember()> _
    Public Overridable Property PacksPerDayCd() As String
        Get
            Return _PacksPerDayCd
        End Get
        Set(ByVal value As String)
            _PacksPerDayCd = value
        End Set
    End Property

    Private _InsertStfpID As System.Guid
    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As System.Guid)
            _InsertStfpID = value
        End Set
    End Property

    ''' <summary>
    ''' InsertDt and ModifyDt are stored exactly as assigned, with no conversion to UTC and no
    ''' ordering check between them.
    ''' </summary>
    Private _InsertDt As System.DateTime
    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As System.DateTime)
            _InsertDt = value
        End Set
    End Property

    Private _ModifyStfpID As System.Guid
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As System.Guid)
            _ModifyStfpID = value
        End Set
    End Property

    Private _ModifyDt As System.DateTime
    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As System.DateTime)
            _ModifyDt = value
        End Set
    End Property

    ''' <summary>
    ''' CollectionDt is the only nullable date. An unknown collection time is Nothing, while
    ''' RecordedDt always holds a value, DateTimeOffset.MinValue if it was never set.
    ''' </summary>
    Private _CollectionDt As Nullable(Of System.DateTimeOffset)
    <DataMember()> _
    Public Overridable Property CollectionDt() As Nullable(Of System.DateTimeOffset)
        Get
            Return _CollectionDt
        End Get
        Set(ByVal value As Nullable(Of System.DateTimeOffset))
            _CollectionDt = value
        End Set
    End Property

End Class
