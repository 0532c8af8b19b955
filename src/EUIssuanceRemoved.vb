' Holds one record as a serializable data contract: a set of Guid keys, three groups of timestamps
' and insert audit values. Each of the sixteen properties declared here is an Overridable get/set
' pair over a private field, marked DataMember, with no validation or side effects. Values are
' stored exactly as assigned, so any agreement between related fields, such as the three forms of
' each date, must be kept by the code that fills the object.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>
''' With DataContract applied, DataContractSerializer serializes only members marked DataMember, so
''' the private fields below travel only through their properties.
''' </summary>
<DataContract()> _
Public Class EUIssuanceRemoved
    Inherits WICBusinessObject

#Region " Private Fields "

    ''' <summary>
    ''' _ID, _IncF_ID and _SFI_ID are plain Guid values and so always hold a value, unlike the
    ''' Nullable _Part_ID and _PRx_ID, which can be Nothing.
    ''' </summary>
    Private _ID As Guid
    Private _IncF_ID As Guid
    Private _SFI_ID As Guid
    ''' <summary>
    ''' Nullable(Of Guid) has HasValue False until assigned; reading .Value while it is empty throws
    ''' InvalidOperationException, so readers should check HasValue first.
    ''' </summary>
    Private _Part_ID As Nullable(Of Guid)
    Private _PRx_ID As Nullable(Of Guid)
    ''' <summary>
    ''' Each date comes as a trio: the DateTimeOffset value, an AsSaved DateTimeOffset and a
    ''' DateTime Date value. The class never derives one from another, so code that changes one must
    ''' set the others itself if they are to agree.
    ''' </summary>
    Private _CreateDt As Nullable(Of DateTimeOffset)
    Private _CreateDtAsSaved As Nullable(Of DateTimeOffset)
    Private _CreateDtDate As Nullable(Of DateTime)
    ''' <summary>
    ''' Same trio pattern as the Create fields; all three are Nullable and independent of each
    ''' other.
    ''' </summary>
    Private _FirstUseDt As Nullable(Of DateTimeOffset)
    Private _FirstUseDtAsSaved As Nullable(Of DateTimeOffset)
    Private _FirstUseDtDate As Nullable(Of DateTime)
    ''' <summary>
    ''' Same trio pattern again; LastUse values are not compared with FirstUse values anywhere in
    ''' this class.
    ''' </summary>
    Private _LastUseDt As Nullable(Of DateTimeOffset)
    Private _LastUseDtAsSaved As Nullable(Of DateTimeOffset)
    Private _LastUseDtDate As Nullable(Of DateTime)
    ''' <summary>
    ''' Only an insert audit pair exists here, with no ModifyStfpID/ModifyDt pair as on
    ''' FamilyAddress.
    ''' </summary>
    Private _InsertStfpID As Guid
    ''' <summary>
    ''' Plain DateTime rather than DateTimeOffset, so no offset is kept; its Kind is whatever the
    ''' caller assigned.
    ''' </summary>
    Private _InsertDt As DateTime

#End Region

#Region " Public Properites "

    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As System.Guid)
            _ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property IncF_ID() As System.Guid
        Get
            Return _IncF_ID
        End Get
        Set(ByVal value As System.Guid)
            _IncF_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SFI_ID() As System.Guid
        Get
            Return _SFI_ID
        End Get
        Set(ByVal value As System.Guid)
            _SFI_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Part_ID() As Nullable(Of System.Guid)
        Get
            Return _Part_ID
        End Get
        Set(ByVal value As Nullable(Of System.Guid))
            _Part_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property PRx_ID() As Nullable(Of System.Guid)
        Get
            Return _PRx_ID
        End Get
        Set(ByVal value As Nullable(Of System.Guid))
            _PRx_ID = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a new value here does not touch CreateDtAsSaved or CreateDtDate.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property CreateDt() As Nullable(Of System.DateTimeOffset)
        Get
            Return _CreateDt
        End Get
        Set(ByVal value As Nullable(Of System.DateTimeOffset))
            _CreateDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property CreateDtAsSaved() As Nullable(Of System.DateTimeOffset)
        Get
            Return _CreateDtAsSaved
        End Get
        Set(ByVal value As Nullable(Of System.DateTimeOffset))
            _CreateDtAsSaved = value
        End Set
    End Property

    ''' <summary>
    ''' A DateTime without offset, stored separately and not computed from CreateDt.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property CreateDtDate() As Nullable(Of System.DateTime)
        Get
            Return _CreateDtDate
        End Get
        Set(ByVal value As Nullable(Of System.DateTime))
            _CreateDtDate = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FirstUseDt() As Nullable(Of System.DateTimeOffset)
        Get
            Return _FirstUseDt
        End Get
        Set(ByVal value As Nullable(Of System.DateTimeOffset))
            _FirstUseDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FirstUseDtAsSaved() As Nullable(Of System.DateTimeOffset)
        Get
            Return _FirstUseDtAsSaved
        End Get
        Set(ByVal value As Nullable(Of System.DateTimeOffset))
            _FirstUseDtAsSaved = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FirstUseDtDate() As Nullable(Of System.DateTime)
        Get
            Return _FirstUseDtDate
        End Get
        Set(ByVal value As Nullable(Of System.DateTime))
            _FirstUseDtDate = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LastUseDt() As Nullable(Of System.DateTimeOffset)
        Get
            Return _LastUseDt
        End Get
        Set(ByVal value As Nullable(Of System.DateTimeOffset))
            _LastUseDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LastUseDtAsSaved() As Nullable(Of System.DateTimeOffset)
        Get
            Return _LastUseDtAsSaved
        End Get
        Set(ByVal value As Nullable(Of System.DateTimeOffset))
            _LastUseDtAsSaved = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LastUseDtDate() As Nullable(Of System.DateTime)
        Get
            Return _LastUseDtDate
        End Get
        Set(ByVal value As Nullable(Of System.DateTime))
            _LastUseDtDate = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As System.Guid)
            _InsertStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As System.DateTime)
            _InsertDt = value
        End Set
    End Property

#End Region

End Class
