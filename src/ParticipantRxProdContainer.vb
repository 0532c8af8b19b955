' Carries one record that links a PRx_ID and a PCon_ID Guid, with an optional MedDoc_ID, a code
' string, an optional flag and count, and insert and modify fields. DataContractSerializer moves
' the values through Overridable DataMember properties. Instances appear in the
' ParticipantRxProdContainerList and ParticipantRxProdContainerDeletedList collections of
' ParticipantRX; nothing in either class sets PRx_ID to match the owning ParticipantRX.ID.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantRxProdContainer
    Inherits WICBusinessObject

#Region "Property Declarations"
    Private _ID As Guid
    ''' <summary>
    ''' PRx_ID and PCon_ID are plain Guids that default to Guid.Empty. MedDoc_ID is nullable and
    ''' starts as Nothing.
    ''' </summary>
    Private _PRx_ID As Guid
    Private _PCon_ID As Guid
    Private _MedDoc_ID As Nullable(Of Guid)
    ''' <summary>
    ''' OddEvenCd starts as Nothing and accepts any string.
    ''' </summary>
    Private _OddEvenCd As String
    ''' <summary>
    ''' DirectShipIn has three states: True, False and Nothing. In VB, both If DirectShipIn Then and
    ''' If Not DirectShipIn Then skip their body when the value is Nothing, so code that must treat
    ''' Nothing as False should use GetValueOrDefault().
    ''' </summary>
    Private _DirectShipIn As Nullable(Of Boolean)
    ''' <summary>
    ''' A nullable Long keeps "no value" separate from 0. Values range up to
    ''' 9,223,372,036,854,775,807.
    ''' </summary>
    Private _ContainerDuplicationNr As Nullable(Of Long)
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime
    Private _ModifyStfpID As Guid
    Private _ModifyDt As DateTime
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
    Public Overridable Property PRx_ID() As Guid
        Get
            Return _PRx_ID
        End Get
        Set(ByVal value As Guid)
            _PRx_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property PCon_ID() As Guid
        Get
            Return _PCon_ID
        End Get
        Set(ByVal value As Guid)
            _PCon_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property MedDoc_ID() As Nullable(Of Guid)
        Get
            Return _MedDoc_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _MedDoc_ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property OddEvenCd() As String
        Get
            Return _OddEvenCd
        End Get
        Set(ByVal value As String)
            _OddEvenCd = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property DirectShipIn() As Nullable(Of Boolean)
        Get
            Return _DirectShipIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _DirectShipIn = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property ContainerDuplicationNr() As Nullable(Of Long)
        Get
            Return _ContainerDuplicationNr
        End Get
        Set(ByVal value As Nullable(Of Long))
            _ContainerDuplicationNr = value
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

#End Region

End Class
