' Holds a waitlist entry for Part_ID as a DataContract object: an expected priority number, an
' effective DateTimeOffset, and insert and modify stamps, each exposed through a pass-through
' Overridable property.
Option Explicit On
Option Strict On

Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>
''' The members carry no Order, so DataContractSerializer writes any base-class data members first
''' and then these in alphabetical order, not in the order they are declared.
''' </summary>
<DataContract()> _
Public Class ParticipantWaitlist
    Inherits WICBusinessObject

    Private _ID As System.Guid
    <DataMember()> _
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As System.Guid)
            _ID = value
        End Set
    End Property

    Private _Part_ID As System.Guid
    <DataMember()> _
    Public Overridable Property Part_ID() As System.Guid
        Get
            Return _Part_ID
        End Get
        Set(ByVal value As System.Guid)
            _Part_ID = value
        End Set
    End Property

    ''' <summary>
    ''' A Byte limits the number to 0 through 255. Under Option Strict a wider value must be
    ''' narrowed explicitly, and CByte(300) throws OverflowException rather than wrapping. Zero is
    ''' also the value when nothing is assigned, so an unset priority cannot be told apart from
    ''' priority 0.
    ''' </summary>
    Private _ExpectedPriorityNr As Byte
    <DataMember()> _
    Public Overridable Property ExpectedPriorityNr() As Byte
        Get
            Return _ExpectedPriorityNr
        End Get
        Set(ByVal value As Byte)
            _ExpectedPriorityNr = value
        End Set
    End Property

    Private _InsertStfpID As System.Guid
    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As System.Guid)
            _InsertStfpID = value
        End Set
    End Property

    Private _InsertDt As System.DateTime
    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As System.DateTime)
            _InsertDt = value
        End Set
    End Property

    Private _ModifyStfpID As System.Guid
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As System.Guid)
            _ModifyStfpID = value
        End Set
    End Property

    Private _ModifyDt As System.DateTime
    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As System.DateTime)
            _ModifyDt = value
        End Set
    End Property

    ''' <summary>
    ''' Not nullable, so an entry always carries a date: DateTimeOffset.MinValue if never assigned,
    ''' otherwise the value given, with its offset kept.
    ''' </summary>
    Private _EffectiveDt As System.DateTimeOffset
    <DataMember()> _
    Public Overridable Property EffectiveDt() As System.DateTimeOffset
        Get
            Return _EffectiveDt
        End Get
        Set(ByVal value As System.DateTimeOffset)
            _EffectiveDt = value
        End Set
    End Property

End Class
