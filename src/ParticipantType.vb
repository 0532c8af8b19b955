' Links a type code to Part_ID in a DataContract object with insert stamps and a recorded
' DateTimeOffset; every property is a direct get and set of its field.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class ParticipantType
    Inherits WICBusinessObject

    ''' <summary>
    ''' The properties are Overridable, so a derived class can replace any getter or setter and
    ''' change what is stored or serialized.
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
    ''' The code string is stored without validation, with any casing and whitespace kept as given.
    ''' </summary>
    Private _ParticipantTypeCD As String
    <DataMember()> _
    Public Overridable Property ParticipantTypeCD() As String
        Get
            Return _ParticipantTypeCD
        End Get
        Set(ByVal value As String)
            _ParticipantTypeCD = value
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
    ''' InsertDt is a DateTime and RecordedDt is a DateTimeOffset, so only the second carries a UTC
    ''' offset; both read as MinValue if never set.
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

End Class
