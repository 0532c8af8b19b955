' Holds one grouping record that links its own ID to optional FI_ID, MRx_ID and GroupID
' references, plus a position and an insert stamp, all exposed as Overridable data-contract
' properties.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()> _
Public Class MFIGrouping
    Inherits WICBusinessObject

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

    ''' <summary>
    ''' The three references are Nullable(Of Guid), so an unset link serializes as null rather than
    ''' as Guid.Empty, unlike ID and InsertStfpID.
    ''' </summary>
    Private _FI_ID As Nullable(Of Guid)
    <DataMember()> _
    Public Overridable Property FI_ID() As Nullable(Of Guid)
        Get
            Return _FI_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _FI_ID = value
        End Set
    End Property

    Private _MRx_ID As Nullable(Of Guid)
    <DataMember()> _
    Public Overridable Property MRx_ID() As Nullable(Of Guid)
        Get
            Return _MRx_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _MRx_ID = value
        End Set
    End Property

    Private _GroupID As Nullable(Of Guid)
    <DataMember()> _
    Public Overridable Property GroupID() As Nullable(Of Guid)
        Get
            Return _GroupID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _GroupID = value
        End Set
    End Property

    ''' <summary>
    ''' SequenceNR is a nullable Byte, so it holds 0 to 255 or Nothing; converting an Integer such
    ''' as 256 into it throws an OverflowException.
    ''' </summary>
    Private _SequenceNR As Nullable(Of Byte)
    <DataMember()> _
    Public Overridable Property SequenceNR() As Nullable(Of Byte)
        Get
            Return _SequenceNR
        End Get
        Set(ByVal value As Nullable(Of Byte))
            _SequenceNR = value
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
    ''' InsertDt is a plain DateTime, so an unset value is DateTime.MinValue, and its Kind is
    ''' whatever the caller supplied.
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

End Class
