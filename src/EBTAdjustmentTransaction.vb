' Data contract for one EBT adjustment transaction: its keys, type and reason codes, transaction
' and send times, send file name, card contents XML, a unique number, and the user and workstation
' that started it. It owns the food lines of the adjustment in EBTAdjustmentFoodList, with a
' second list for removed lines. Properties store values as given; none validates or derives
' anything. EBTCard holds these transactions in its own pair of lists.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> Public Class EBTAdjustmentTransaction
    Inherits WICBusinessObject

    Private _ID As Guid
    ''' <summary>
    ''' Nullable, so a transaction can exist with no card key set.
    ''' </summary>
    Private _EBTC_ID As Guid?
    Private _InsertStfpID As Guid
    ''' <summary>
    ''' InsertDt is a plain Date without an offset, while TransactionDt and SendDt are
    ''' DateTimeOffset?, so comparing them needs care about time zones.
    ''' </summary>
    Private _InsertDt As Date
    Private _TransTypeCd As String
    Private _TransactionDt As DateTimeOffset?
    ''' <summary>
    ''' Null until a value is assigned; the class itself never sets it.
    ''' </summary>
    Private _SendDt As DateTimeOffset?
    Private _SendFileNm As String
    Private _ReadCardContentsXML As String
    Private _ManAdjReasonCd As String
    Private _ManAdjReason As String
    ''' <summary>
    ''' An Integer, so an unset value reads as 0 and cannot be told apart from an assigned 0.
    ''' </summary>
    Private _UniqueNr As Integer
    Private _InitiatingUserID As String
    Private _WorkstationID As String

    'collection lists
    Private _EBTAdjustmentFoodList As ServiceList(Of EBTAdjustmentFood)
    Private _EBTAdjustmentFoodDeletedList As ServiceList(Of EBTAdjustmentFood)

    ''' <summary>
    ''' Builds both food lists so new objects can be filled at once; DataContractSerializer skips
    ''' this constructor, so deserialized objects get only the lists sent in the data.
    ''' </summary>
    Public Sub New()
        'collection lists
        _EBTAdjustmentFoodList = New ServiceList(Of EBTAdjustmentFood)
        _EBTAdjustmentFoodDeletedList = New ServiceList(Of EBTAdjustmentFood)
    End Sub 'New

    <DataMember()> Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property

    <DataMember()> Public Overridable Property EBTC_ID() As Guid?
        Get
            Return _EBTC_ID
        End Get
        Set(ByVal value As Guid?)
            _EBTC_ID = value
        End Set
    End Property

    <DataMember()> Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As Guid)
            _InsertStfpID = value
        End Set
    End Property

    <DataMember()> Public Overridable Property InsertDt() As Date
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As Date)
            _InsertDt = value
        End Set
    End Property

    <DataMember()> Public Overridable Property TransTypeCd() As String
        Get
            Return _TransTypeCd
        End Get
        Set(ByVal value As String)
            _TransTypeCd = value
        End Set
    End Property

    <DataMember()> Public Overridable Property TransactionDt() As DateTimeOffset?
        Get
            Return _TransactionDt
        End Get
        Set(ByVal value As DateTimeOffset?)
            _TransactionDt = value
        End Set
    End Property

    <DataMember()> Public Overridable Property SendDt() As DateTimeOffset?
        Get
            Return _SendDt
        End Get
        Set(ByVal value As DateTimeOffset?)
            _SendDt = value
        End Set
    End Property

    <DataMember()> Public Overridable Property SendFileNm() As String
        Get
            Return _SendFileNm
        End Get
        Set(ByVal value As String)
            _SendFileNm = value
        End Set
    End Property

    <DataMember()> Public Overridable Property ReadCardContentsXML() As String
        Get
            Return _ReadCardContentsXML
        End Get
        Set(ByVal value As String)
            _ReadCardContentsXML = value
        End Set
    End Property

    <DataMember()> Public Overridable Property ManAdjReasonCd() As String
        Get
            Return _ManAdjReasonCd
        End Get
        Set(ByVal value As String)
            _ManAdjReasonCd = value
        End Set
    End Property

    <DataMember()> Public Overridable Property ManAdjReason() As String
        Get
            Return _ManAdjReason
        End Get
        Set(ByVal value As String)
            _ManAdjReason = value
        End Set
    End Property

    <DataMember()> Public Overridable Property UniqueNr() As Integer
        Get
            Return _UniqueNr
        End Get
        Set(ByVal value As Integer)
            _UniqueNr = value
        End Set
    End Property

    <DataMember()> Public Overridable Property InitiatingUserID() As String
        Get
            Return _InitiatingUserID
        End Get
        Set(ByVal value As String)
            _InitiatingUserID = value
        End Set
    End Property

    <DataMember()> Public Overridable Property WorkstationID() As String
        Get
            Return _WorkstationID
        End Get
        Set(ByVal value As String)
            _WorkstationID = value
        End Set
    End Property

    'collection lists
    <DataMember()> Public Overridable Property EBTAdjustmentFoodList() As ServiceList(Of EBTAdjustmentFood)
        Get
            ' Returns the live list; adding or removing through it changes this transaction's food
            ' lines directly.
            Return _EBTAdjustmentFoodList
        End Get
        Set(ByVal value As ServiceList(Of EBTAdjustmentFood))
            ' Replacing the list drops the old reference; any separately held copy stops tracking
            ' this object.
            _EBTAdjustmentFoodList = value
        End Set
    End Property

    <DataMember()> Public Overridable Property EBTAdjustmentFoodDeletedList() As ServiceList(Of EBTAdjustmentFood)
        Get
            ' Stays independent of EBTAdjustmentFoodList; nothing here moves items between the
            ' two.
            Return _EBTAdjustmentFoodDeletedList
        End Get
        Set(ByVal value As ServiceList(Of EBTAdjustmentFood))
            _EBTAdjustmentFoodDeletedList = value
        End Set
    End Property

End Class
