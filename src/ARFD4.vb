' Carries one ARFD4 record and its ARFE2 child rows as a WCF data contract. Each field has a plain
' Overridable property marked DataMember, so DataContractSerializer reads and writes it with no
' validation or derived values in between. Child rows travel in two ServiceList(Of ARFE2)
' collections, ARFE2List and ARFE2DeletedList, which this class only holds and never fills, moves
' or reconciles. No DataMember sets Order, so the serializer writes members alphabetically by name
' rather than in declaration order. Renaming a property therefore changes the wire contract, while
' reordering fields does not.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class ARFD4
    Inherits WICBusinessObject

#Region " Private Fields "

    ''' <summary>
    ''' ID and ARF_ID are non-nullable Guid values, so an unassigned one cannot be told apart from
    ''' one deliberately set to the default Guid.
    ''' </summary>
    Private _ID As Guid
    Private _ARF_ID As Guid
    ''' <summary>
    ''' EBTC_ID and EBTCI_ID are Nullable, so an absent reference serializes as nil rather than as a
    ''' Guid. Reading Value without checking HasValue throws InvalidOperationException when the
    ''' reference is empty.
    ''' </summary>
    Private _EBTC_ID As Nullable(Of Guid)
    Private _EBTCI_ID As Nullable(Of Guid)
    ''' <summary>
    ''' The three amounts are independent Decimal values, and nothing here computes PaidAmt from the
    ''' others. ClaimedAmt 10.00 and DiscountAmt 2.00 leave PaidAmt at whatever was assigned, or 0
    ''' if it was never set.
    ''' </summary>
    Private _ClaimedAmt As Decimal
    Private _DiscountAmt As Decimal
    Private _PaidAmt As Decimal
    ''' <summary>
    ''' RecSeqNr defaults to 0 and is neither generated nor checked for uniqueness here.
    ''' </summary>
    Private _RecSeqNr As Integer
    Private _Terminal As String
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime
    Private _FFVendorID As Integer
    Private _StoreName As String
    ''' <summary>
    ''' TransmissionDtTime and LocalTxnDtTime keep their UTC offset, unlike the plain DateTime
    ''' InsertDt. Values such as 10:00 +02:00 and 08:00 +00:00 compare equal, because DateTimeOffset
    ''' compares the instant.
    ''' </summary>
    Private _TransmissionDtTime As DateTimeOffset
    Private _LocalTxnDtTime As DateTimeOffset
    Private _MRCCd As String
    Private _POSCC As String
    ''' <summary>
    ''' TraceNr is Nullable(Of Integer), so a missing trace number (Nothing) stays distinct from a
    ''' real 0.
    ''' </summary>
    Private _TraceNr As Nullable(Of Integer)

#End Region ' Private Fields 

#Region " Services Objects "

    ''' <summary>
    ''' The field initializers give an object created with New empty lists. DataContractSerializer
    ''' builds objects without running constructors or initializers, so after deserialization these
    ''' fields hold whatever the payload supplied through the setters, or Nothing if the member was
    ''' absent.
    ''' </summary>
    Private _ARFE2List As New ServiceList(Of ARFE2)
    ''' <summary>
    ''' This list is kept apart from ARFE2List, and this class never moves an item between the two.
    ''' The code that removes a row decides which list it lands in.
    ''' </summary>
    Private _ARFE2DeletedList As New ServiceList(Of ARFE2)

#End Region

#Region " Indexes "
#End Region ' Indexes

#Region " Public Properties "

    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get

            Return Me._ID
        End Get
        Set(ByVal value As Guid)
            Me._ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ARF_ID() As Guid
        Get

            Return Me._ARF_ID
        End Get
        Set(ByVal value As Guid)
            Me._ARF_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EBTC_ID() As Nullable(Of Guid)
        Get

            Return Me._EBTC_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            Me._EBTC_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property EBTCI_ID() As Nullable(Of Guid)
        Get

            Return Me._EBTCI_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            Me._EBTCI_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ClaimedAmt() As Decimal
        Get

            Return Me._ClaimedAmt
        End Get
        Set(ByVal value As Decimal)
            Me._ClaimedAmt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DiscountAmt() As Decimal
        Get

            Return Me._DiscountAmt
        End Get
        Set(ByVal value As Decimal)
            Me._DiscountAmt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property PaidAmt() As Decimal
        Get

            Return Me._PaidAmt
        End Get
        Set(ByVal value As Decimal)
            Me._PaidAmt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property RecSeqNr() As Integer
        Get

            Return Me._RecSeqNr
        End Get
        Set(ByVal value As Integer)
            Me._RecSeqNr = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Terminal() As String
        Get

            Return Me._Terminal
        End Get
        Set(ByVal value As String)
            Me._Terminal = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get

            Return Me._InsertStfpID
        End Get
        Set(ByVal value As Guid)
            Me._InsertStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As DateTime
        Get

            Return Me._InsertDt
        End Get
        Set(ByVal value As DateTime)
            Me._InsertDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property FFVendorID() As Integer
        Get

            Return Me._FFVendorID
        End Get
        Set(ByVal value As Integer)
            Me._FFVendorID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property StoreName() As String
        Get

            Return Me._StoreName
        End Get
        Set(ByVal value As String)
            Me._StoreName = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property TransmissionDtTime() As DateTimeOffset
        Get

            Return Me._TransmissionDtTime
        End Get
        Set(ByVal value As DateTimeOffset)
            Me._TransmissionDtTime = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property LocalTxnDtTime() As DateTimeOffset
        Get

            Return Me._LocalTxnDtTime
        End Get
        Set(ByVal value As DateTimeOffset)
            Me._LocalTxnDtTime = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property MRCCd() As String
        Get

            Return Me._MRCCd
        End Get
        Set(ByVal value As String)
            Me._MRCCd = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property POSCC() As String
        Get

            Return Me._POSCC
        End Get
        Set(ByVal value As String)
            Me._POSCC = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property TraceNr() As Nullable(Of Integer)
        Get

            Return Me._TraceNr
        End Get
        Set(ByVal value As Nullable(Of Integer))
            Me._TraceNr = value
        End Set
    End Property
#End Region ' Public Properties 

#Region " Public Collections "

    <DataMember()> _
    Public Overridable Property ARFE2List() As ServiceList(Of ARFE2)
        Get

            Return Me._ARFE2List
        End Get
        'For the data contract serializer.
        Set(ByVal value As ServiceList(Of ARFE2))
            ' Replaces the whole list reference rather than copying items, so a caller still
            ' holding the previous list sees none of the new contents.
            Me._ARFE2List = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ARFE2DeletedList() As ServiceList(Of ARFE2)
        Get

            Return Me._ARFE2DeletedList
        End Get
        'For the data contract serializer.
        Set(ByVal value As ServiceList(Of ARFE2))
            Me._ARFE2DeletedList = value
        End Set
    End Property


#End Region

End Class
