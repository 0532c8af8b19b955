' Carries one record with ID and Part_ID Guid keys, three numeric IDs, a name string, an optional
' decimal number, an end time and insert and modify fields. DataContractSerializer reads and
' writes them through Overridable DataMember properties. Each property stores its value unchanged,
' so range or format rules must be applied by the callers that fill the object.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantRetrieval
    Inherits WICBusinessObject

#Region "Property Declarations"
    Private _ID As Guid
    Private _Part_ID As Guid
    ''' <summary>
    ''' FFFamilyID and FFClinicID are Integer, with a range of -2,147,483,648 to 2,147,483,647. An
    ''' unset value reads as 0.
    ''' </summary>
    Private _FFFamilyID As Integer
    Private _FFClinicID As Integer
    ''' <summary>
    ''' FFLocalAgencyID is Int16, with a range of -32,768 to 32,767. Assigning an Integer such as
    ''' 40000 throws OverflowException during the VB conversion, so wider sources must be
    ''' range-checked first.
    ''' </summary>
    Private _FFLocalAgencyID As Int16
    ''' <summary>
    ''' PGFullName holds a whole name in one string that starts as Nothing; nothing here splits or
    ''' trims it.
    ''' </summary>
    Private _PGFullName As String
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime
    Private _ModifyStfpID As Guid
    Private _ModifyDt As DateTime
    ''' <summary>
    ''' Decimal keeps up to 28 significant digits, so a 19-digit number round-trips exactly where
    ''' Double would round. As a number, it drops leading zeros: text "0012" is stored as 12.
    ''' Nothing means no value was given.
    ''' </summary>
    Private _EBTCardNr As Nullable(Of Decimal)
    ''' <summary>
    ''' EndDt is not nullable, so an unset end reads as DateTimeOffset.MinValue and compares earlier
    ''' than any real date.
    ''' </summary>
    Private _EndDt As DateTimeOffset
#End Region

#Region "Public Properties"
    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Part_ID() As Guid
        Get
            Return _Part_ID
        End Get
        Set(ByVal value As Guid)
            _Part_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FFFamilyID() As Integer
        Get
            Return _FFFamilyID
        End Get
        Set(ByVal value As Integer)
            _FFFamilyID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FFClinicID() As Integer
        Get
            Return _FFClinicID
        End Get
        Set(ByVal value As Integer)
            _FFClinicID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property FFLocalAgencyID() As Int16
        Get
            Return _FFLocalAgencyID
        End Get
        Set(ByVal value As Int16)
            _FFLocalAgencyID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property PGFullName() As String
        Get
            Return _PGFullName
        End Get
        Set(ByVal value As String)
            _PGFullName = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As Guid)
            _InsertStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As DateTime)
            _InsertDt = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As Guid)
            _ModifyStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyDt() As DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As DateTime)
            _ModifyDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EBTCardNr() As Nullable(Of Decimal)
        Get
            Return _EBTCardNr
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            _EBTCardNr = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EndDt() As DateTimeOffset
        Get
            Return _EndDt
        End Get
        Set(ByVal value As DateTimeOffset)
            _EndDt = value
        End Set
    End Property

#End Region


End Class
