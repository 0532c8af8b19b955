Option Explicit On
Option Strict On

Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>
''' Every property is a DataMember, and its property name is its wire name. Without an explicit
''' Order, members are written after the WICBusinessObject members and in alphabetical order.
''' </summary>
<DataContract()> _
Public Class FIFoodItem
Inherits WICBusinessObject

#Region "Constructors"

   Public Sub New()
       MyBase.New()
   End Sub

#End Region

#Region "Column_Properties"

       ''' <summary>
       ''' SRX_ID is the only nullable member of this class, so every other member always carries a
       ''' value.
       ''' </summary>
       Private _SRX_ID As Nullable(Of Guid)
       '''<summary>
       ''' Gets or sets the "FIFoodItem.SRX_ID" Database Column data: SRX_ID
       ''' </summary>
       <DataMember()> _
       Public Overridable Property SRX_ID() As Nullable(Of Guid)
           Get
               Return _SRX_ID
           End Get
           Set(value As Nullable(Of Guid))
               _SRX_ID = value
           End Set
       End Property

       Private _FoodCategoryID As Guid
       '''<summary>
       ''' Gets or sets the "FIFoodItem.FoodCategoryID" Database Column data: FoodCategoryID
       ''' </summary>
       <DataMember()> _
       Public Overridable Property FoodCategoryID() As Guid
           Get
               Return _FoodCategoryID
           End Get
           Set(value As Guid)
               _FoodCategoryID = value
           End Set
       End Property

       ''' <summary>
       ''' CategoryNr is a Byte (0 to 255), while SubcategoryNr is a Short (-32768 to 32767). Under
       ''' Option Strict an Integer needs CByte or CShort, which throw OverflowException when the
       ''' value is out of range, for example CByte(300).
       ''' </summary>
       Private _CategoryNr As Byte
       '''<summary>
       ''' Gets or sets the "FIFoodItem.CategoryNr" Database Column data: CategoryNr
       ''' </summary>
       <DataMember()> _
       Public Overridable Property CategoryNr() As Byte
           Get
               Return _CategoryNr
           End Get
           Set(value As Byte)
               _CategoryNr = value
           End Set
       End Property

       Private _CategoryName As String
       '''<summary>
       ''' Gets or sets the "FIFoodItem.CategoryName" Database Column data: CategoryName
       ''' </summary>
       <DataMember()> _
       Public Overridable Property CategoryName() As String
           Get
               Return _CategoryName
           End Get
           Set(value As String)
               _CategoryName = value
           End Set
       End Property

       Private _SubcategoryNr As Short
       '''<summary>
       ''' Gets or sets the "FIFoodItem.SubcategoryNr" Database Column data: SubcategoryNr
       ''' </summary>
       <DataMember()> _
       Public Overridable Property SubcategoryNr() As Short
           Get
               Return _SubcategoryNr
           End Get
           Set(value As Short)
               _SubcategoryNr = value
           End Set
       End Property

       Private _SubCategoryName As String
       '''<summary>
       ''' Gets or sets the "FIFoodItem.SubCategoryName" Database Column data: SubCategoryName
       ''' </summary>
       <DataMember()> _
       Public Overridable Property SubCategoryName() As String
           Get
               Return _SubCategoryName
           End Get
           Set(value As String)
               _SubCategoryName = value
           End Set
       End Property

       ''' <summary>
       ''' UOMCd, ContainerSizeCd and Status are free Strings, and nothing in this class limits
       ''' their values.
       ''' </summary>
       Private _UOMCd As String
       '''<summary>
       ''' Gets or sets the "FIFoodItem.UOMCd" Database Column data: UOMCd
       ''' </summary>
       <DataMember()> _
       Public Overridable Property UOMCd() As String
           Get
               Return _UOMCd
           End Get
           Set(value As String)
               _UOMCd = value
           End Set
       End Property

       Private _ContainerID As Guid
       '''<summary>
       ''' Gets or sets the "FIFoodItem.ContainerID" Database Column data: ContainerID
       ''' </summary>
       <DataMember()> _
       Public Overridable Property ContainerID() As Guid
           Get
               Return _ContainerID
           End Get
           Set(value As Guid)
               _ContainerID = value
           End Set
       End Property

       Private _FIDc As String
       '''<summary>
       ''' Gets or sets the "FIFoodItem.FIDc" Database Column data: FIDc
       ''' </summary>
       <DataMember()> _
       Public Overridable Property FIDc() As String
           Get
               Return _FIDc
           End Get
           Set(value As String)
               _FIDc = value
           End Set
       End Property

       Private _DirectShipCandidateIn As Boolean
       '''<summary>
       ''' Gets or sets the "FIFoodItem.DirectShipCandidateIn" Database Column data: DirectShipCandidateIn
       ''' </summary>
       <DataMember()> _
       Public Overridable Property DirectShipCandidateIn() As Boolean
           Get
               Return _DirectShipCandidateIn
           End Get
           Set(value As Boolean)
               _DirectShipCandidateIn = value
           End Set
       End Property

       Private _ContainerSizeCd As String
       '''<summary>
       ''' Gets or sets the "FIFoodItem.ContainerSizeCd" Database Column data: ContainerSizeCd
       ''' </summary>
       <DataMember()> _
       Public Overridable Property ContainerSizeCd() As String
           Get
               Return _ContainerSizeCd
           End Get
           Set(value As String)
               _ContainerSizeCd = value
           End Set
       End Property

       Private _Status As String
       '''<summary>
       ''' Gets or sets the "FIFoodItem.Status" Database Column data: Status
       ''' </summary>
       <DataMember()> _
       Public Overridable Property Status() As String
           Get
               Return _Status
           End Get
           Set(value As String)
               _Status = value
           End Set
       End Property

       Private _SFI_ID As Guid
       '''<summary>
       ''' Gets or sets the "FIFoodItem.SFI_ID" Database Column data: SFI_ID
       ''' </summary>
       <DataMember()> _
       Public Overridable Property SFI_ID() As Guid
           Get
               Return _SFI_ID
           End Get
           Set(value As Guid)
               _SFI_ID = value
           End Set
       End Property

       ''' <summary>
       ''' FI.FISeqNr has the same Byte type, so a value copies between the two without conversion.
       ''' </summary>
       Private _FISeqNr As Byte
       '''<summary>
       ''' Gets or sets the "FIFoodItem.FISeqNr" Database Column data: FISeqNr
       ''' </summary>
       <DataMember()> _
       Public Overridable Property FISeqNr() As Byte
           Get
               Return _FISeqNr
           End Get
           Set(value As Byte)
               _FISeqNr = value
           End Set
       End Property

       ''' <summary>
       ''' ItemQt is a Decimal, so a fractional quantity such as 0.5 is kept exactly, with none of
       ''' the binary rounding of Double. Because it is not nullable, an unset quantity is sent as
       ''' 0.
       ''' </summary>
       Private _ItemQt As Decimal
       '''<summary>
       ''' Gets or sets the "FIFoodItem.ItemQt" Database Column data: ItemQt
       ''' </summary>
       <DataMember()> _
       Public Overridable Property ItemQt() As Decimal
           Get
               Return _ItemQt
           End Get
           Set(value As Decimal)
               _ItemQt = value
           End Set
       End Property

#End Region

End Class
