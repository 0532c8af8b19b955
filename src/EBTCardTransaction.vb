' Carries one EBT card transaction record as a data contract on WICBusinessObject: identifying
' Guids, code strings, audit stamps and several optional moments in time, each read and written
' through a pass-through property with no checks. EBTC_ID, LA_ID and Cln_ID are Nullable, so a
' record can be sent without them. ID and the insert and modify staff Guids fall back to
' Guid.Empty when unset. The hot-card effective time and the transaction time are each kept three
' ways: as a DateTimeOffset, as an AsSaved DateTimeOffset and as a plain DateTime. The class never
' keeps those three in step.
Imports TALMEBEX.Services.Base.BusinessObjects

<System.Runtime.Serialization.DataContract()> _
Public Class EBTCardTransaction
    Inherits TALMEBEX.Services.Base.BusinessObjects.WICBusinessObject

#Region " Declarations "

    Private _ID As Guid
    ''' <summary>
    ''' Nullable here, unlike the plain Guid EBTC_ID in EBTIssuance and EBTRemoteIssuance, so an
    ''' unset value reads back with HasValue False rather than Guid.Empty.
    ''' </summary>
    Private _EBTC_ID As Nullable(Of Guid)
    Private _EBTTransactionTypeCd As String
    Private _HotCardReasonCd As String
    Private _LA_ID As Nullable(Of Guid)
    Private _Cln_ID As Nullable(Of Guid)
    Private _InsertStfpID As Guid
    ''' <summary>
    ''' Declared as Date but exposed as DateTime; in Visual Basic these are the same type, so no
    ''' conversion happens. An unset value is DateTime.MinValue, never a null.
    ''' </summary>
    Private _InsertDt As Date
    Private _ModifyStfpID As Guid
    Private _ModifyDt As Date
    ''' <summary>
    ''' The three HotCardEffectiveDt fields are independent: setting one never updates the others.
    ''' Code that changes the offset value must also set the AsSaved and Date forms itself if they
    ''' are meant to agree.
    ''' </summary>
    Private _HotCardEffectiveDt As Nullable(Of DateTimeOffset)
    Private _HotCardEffectiveDtAsSaved As Nullable(Of DateTimeOffset)
    ''' <summary>
    ''' Unlike the two DateTimeOffset forms, a DateTime carries no UTC offset, so converting between
    ''' them needs a chosen offset. For example, 08:00 at offset -05:00 is 13:00 in UTC.
    ''' </summary>
    Private _HotCardEffectiveDtDate As Nullable(Of DateTime)
    Private _TransactionDt As Nullable(Of DateTimeOffset)
    Private _TransactionDtAsSaved As Nullable(Of DateTimeOffset)
    Private _TransactionDtDate As Nullable(Of DateTime)
    ''' <summary>
    ''' SendDt and SendFileNm are set separately; the class does not require one when the other is
    ''' present.
    ''' </summary>
    Private _SendDt As Nullable(Of DateTimeOffset)
    Private _SendFileNm As String

#End Region

#Region " Properties "

    ''' <summary>
    ''' Every property is marked DataMember without a Name, so the contract uses the property name
    ''' as written. Renaming a property changes the serialized member and breaks callers on the
    ''' other side.
    ''' </summary>
    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal Value As Guid)
            _ID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property EBTC_ID() As Nullable(Of Guid)
        Get
            Return _EBTC_ID
        End Get
        Set(ByVal Value As Nullable(Of Guid))
            _EBTC_ID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property EBTTransactionTypeCd() As String
        Get
            Return _EBTTransactionTypeCd
        End Get
        Set(ByVal Value As String)
            _EBTTransactionTypeCd = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property HotCardReasonCd() As String
        Get
            Return _HotCardReasonCd
        End Get
        Set(ByVal Value As String)
            _HotCardReasonCd = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property LA_ID() As Nullable(Of Guid)
        Get
            Return _LA_ID
        End Get
        Set(ByVal Value As Nullable(Of Guid))
            _LA_ID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property Cln_ID() As Nullable(Of Guid)
        Get
            Return _Cln_ID
        End Get
        Set(ByVal Value As Nullable(Of Guid))
            _Cln_ID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal Value As Guid)
            _InsertStfpID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property InsertDt() As DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal Value As DateTime)
            _InsertDt = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal Value As Guid)
            _ModifyStfpID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property ModifyDt() As DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal Value As DateTime)
            _ModifyDt = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property HotCardEffectiveDt() As Nullable(Of DateTimeOffset)
        Get
            Return _HotCardEffectiveDt
        End Get
        Set(ByVal Value As Nullable(Of DateTimeOffset))
            _HotCardEffectiveDt = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property HotCardEffectiveDtAsSaved() As Nullable(Of DateTimeOffset)
        Get
            Return _HotCardEffectiveDtAsSaved
        End Get
        Set(ByVal Value As Nullable(Of DateTimeOffset))
            _HotCardEffectiveDtAsSaved = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property HotCardEffectiveDtDate() As Nullable(Of DateTime)
        Get
            Return _HotCardEffectiveDtDate
        End Get
        Set(ByVal Value As Nullable(Of DateTime))
            _HotCardEffectiveDtDate = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property TransactionDt() As Nullable(Of DateTimeOffset)
        Get
            Return _TransactionDt
        End Get
        Set(ByVal Value As Nullable(Of DateTimeOffset))
            _TransactionDt = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property TransactionDtAsSaved() As Nullable(Of DateTimeOffset)
        Get
            Return _TransactionDtAsSaved
        End Get
        Set(ByVal Value As Nullable(Of DateTimeOffset))
            _TransactionDtAsSaved = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property TransactionDtDate() As Nullable(Of DateTime)
        Get
            Return _TransactionDtDate
        End Get
        Set(ByVal Value As Nullable(Of DateTime))
            _TransactionDtDate = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property SendDt() As Nullable(Of DateTimeOffset)
        Get
            Return _SendDt
        End Get
        Set(ByVal Value As Nullable(Of DateTimeOffset))
            _SendDt = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property SendFileNm() As String
        Get
            Return _SendFileNm
        End Get
        Set(ByVal Value As String)
            _SendFileNm = Value
        End Set
    End Property

#End Region

End Class
