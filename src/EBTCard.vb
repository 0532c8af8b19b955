' Data contract for an EBT card: its key, card number, an IncF_ID link, and insert and modify
' audit fields. It groups five kinds of child records, each kept as a pair of lists, one for
' current items and one for removed items. All ten lists are created in the constructor, and every
' property simply stores or returns its field, with no validation or coupling between members.
' EBTAdjustmentTransaction, one of the child types, in turn owns its own food lines, giving a
' card, transaction, food hierarchy.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> Public Class EBTCard
    Inherits WICBusinessObject

    Private _ID As Guid
    ''' <summary>
    ''' A non-nullable Decimal, so an unset card number reads as 0 rather than no value.
    ''' </summary>
    Private _CardNr As Decimal
    ''' <summary>
    ''' The only nullable key on the card, so this link may be absent.
    ''' </summary>
    Private _IncF_ID As Guid?
    Private _InsertStfpID As Guid
    Private _InsertDt As Date
    ''' <summary>
    ''' Modify fields are separate from the insert fields and nothing here updates them on change;
    ''' callers must set both ModifyStfpID and ModifyDt.
    ''' </summary>
    Private _ModifyStfpID As Guid
    Private _ModifyDt As Date

    'collection lists
    Private _EBTIssuanceList As ServiceList(Of EBTIssuance)
    Private _EBTIssuanceDeletedList As ServiceList(Of EBTIssuance)
    Private _EBTCardTransactionList As ServiceList(Of EBTCardTransaction)
    Private _EBTCardTransactionDeletedList As ServiceList(Of EBTCardTransaction)
    Private _EBTAdjustmentTransactionList As ServiceList(Of EBTAdjustmentTransaction)
    Private _EBTAdjustmentTransactionDeletedList As ServiceList(Of EBTAdjustmentTransaction)
    Private _ARFD4List As ServiceList(Of ARFD4)
    Private _ARFD4DeletedList As ServiceList(Of ARFD4)
    Private _EBTRemoteIssuanceList As ServiceList(Of EBTRemoteIssuance)
    Private _EBTRemoteIssuanceDeletedList As ServiceList(Of EBTRemoteIssuance)

    ''' <summary>
    ''' Creates every list so each property returns a usable list on a new object; deserialization
    ''' by DataContractSerializer bypasses this, leaving lists as sent in the data.
    ''' </summary>
    Public Sub New()
        'collection lists
        _EBTIssuanceList = New ServiceList(Of EBTIssuance)
        _EBTIssuanceDeletedList = New ServiceList(Of EBTIssuance)
        _EBTCardTransactionList = New ServiceList(Of EBTCardTransaction)
        _EBTCardTransactionDeletedList = New ServiceList(Of EBTCardTransaction)
        ' Holds EBTAdjustmentTransaction objects, each carrying its own pair of food lists, so a
        ' card nests adjustments and their food lines two levels deep.
        _EBTAdjustmentTransactionList = New ServiceList(Of EBTAdjustmentTransaction)
        _EBTAdjustmentTransactionDeletedList = New ServiceList(Of EBTAdjustmentTransaction)
        _ARFD4List = New ServiceList(Of ARFD4)
        _ARFD4DeletedList = New ServiceList(Of ARFD4)
        _EBTRemoteIssuanceList = New ServiceList(Of EBTRemoteIssuance)
        _EBTRemoteIssuanceDeletedList = New ServiceList(Of EBTRemoteIssuance)
    End Sub 'New

    <DataMember()> Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property

    <DataMember()> Public Overridable Property CardNr() As Decimal
        Get
            Return _CardNr
        End Get
        Set(ByVal value As Decimal)
            _CardNr = value
        End Set
    End Property

    <DataMember()> Public Overridable Property IncF_ID() As Guid?
        Get
            Return _IncF_ID
        End Get
        Set(ByVal value As Guid?)
            _IncF_ID = value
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

    <DataMember()> Public Overridable Property ModifyStfpID() As Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As Guid)
            _ModifyStfpID = value
        End Set
    End Property

    <DataMember()> Public Overridable Property ModifyDt() As Date
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As Date)
            _ModifyDt = value
        End Set
    End Property

    'collection lists
    <DataMember()> Public Overridable Property EBTIssuanceList() As ServiceList(Of EBTIssuance)
        Get
            ' Each list getter returns the live list, so changes made through it alter this card
            ' directly.
            Return _EBTIssuanceList
        End Get
        Set(ByVal value As ServiceList(Of EBTIssuance))
            ' Each list setter swaps the reference; nothing copies items from the previous list.
            _EBTIssuanceList = value
        End Set
    End Property

    <DataMember()> Public Overridable Property EBTIssuanceDeletedList() As ServiceList(Of EBTIssuance)
        Get
            Return _EBTIssuanceDeletedList
        End Get
        Set(ByVal value As ServiceList(Of EBTIssuance))
            _EBTIssuanceDeletedList = value
        End Set
    End Property

    ''' <summary>
    ''' Card transactions and adjustment transactions are kept in separate lists of different types.
    ''' </summary>
    <DataMember()> Public Overridable Property EBTCardTransactionList() As ServiceList(Of EBTCardTransaction)
        Get
            Return _EBTCardTransactionList
        End Get
        Set(ByVal value As ServiceList(Of EBTCardTransaction))
            _EBTCardTransactionList = value
        End Set
    End Property

    <DataMember()> Public Overridable Property EBTCardTransactionDeletedList() As ServiceList(Of EBTCardTransaction)
        Get
            Return _EBTCardTransactionDeletedList
        End Get
        Set(ByVal value As ServiceList(Of EBTCardTransaction))
            _EBTCardTransactionDeletedList = value
        End Set
    End Property

    <DataMember()> Public Overridable Property EBTAdjustmentTransactionList() As ServiceList(Of EBTAdjustmentTransaction)
        Get
            Return _EBTAdjustmentTransactionList
        End Get
        Set(ByVal value As ServiceList(Of EBTAdjustmentTransaction))
            _EBTAdjustmentTransactionList = value
        End Set
    End Property

    <DataMember()> Public Overridable Property EBTAdjustmentTransactionDeletedList() As ServiceList(Of EBTAdjustmentTransaction)
        Get
            Return _EBTAdjustmentTransactionDeletedList
        End Get
        Set(ByVal value As ServiceList(Of EBTAdjustmentTransaction))
            _EBTAdjustmentTransactionDeletedList = value
        End Set
    End Property

    ''' <summary>
    ''' Same current and removed pattern as the other lists; no type logic is applied here.
    ''' </summary>
    <DataMember()> Public Overridable Property ARFD4List() As ServiceList(Of ARFD4)
        Get
            Return _ARFD4List
        End Get
        Set(ByVal value As ServiceList(Of ARFD4))
            _ARFD4List = value
        End Set
    End Property

    <DataMember()> Public Overridable Property ARFD4DeletedList() As ServiceList(Of ARFD4)
        Get
            Return _ARFD4DeletedList
        End Get
        Set(ByVal value As ServiceList(Of ARFD4))
            _ARFD4DeletedList = value
        End Set
    End Property

    <DataMember()> Public Overridable Property EBTRemoteIssuanceList() As ServiceList(Of EBTRemoteIssuance)
        Get
            Return _EBTRemoteIssuanceList
        End Get
        Set(ByVal value As ServiceList(Of EBTRemoteIssuance))
            _EBTRemoteIssuanceList = value
        End Set
    End Property

    ''' <summary>
    ''' The last removed list, paired with EBTRemoteIssuanceList; like the others, it is filled only
    ''' by callers.
    ''' </summary>
    <DataMember()> Public Overridable Property EBTRemoteIssuanceDeletedList() As ServiceList(Of EBTRemoteIssuance)
        Get
            Return _EBTRemoteIssuanceDeletedList
        End Get
        Set(ByVal value As ServiceList(Of EBTRemoteIssuance))
            _EBTRemoteIssuanceDeletedList = value
        End Set
    End Property

End Class
