' Data contract for one food line within an EBT adjustment, holding keys, first and last use
' times, a quantity and insert audit data. Every property simply stores and returns its own field
' with no checks or conversion. It appears as the item type of the food lists on
' EBTAdjustmentTransaction.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> Public Class EBTAdjustmentFood
    Inherits WICBusinessObject

    Private _ID As Guid
    ''' <summary>
    ''' The two foreign keys are nullable, so "no link" is a distinct state from any Guid value.
    ''' </summary>
    Private _EBTA_ID As Guid?
    Private _PCon_ID As Guid?
    Private _InsertStfpID As Guid
    Private _FirstUseDt As DateTimeOffset?
    ''' <summary>
    ''' The plain, AsSaved and Date variants of each use time are separate fields; setting one never
    ''' updates the others, so callers must keep them consistent themselves.
    ''' </summary>
    Private _FirstUseDtAsSaved As DateTimeOffset?
    ''' <summary>
    ''' Date? drops the offset that the DateTimeOffset? variants carry.
    ''' </summary>
    Private _FirstUseDtDate As Date?
    Private _LastUseDt As DateTimeOffset?
    Private _LastUseDtAsSaved As DateTimeOffset?
    Private _LastUseDtDate As Date?
    ''' <summary>
    ''' Nullable, so a missing quantity stays distinguishable from a quantity of zero.
    ''' </summary>
    Private _Quantity As Decimal?
    ''' <summary>
    ''' Unlike the use times, InsertDt and InsertStfpID are not nullable, so an unset one reads as
    ''' its type's default value instead of no value.
    ''' </summary>
    Private _InsertDt As Date

    Public Sub New()
    End Sub 'New

    <DataMember()> Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property

    <DataMember()> Public Overridable Property EBTA_ID() As Guid?
        Get
            Return _EBTA_ID
        End Get
        Set(ByVal value As Guid?)
            _EBTA_ID = value
        End Set
    End Property

    <DataMember()> Public Overridable Property PCon_ID() As Guid?
        Get
            Return _PCon_ID
        End Get
        Set(ByVal value As Guid?)
            _PCon_ID = value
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

    <DataMember()> Public Overridable Property FirstUseDt() As DateTimeOffset?
        Get
            Return _FirstUseDt
        End Get
        Set(ByVal value As DateTimeOffset?)
            _FirstUseDt = value
        End Set
    End Property

    <DataMember()> Public Overridable Property FirstUseDtAsSaved() As DateTimeOffset?
        Get
            Return _FirstUseDtAsSaved
        End Get
        Set(ByVal value As DateTimeOffset?)
            _FirstUseDtAsSaved = value
        End Set
    End Property

    <DataMember()> Public Overridable Property FirstUseDtDate() As Date?
        Get
            Return _FirstUseDtDate
        End Get
        Set(ByVal value As Date?)
            _FirstUseDtDate = value
        End Set
    End Property

    <DataMember()> Public Overridable Property LastUseDt() As DateTimeOffset?
        Get
            Return _LastUseDt
        End Get
        Set(ByVal value As DateTimeOffset?)
            _LastUseDt = value
        End Set
    End Property

    <DataMember()> Public Overridable Property LastUseDtAsSaved() As DateTimeOffset?
        Get
            Return _LastUseDtAsSaved
        End Get
        Set(ByVal value As DateTimeOffset?)
            _LastUseDtAsSaved = value
        End Set
    End Property

    <DataMember()> Public Overridable Property LastUseDtDate() As Date?
        Get
            Return _LastUseDtDate
        End Get
        Set(ByVal value As Date?)
            _LastUseDtDate = value
        End Set
    End Property

    <DataMember()> Public Overridable Property Quantity() As Decimal?
        Get
            Return _Quantity
        End Get
        Set(ByVal value As Decimal?)
            _Quantity = value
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

End Class
