' Carries one ARFE2 row as a WCF data contract, with plain Overridable get/set properties marked
' DataMember and no logic, validation or child collections. Instances travel inside
' ARFD4.ARFE2List or ARFD4.ARFE2DeletedList. ARFD4_ID holds a Guid for the parent, but neither
' class checks that it matches the ID of the ARFD4 whose list holds the row.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class ARFE2
    Inherits WICBusinessObject

#Region " Private Fields "

    Private _ID As Guid
    Private _ARFD4_ID As Guid
    ''' <summary>
    ''' Byte limits CategoryNr to 0–255. Converting 256 from an Integer raises OverflowException
    ''' under Visual Basic's default checked conversions, before the setter ever runs.
    ''' </summary>
    Private _CategoryNr As Byte
    ''' <summary>
    ''' Short caps SubCategoryNr at 32767 and also allows negative values, which nothing here
    ''' rejects.
    ''' </summary>
    Private _SubCategoryNr As Short
    ''' <summary>
    ''' Decimal lets PurchasedUnits hold fractional quantities such as 1.5 without binary rounding.
    ''' </summary>
    Private _PurchasedUnits As Decimal
    ''' <summary>
    ''' DP_ID and DPI_ID are optional references, and Nothing serializes as nil.
    ''' </summary>
    Private _DP_ID As Nullable(Of Guid)
    Private _DPI_ID As Nullable(Of Guid)
    Private _ClaimedAmt As Decimal
    Private _PaidAmt As Decimal
    Private _MRCCd As String
    ''' <summary>
    ''' OrigAddSeqNr shares the Short range and defaults to 0 when never set.
    ''' </summary>
    Private _OrigAddSeqNr As Short
    ''' <summary>
    ''' ItemDiscountAmt is Nullable, unlike ClaimedAmt and PaidAmt, so no discount (Nothing) stays
    ''' distinct from a discount of 0.
    ''' </summary>
    Private _ItemDiscountAmt As Nullable(Of Decimal)
    ''' <summary>
    ''' UPCPLULength stays Nothing when absent and otherwise holds 0–255.
    ''' </summary>
    Private _UPCPLULength As Nullable(Of Byte)
    ''' <summary>
    ''' InsertStfpID and InsertDt are plain settable values that nothing here stamps, so they keep
    ''' their defaults until a caller assigns them.
    ''' </summary>
    Private _InsertStfpID As Guid
    Private _InsertDt As DateTime

#End Region ' Private Fields 

#Region " Services Objects "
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
    Public Overridable Property ARFD4_ID() As Guid
        Get

            Return Me._ARFD4_ID
        End Get
        Set(ByVal value As Guid)
            Me._ARFD4_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property CategoryNr() As Byte
        Get

            Return Me._CategoryNr
        End Get
        Set(ByVal value As Byte)
            Me._CategoryNr = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SubCategoryNr() As Short
        Get

            Return Me._SubCategoryNr
        End Get
        Set(ByVal value As Short)
            Me._SubCategoryNr = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property PurchasedUnits() As Decimal
        Get

            Return Me._PurchasedUnits
        End Get
        Set(ByVal value As Decimal)
            Me._PurchasedUnits = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DP_ID() As Nullable(Of Guid)
        Get

            Return Me._DP_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            Me._DP_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DPI_ID() As Nullable(Of Guid)
        Get

            Return Me._DPI_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            Me._DPI_ID = value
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
    Public Overridable Property PaidAmt() As Decimal
        Get

            Return Me._PaidAmt
        End Get
        Set(ByVal value As Decimal)
            Me._PaidAmt = value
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
    Public Overridable Property OrigAddSeqNr() As Short
        Get

            Return Me._OrigAddSeqNr
        End Get
        Set(ByVal value As Short)
            Me._OrigAddSeqNr = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ItemDiscountAmt() As Nullable(Of Decimal)
        Get

            Return Me._ItemDiscountAmt
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            Me._ItemDiscountAmt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property UPCPLULength() As Nullable(Of Byte)
        Get

            Return Me._UPCPLULength
        End Get
        Set(ByVal value As Nullable(Of Byte))
            Me._UPCPLULength = value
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
#End Region ' Public Properties 

#Region " Public Collections "
#End Region

End Class
