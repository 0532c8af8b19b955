Option Explicit On
Option Strict On

Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' -----------------------------------------------------------------------------------------
''' <summary>
''' The business entity used to add/update/delete "FI" entities.
''' </summary>
''' -----------------------------------------------------------------------------------------
<DataContract()> _
Public Class FI
Inherits WICBusinessObject

#Region "Methods"
   ''' <summary>
   ''' Each column property maps to one data member whose property name is its wire name. The four
   ''' ServiceList members at the end carry child rows in the same message.
   ''' </summary>
   Public Sub New()
       MyBase.New()
   End Sub
#End Region

#Region "Column_Properties"
       ''' <summary>
       ''' ID, Cln_ID, SFI_ID, Stfp_ID and InsertStfpID are plain Guid and always carry a value.
       ''' Only Vend_ID, Part_ID and PRX_ID can be Nothing.
       ''' </summary>
       Private _ID As Guid
       '''<summary>
       ''' Gets or sets the "FI.ID" Database Column data: ID
       ''' </summary>
       <DataMember()> _
       Public Overridable Property ID() As Guid
           Get
               Return _ID
           End Get
           Set(value As Guid)
               _ID = value
           End Set
       End Property

       Private _FI_Nr As String
       '''<summary>
       ''' Gets or sets the "FI.FI_Nr" Database Column data: FI_Nr
       ''' </summary>
       <DataMember()> _
       Public Overridable Property FI_Nr() As String
           Get
               Return _FI_Nr
           End Get
           Set(value As String)
               _FI_Nr = value
           End Set
       End Property

       Private _Cln_ID As Guid
       '''<summary>
       ''' Gets or sets the "FI.Cln_ID" Database Column data: Cln_ID
       ''' </summary>
       <DataMember()> _
       Public Overridable Property Cln_ID() As Guid
           Get
               Return _Cln_ID
           End Get
           Set(value As Guid)
               _Cln_ID = value
           End Set
       End Property

       Private _SFI_ID As Guid
       '''<summary>
       ''' Gets or sets the "FI.SFI_ID" Database Column data: SFI_ID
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
       ''' Check HasValue before reading Value, because Value on Nothing throws
       ''' InvalidOperationException.
       ''' </summary>
       Private _Vend_ID As Nullable(Of Guid)
       '''<summary>
       ''' Gets or sets the "FI.Vend_ID" Database Column data: Vend_ID
       ''' </summary>
       <DataMember()> _
       Public Overridable Property Vend_ID() As Nullable(Of Guid)
           Get
               Return _Vend_ID
           End Get
           Set(value As Nullable(Of Guid))
               _Vend_ID = value
           End Set
       End Property

       Private _Part_ID As Nullable(Of Guid)
       '''<summary>
       ''' Gets or sets the "FI.Part_ID" Database Column data: Part_ID
       ''' </summary>
       <DataMember()> _
       Public Overridable Property Part_ID() As Nullable(Of Guid)
           Get
               Return _Part_ID
           End Get
           Set(value As Nullable(Of Guid))
               _Part_ID = value
           End Set
       End Property

       Private _Stfp_ID As Guid
       '''<summary>
       ''' Gets or sets the "FI.Stfp_ID" Database Column data: Stfp_ID
       ''' </summary>
       <DataMember()> _
       Public Overridable Property Stfp_ID() As Guid
           Get
               Return _Stfp_ID
           End Get
           Set(value As Guid)
               _Stfp_ID = value
           End Set
       End Property

       ''' <summary>
       ''' The amounts are Nullable(Of Decimal), so Nothing and 0D are different states. Arithmetic
       ''' on Nothing gives Nothing, so 5D + an unset amount is Nothing, not 5D. A comparison with
       ''' Nothing is also Nothing, which an If treats as False.
       ''' </summary>
       Private _RedemptionAmt As Nullable(Of Decimal)
       '''<summary>
       ''' Gets or sets the "FI.RedemptionAmt" Database Column data: RedemptionAmt
       ''' </summary>
       <DataMember()> _
       Public Overridable Property RedemptionAmt() As Nullable(Of Decimal)
           Get
               Return _RedemptionAmt
           End Get
           Set(value As Nullable(Of Decimal))
               _RedemptionAmt = value
           End Set
       End Property

       Private _NotToExceedAmt As Nullable(Of Decimal)
       '''<summary>
       ''' Gets or sets the "FI.NotToExceedAmt" Database Column data: NotToExceedAmt
       ''' </summary>
       <DataMember()> _
       Public Overridable Property NotToExceedAmt() As Nullable(Of Decimal)
           Get
               Return _NotToExceedAmt
           End Get
           Set(value As Nullable(Of Decimal))
               _NotToExceedAmt = value
           End Set
       End Property

       Private _AvgPriceAmt As Nullable(Of Decimal)
       '''<summary>
       ''' Gets or sets the "FI.AvgPriceAmt" Database Column data: AvgPriceAmt
       ''' </summary>
       <DataMember()> _
       Public Overridable Property AvgPriceAmt() As Nullable(Of Decimal)
           Get
               Return _AvgPriceAmt
           End Get
           Set(value As Nullable(Of Decimal))
               _AvgPriceAmt = value
           End Set
       End Property

       Private _VoidReasonCd As String
       '''<summary>
       ''' Gets or sets the "FI.VoidReasonCd" Database Column data: VoidReasonCd
       ''' </summary>
       <DataMember()> _
       Public Overridable Property VoidReasonCd() As String
           Get
               Return _VoidReasonCd
           End Get
           Set(value As String)
               _VoidReasonCd = value
           End Set
       End Property

       ''' <summary>
       ''' The flags are plain Boolean, so False is sent both when a flag was set to False and when
       ''' it was never set.
       ''' </summary>
       Private _ReissuedFIIn As Boolean
       '''<summary>
       ''' Gets or sets the "FI.ReissuedFIIn" Database Column data: ReissuedFIIn
       ''' </summary>
       <DataMember()> _
       Public Overridable Property ReissuedFIIn() As Boolean
           Get
               Return _ReissuedFIIn
           End Get
           Set(value As Boolean)
               _ReissuedFIIn = value
           End Set
       End Property

       Private _ComplianceBuyIn As Boolean
       '''<summary>
       ''' Gets or sets the "FI.ComplianceBuyIn" Database Column data: ComplianceBuyIn
       ''' </summary>
       <DataMember()> _
       Public Overridable Property ComplianceBuyIn() As Boolean
           Get
               Return _ComplianceBuyIn
           End Get
           Set(value As Boolean)
               _ComplianceBuyIn = value
           End Set
       End Property

       Private _BankExtractIn As Boolean
       '''<summary>
       ''' Gets or sets the "FI.BankExtractIn" Database Column data: BankExtractIn
       ''' </summary>
       <DataMember()> _
       Public Overridable Property BankExtractIn() As Boolean
           Get
               Return _BankExtractIn
           End Get
           Set(value As Boolean)
               _BankExtractIn = value
           End Set
       End Property

       ''' <summary>
       ''' BankExtractCtr is a Short and holds -32768 to 32767. Under Option Strict an Integer must
       ''' be converted with CShort, which throws OverflowException for 32768.
       ''' </summary>
       Private _BankExtractCtr As Short
       '''<summary>
       ''' Gets or sets the "FI.BankExtractCtr" Database Column data: BankExtractCtr
       ''' </summary>
       <DataMember()> _
       Public Overridable Property BankExtractCtr() As Short
           Get
               Return _BankExtractCtr
           End Get
           Set(value As Short)
               _BankExtractCtr = value
           End Set
       End Property

       ''' <summary>
       ''' OriginalFINr and FI_Nr are Strings and compare as text, so "007" and "7" are not equal.
       ''' </summary>
       Private _OriginalFINr As String
       '''<summary>
       ''' Gets or sets the "FI.OriginalFINr" Database Column data: OriginalFINr
       ''' </summary>
       <DataMember()> _
       Public Overridable Property OriginalFINr() As String
           Get
               Return _OriginalFINr
           End Get
           Set(value As String)
               _OriginalFINr = value
           End Set
       End Property

       Private _MailedIn As Boolean
       '''<summary>
       ''' Gets or sets the "FI.MailedIn" Database Column data: MailedIn
       ''' </summary>
       <DataMember()> _
       Public Overridable Property MailedIn() As Boolean
           Get
               Return _MailedIn
           End Get
           Set(value As Boolean)
               _MailedIn = value
           End Set
       End Property

       Private _BankRejectCd As String
       '''<summary>
       ''' Gets or sets the "FI.BankRejectCd" Database Column data: BankRejectCd
       ''' </summary>
       <DataMember()> _
       Public Overridable Property BankRejectCd() As String
           Get
               Return _BankRejectCd
           End Get
           Set(value As String)
               _BankRejectCd = value
           End Set
       End Property

       Private _BankRejectAmt As Nullable(Of Decimal)
       '''<summary>
       ''' Gets or sets the "FI.BankRejectAmt" Database Column data: BankRejectAmt
       ''' </summary>
       <DataMember()> _
       Public Overridable Property BankRejectAmt() As Nullable(Of Decimal)
           Get
               Return _BankRejectAmt
           End Get
           Set(value As Nullable(Of Decimal))
               _BankRejectAmt = value
           End Set
       End Property

       Private _DBSource As String
       '''<summary>
       ''' Gets or sets the "FI.DBSource" Database Column data: DBSource
       ''' </summary>
       <DataMember()> _
       Public Overridable Property DBSource() As String
           Get
               Return _DBSource
           End Get
           Set(value As String)
               _DBSource = value
           End Set
       End Property

       Private _ReissuedToVendorIn As Boolean
       '''<summary>
       ''' Gets or sets the "FI.ReissuedToVendorIn" Database Column data: ReissuedToVendorIn
       ''' </summary>
       <DataMember()> _
       Public Overridable Property ReissuedToVendorIn() As Boolean
           Get
               Return _ReissuedToVendorIn
           End Get
           Set(value As Boolean)
               _ReissuedToVendorIn = value
           End Set
       End Property

       Private _CheckMailedRsnCd As String
       '''<summary>
       ''' Gets or sets the "FI.CheckMailedRsnCd" Database Column data: CheckMailedRsnCd
       ''' </summary>
       <DataMember()> _
       Public Overridable Property CheckMailedRsnCd() As String
           Get
               Return _CheckMailedRsnCd
           End Get
           Set(value As String)
               _CheckMailedRsnCd = value
           End Set
       End Property

       ''' <summary>
       ''' FISeqNr is a Byte, so it holds 0 to 255 and no negatives, and CByte(256) or CByte(-1)
       ''' throws OverflowException. FIFoodItem.FISeqNr has the same type, so a value copies
       ''' between the two without conversion.
       ''' </summary>
       Private _FISeqNr As Byte
       '''<summary>
       ''' Gets or sets the "FI.FISeqNr" Database Column data: FISeqNr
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

       Private _ProrationOverrideCd As String
       '''<summary>
       ''' Gets or sets the "FI.ProrationOverrideCd" Database Column data: ProrationOverrideCd
       ''' </summary>
       <DataMember()> _
       Public Overridable Property ProrationOverrideCd() As String
           Get
               Return _ProrationOverrideCd
           End Get
           Set(value As String)
               _ProrationOverrideCd = value
           End Set
       End Property

       Private _ProrationCd As String
       '''<summary>
       ''' Gets or sets the "FI.ProrationCd" Database Column data: ProrationCd
       ''' </summary>
       <DataMember()> _
       Public Overridable Property ProrationCd() As String
           Get
               Return _ProrationCd
           End Get
           Set(value As String)
               _ProrationCd = value
           End Set
       End Property

       Private _InsertStfpID As Guid
       '''<summary>
       ''' Gets or sets the "FI.InsertStfpID" Database Column data: InsertStfpID
       ''' </summary>
       <DataMember()> _
       Public Overridable Property InsertStfpID() As Guid
           Get
               Return _InsertStfpID
           End Get
           Set(value As Guid)
               _InsertStfpID = value
           End Set
       End Property

       ''' <summary>
       ''' InsertDt is a DateTime and always has a value, while CreateDt and the dates after it are
       ''' Nullable(Of DateTimeOffset) and keep their offset.
       ''' </summary>
       Private _InsertDt As DateTime
       '''<summary>
       ''' Gets or sets the "FI.InsertDt" Database Column data: InsertDt
       ''' </summary>
       <DataMember()> _
       Public Overridable Property InsertDt() As DateTime
           Get
               Return _InsertDt
           End Get
           Set(value As DateTime)
               _InsertDt = value
           End Set
       End Property

       Private _DirectShipIn As Boolean
       '''<summary>
       ''' Gets or sets the "FI.DirectShipIn" Database Column data: DirectShipIn
       ''' </summary>
       <DataMember()> _
       Public Overridable Property DirectShipIn() As Boolean
           Get
               Return _DirectShipIn
           End Get
           Set(value As Boolean)
               _DirectShipIn = value
           End Set
       End Property

       Private _PRX_ID As Nullable(Of Guid)
       '''<summary>
       ''' Gets or sets the "FI.PRX_ID" Database Column data: PRX_ID
       ''' </summary>
       <DataMember()> _
       Public Overridable Property PRX_ID() As Nullable(Of Guid)
           Get
               Return _PRX_ID
           End Get
           Set(value As Nullable(Of Guid))
               _PRX_ID = value
           End Set
       End Property

       Private _CashValueVoucherIn As Boolean
       '''<summary>
       ''' Gets or sets the "FI.CashValueVoucherIn" Database Column data: CashValueVoucherIn
       ''' </summary>
       <DataMember()> _
       Public Overridable Property CashValueVoucherIn() As Boolean
           Get
               Return _CashValueVoucherIn
           End Get
           Set(value As Boolean)
               _CashValueVoucherIn = value
           End Set
       End Property

       ''' <summary>
       ''' A comparison such as ExpirationDt &lt; VoidDt compares instants. It gives Nothing if
       ''' either side is Nothing, and an If treats that as False.
       ''' </summary>
       Private _CreateDt As Nullable(Of DateTimeOffset)
       '''<summary>
       ''' Gets or sets the "FI.CreateDt" Database Column data: CreateDt
       ''' </summary>
       <DataMember()> _
       Public Overridable Property CreateDt() As Nullable(Of DateTimeOffset)
           Get
               Return _CreateDt
           End Get
           Set(value As Nullable(Of DateTimeOffset))
               _CreateDt = value
           End Set
       End Property

       Private _ExpirationDt As Nullable(Of DateTimeOffset)
       '''<summary>
       ''' Gets or sets the "FI.ExpirationDt" Database Column data: ExpirationDt
       ''' </summary>
       <DataMember()> _
       Public Overridable Property ExpirationDt() As Nullable(Of DateTimeOffset)
           Get
               Return _ExpirationDt
           End Get
           Set(value As Nullable(Of DateTimeOffset))
               _ExpirationDt = value
           End Set
       End Property

       Private _FirstUseDt As Nullable(Of DateTimeOffset)
       '''<summary>
       ''' Gets or sets the "FI.FirstUseDt" Database Column data: FirstUseDt
       ''' </summary>
       <DataMember()> _
       Public Overridable Property FirstUseDt() As Nullable(Of DateTimeOffset)
           Get
               Return _FirstUseDt
           End Get
           Set(value As Nullable(Of DateTimeOffset))
               _FirstUseDt = value
           End Set
       End Property

       Private _LastUseDt As Nullable(Of DateTimeOffset)
       '''<summary>
       ''' Gets or sets the "FI.LastUseDt" Database Column data: LastUseDt
       ''' </summary>
       <DataMember()> _
       Public Overridable Property LastUseDt() As Nullable(Of DateTimeOffset)
           Get
               Return _LastUseDt
           End Get
           Set(value As Nullable(Of DateTimeOffset))
               _LastUseDt = value
           End Set
       End Property

       Private _RedemptionDt As Nullable(Of DateTimeOffset)
       '''<summary>
       ''' Gets or sets the "FI.RedemptionDt" Database Column data: RedemptionDt
       ''' </summary>
       <DataMember()> _
       Public Overridable Property RedemptionDt() As Nullable(Of DateTimeOffset)
           Get
               Return _RedemptionDt
           End Get
           Set(value As Nullable(Of DateTimeOffset))
               _RedemptionDt = value
           End Set
       End Property

       Private _VoidDt As Nullable(Of DateTimeOffset)
       '''<summary>
       ''' Gets or sets the "FI.VoidDt" Database Column data: VoidDt
       ''' </summary>
       <DataMember()> _
       Public Overridable Property VoidDt() As Nullable(Of DateTimeOffset)
           Get
               Return _VoidDt
           End Get
           Set(value As Nullable(Of DateTimeOffset))
               _VoidDt = value
           End Set
       End Property

       Private _BankExtractDt As Nullable(Of DateTimeOffset)
       '''<summary>
       ''' Gets or sets the "FI.BankExtractDt" Database Column data: BankExtractDt
       ''' </summary>
       <DataMember()> _
       Public Overridable Property BankExtractDt() As Nullable(Of DateTimeOffset)
           Get
               Return _BankExtractDt
           End Get
           Set(value As Nullable(Of DateTimeOffset))
               _BankExtractDt = value
           End Set
       End Property

       Private _BankRejectDt As Nullable(Of DateTimeOffset)
       '''<summary>
       ''' Gets or sets the "FI.BankRejectDt" Database Column data: BankRejectDt
       ''' </summary>
       <DataMember()> _
       Public Overridable Property BankRejectDt() As Nullable(Of DateTimeOffset)
           Get
               Return _BankRejectDt
           End Get
           Set(value As Nullable(Of DateTimeOffset))
               _BankRejectDt = value
           End Set
       End Property

       Private _BankPayRequestDt As Nullable(Of DateTimeOffset)
       '''<summary>
       ''' Gets or sets the "FI.BankPayRequestDt" Database Column data: BankPayRequestDt
       ''' </summary>
       <DataMember()> _
       Public Overridable Property BankPayRequestDt() As Nullable(Of DateTimeOffset)
           Get
               Return _BankPayRequestDt
           End Get
           Set(value As Nullable(Of DateTimeOffset))
               _BankPayRequestDt = value
           End Set
       End Property

       Private _RebateProcDt As Nullable(Of DateTimeOffset)
       '''<summary>
       ''' Gets or sets the "FI.RebateProcDt" Database Column data: RebateProcDt
       ''' </summary>
       <DataMember()> _
       Public Overridable Property RebateProcDt() As Nullable(Of DateTimeOffset)
           Get
               Return _RebateProcDt
           End Get
           Set(value As Nullable(Of DateTimeOffset))
               _RebateProcDt = value
           End Set
       End Property

       Private _ProrationReissueOverrideCd As String
       '''<summary>
       ''' Gets or sets the "FI.ProrationReissueOverrideCd" Database Column data: ProrationReissueOverrideCd
       ''' </summary>
       <DataMember()> _
       Public Overridable Property ProrationReissueOverrideCd() As String
           Get
               Return _ProrationReissueOverrideCd
           End Get
           Set(value As String)
               _ProrationReissueOverrideCd = value
           End Set
       End Property

#End Region

#Region "Child_Properties"

       ''' <summary>
       ''' Field initializers do not run when the data contract serializer creates the object. Any
       ''' of these four lists absent from received data comes back as Nothing, so check for
       ''' Nothing before iterating.
       ''' </summary>
       Private _FIPeerGroupPriceList As New ServiceList(Of FIPeerGroupPrice)
       <DataMember()> _
       Public Overridable Property FIPeerGroupPriceList() As ServiceList(Of FIPeerGroupPrice)
           Get
               Return _FIPeerGroupPriceList
           End Get
           Set(value As ServiceList(Of FIPeerGroupPrice))
               _FIPeerGroupPriceList = value
           End Set
       End Property

       ''' <summary>
       ''' This list is held apart from FIPeerGroupPriceList, and each travels as its own member;
       ''' MFIGroupingDeletedList follows the same pattern.
       ''' </summary>
       Private _FIPeerGroupPriceDeletedList As New ServiceList(Of FIPeerGroupPrice)
       <DataMember()> _
       Public Overridable Property FIPeerGroupPriceDeletedList() As ServiceList(Of FIPeerGroupPrice)
           Get
               Return _FIPeerGroupPriceDeletedList
           End Get
           Set(value As ServiceList(Of FIPeerGroupPrice))
               _FIPeerGroupPriceDeletedList = value
           End Set
       End Property

       Private _MFIGroupingList As New ServiceList(Of MFIGrouping)
       <DataMember()> _
       Public Overridable Property MFIGroupingList() As ServiceList(Of MFIGrouping)
           Get
               Return _MFIGroupingList
           End Get
           Set(value As ServiceList(Of MFIGrouping))
               _MFIGroupingList = value
           End Set
       End Property

       Private _MFIGroupingDeletedList As New ServiceList(Of MFIGrouping)
       <DataMember()> _
       Public Overridable Property MFIGroupingDeletedList() As ServiceList(Of MFIGrouping)
           Get
               Return _MFIGroupingDeletedList
           End Get
           Set(value As ServiceList(Of MFIGrouping))
               _MFIGroupingDeletedList = value
           End Set
       End Property

#End Region

End Class
