' Carries one set of body measurements as a data contract, each property a plain get/set over a
' private field marked DataMember for DataContractSerializer. Measurements, gestation counts and
' most flags are nullable, so a value that was not given stays Nothing instead of 0 or False. The
' audit stamps and RecordedDt are plain value types and are always present. No property checks
' another: ranges, units and the pairing of values with their reason codes are left to callers.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>One set of a participant's height, weight and head circumference measurements, with the gestation and weight gain flags.</summary>
<DataContract()> _
Public Class Anthro
    Inherits WICBusinessObject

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
    ''' Part_ID is a non-nullable Guid, so an object built without it links to Guid.Empty.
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
    ''' Decimal? keeps an unmeasured height as Nothing, where 0 would read as a real measurement.
    ''' </summary>
    Private _HeightInches As Decimal?
    <DataMember()> _
    Public Overridable Property HeightInches() As Decimal?
        Get
            Return _HeightInches
        End Get
        Set(ByVal value As Decimal?)
            _HeightInches = value
        End Set
    End Property

    ''' <summary>
    ''' Pounds as a Decimal, so a value such as 7.5 is held exactly.
    ''' </summary>
    Private _WeightLBS As Decimal?
    <DataMember()> _
    Public Overridable Property WeightLBS() As Decimal?
        Get
            Return _WeightLBS
        End Get
        Set(ByVal value As Decimal?)
            _WeightLBS = value
        End Set
    End Property

    Private _CircumferenceInches As Decimal?
    <DataMember()> _
    Public Overridable Property CircumferenceInches() As Decimal?
        Get
            Return _CircumferenceInches
        End Get
        Set(ByVal value As Decimal?)
            _CircumferenceInches = value
        End Set
    End Property

    ''' <summary>
    ''' A plain Boolean, so its default is False rather than unknown.
    ''' </summary>
    Private _BirthMeasureIn As Boolean
    <DataMember()> _
    Public Overridable Property BirthMeasureIn() As Boolean
        Get
            Return _BirthMeasureIn
        End Get
        Set(ByVal value As Boolean)
            _BirthMeasureIn = value
        End Set
    End Property

    ''' <summary>
    ''' A code string. Nothing ties it to HeightInches, so a reason can be set with or without a
    ''' height.
    ''' </summary>
    Private _InaccurateHeightRsnCd As String
    <DataMember()> _
    Public Overridable Property InaccurateHeightRsnCd() As String
        Get
            Return _InaccurateHeightRsnCd
        End Get
        Set(ByVal value As String)
            _InaccurateHeightRsnCd = value
        End Set
    End Property

    Private _InaccurateWeightRsnCd As String
    <DataMember()> _
    Public Overridable Property InaccurateWeightRsnCd() As String
        Get
            Return _InaccurateWeightRsnCd
        End Get
        Set(ByVal value As String)
            _InaccurateWeightRsnCd = value
        End Set
    End Property

    ''' <summary>
    ''' BirthMeasureIn and BirthMeasureUnknIn are separate plain Booleans, and the class sets no
    ''' rule between them.
    ''' </summary>
    Private _BirthMeasureUnknIn As Boolean
    <DataMember()> _
    Public Overridable Property BirthMeasureUnknIn() As Boolean
        Get
            Return _BirthMeasureUnknIn
        End Get
        Set(ByVal value As Boolean)
            _BirthMeasureUnknIn = value
        End Set
    End Property

    ''' <summary>
    ''' The Boolean? flags from here on have three states: True, False, and Nothing when no value
    ''' was set.
    ''' </summary>
    Private _PrematureIn As Boolean?
    <DataMember()> _
    Public Overridable Property PrematureIn() As Boolean?
        Get
            Return _PrematureIn
        End Get
        Set(ByVal value As Boolean?)
            _PrematureIn = value
        End Set
    End Property

    Private _LGAIn As Boolean?
    <DataMember()> _
    Public Overridable Property LGAIn() As Boolean?
        Get
            Return _LGAIn
        End Get
        Set(ByVal value As Boolean?)
            _LGAIn = value
        End Set
    End Property

    Private _InadequateWeightGainIn As Boolean?
    <DataMember()> _
    Public Overridable Property InadequateWeightGainIn() As Boolean?
        Get
            Return _InadequateWeightGainIn
        End Get
        Set(ByVal value As Boolean?)
            _InadequateWeightGainIn = value
        End Set
    End Property

    Private _ExcessiveWeightGainIn As Boolean?
    <DataMember()> _
    Public Overridable Property ExcessiveWeightGainIn() As Boolean?
        Get
            Return _ExcessiveWeightGainIn
        End Get
        Set(ByVal value As Boolean?)
            _ExcessiveWeightGainIn = value
        End Set
    End Property

    ''' <summary>
    ''' InsertStfpID, InsertDt, ModifyStfpID and ModifyDt are plain value types, so an unset stamp
    ''' reads as Guid.Empty or DateTime.MinValue.
    ''' </summary>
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
    ''' DateTimeOffset keeps the offset with the time, unlike the DateTime audit stamps above. An
    ''' unset value is DateTimeOffset.MinValue.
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

    ''' <summary>
    ''' The nullable counterpart of RecordedDt: Nothing when no time was given.
    ''' </summary>
    Private _CollectedDt As Nullable(Of System.DateTimeOffset)
    <DataMember()> _
    Public Overridable Property CollectedDt() As Nullable(Of System.DateTimeOffset)
        Get
            Return _CollectedDt
        End Get
        Set(ByVal value As Nullable(Of System.DateTimeOffset))
            _CollectedDt = value
        End Set
    End Property

    ''' <summary>
    ''' Whole weeks as Integer?. No range is checked, so negative or very large values pass through.
    ''' </summary>
    Private _WeeksGestationNr As Integer?
    <DataMember()> _
    Public Overridable Property WeeksGestationNr() As Integer?
        Get
            Return _WeeksGestationNr
        End Get
        Set(ByVal value As Integer?)
            _WeeksGestationNr = value
        End Set
    End Property

    ''' <summary>
    ''' Held apart from WeeksGestationNr; the class does not compare or reconcile the two.
    ''' </summary>
    Private _DiagnosedWeeksGestationNr As Integer?
    <DataMember()> _
    Public Overridable Property DiagnosedWeeksGestationNr() As Integer?
        Get
            Return _DiagnosedWeeksGestationNr
        End Get
        Set(ByVal value As Integer?)
            _DiagnosedWeeksGestationNr = value
        End Set
    End Property

End Class
