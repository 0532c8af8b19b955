' Serializable business object for one record under a family, inheriting WICBusinessObject and
' exposing each field through an overridable DataMember property. It holds its own ID and the
' family key, two three-state flags stored as Nullable(Of Boolean), insert and modify audit
' fields, and a recorded time. No property validates or derives anything; each getter returns its
' field and each setter stores the value unchanged.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
''' <summary>
''' Voter registration record for one family, keyed by the non-nullable BFam_ID.
''' </summary>
<DataContract()> _
Public Class MotorVoter
    Inherits WICBusinessObject

    ''' <summary>
    ''' Guid.Empty until assigned; nothing here generates a key.
    ''' </summary>
    Private _ID As Guid
    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property

    Private _BFam_ID As Guid
    <DataMember()> _
    Public Overridable Property BFam_ID() As Guid
        Get
            Return _BFam_ID
        End Get
        Set(ByVal value As Guid)
            _BFam_ID = value
        End Set
    End Property

    ''' <summary>
    ''' Three-state value. With no value, both If RegisteredIn Then and If Not RegisteredIn Then
    ''' skip their bodies. Test HasValue first.
    ''' </summary>
    Private _RegisteredIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property RegisteredIn() As Nullable(Of Boolean)
        Get
            Return _RegisteredIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _RegisteredIn = value
        End Set
    End Property

    ''' <summary>
    ''' Same three-state rules as RegisteredIn; GetValueOrDefault() treats an unset value as False
    ''' when that is wanted.
    ''' </summary>
    Private _FormCompletedIn As Nullable(Of Boolean)
    <DataMember()> _
    Public Overridable Property FormCompletedIn() As Nullable(Of Boolean)
        Get
            Return _FormCompletedIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _FormCompletedIn = value
        End Set
    End Property

    Private _InsertStfpID As Guid
    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As Guid)
            _InsertStfpID = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to DateTime.MinValue until set, and no timestamp is stamped here; the modify pair
    ''' below behaves the same way.
    ''' </summary>
    Private _InsertDt As DateTime
    <DataMember()> _
    Public Overridable Property InsertDt() As DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As DateTime)
            _InsertDt = value
        End Set
    End Property

    Private _ModifyStfpID As Guid
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As Guid)
            _ModifyStfpID = value
        End Set
    End Property

    Private _ModifyDt As DateTime
    <DataMember()> _
    Public Overridable Property ModifyDt() As DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As DateTime)
            _ModifyDt = value
        End Set
    End Property

    ''' <summary>
    ''' DateTimeOffset keeps the offset, unlike the DateTime insert and modify times.
    ''' </summary>
    Private _RecordedDt As DateTimeOffset
    ''' <summary>
    ''' Equality and ordering compare the UTC instant, so 10:00 at +02:00 equals 08:00 at +00:00
    ''' even though the two values store different offsets.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property RecordedDt() As DateTimeOffset
        Get
            Return _RecordedDt
        End Get
        Set(ByVal value As DateTimeOffset)
            _RecordedDt = value
        End Set
    End Property

End Class
