Option Explicit On
Option Strict On

Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>Intent: Holds pregnancy information for a participant.</summary>
<DataContract()> _
Public Class Pregnancy
    Inherits WICBusinessObject


    ''' <summary>
    ''' ID, Part_ID and the Guid stamps are non-nullable and read Guid.Empty until they are
    ''' assigned.
    ''' </summary>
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
    ''' Decimal? keeps values exactly in base ten, so 142.5 stays 142.5 with no binary rounding;
    ''' Nothing means no weight recorded, which is distinct from 0.
    ''' </summary>
    Private _PrepregnancyWtLB As Decimal?
    <DataMember()> _
    Public Overridable Property PrepregnancyWtLB() As Decimal?
        Get
            Return _PrepregnancyWtLB
        End Get
        Set(ByVal value As Decimal?)
            _PrepregnancyWtLB = value
        End Set
    End Property

    ''' <summary>
    ''' Stored separately from PrepregnancyWtLB; no member adds, subtracts or compares the two.
    ''' </summary>
    Private _WeightGain As Decimal?
    <DataMember()> _
    Public Overridable Property WeightGain() As Decimal?
        Get
            Return _WeightGain
        End Get
        Set(ByVal value As Decimal?)
            _WeightGain = value
        End Set
    End Property

    ''' <summary>
    ''' MultifetalIn is a plain Boolean that defaults to False, while NoLiveBirthIn below is a
    ''' Boolean? with three states: True, False, and Nothing for unknown.
    ''' </summary>
    Private _MultifetalIn As Boolean
    <DataMember()> _
    Public Overridable Property MultifetalIn() As Boolean
        Get
            Return _MultifetalIn
        End Get
        Set(ByVal value As Boolean)
            _MultifetalIn = value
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

    Private _NoLiveBirthIn As Boolean?
    <DataMember()> _
    Public Overridable Property NoLiveBirthIn() As Boolean?
        Get
            Return _NoLiveBirthIn
        End Get
        Set(ByVal value As Boolean?)
            _NoLiveBirthIn = value
        End Set
    End Property

    ''' <summary>
    ''' This is the one required date: EffectiveDt is a non-nullable DateTimeOffset that reads
    ''' MinValue if unset, while every date field after it is nullable and reads Nothing.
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

    Private _LastMenstrualPeriod As System.DateTimeOffset?
    <DataMember()> _
    Public Overridable Property LastMenstrualPeriod() As System.DateTimeOffset?
        Get
            Return _LastMenstrualPeriod
        End Get
        Set(ByVal value As System.DateTimeOffset?)
            _LastMenstrualPeriod = value
        End Set
    End Property

    ''' <summary>
    ''' Set independently of LastMenstrualPeriod and ActualDeliveryDt; no member orders or compares
    ''' these dates, so an actual date earlier than the expected one is accepted unchanged.
    ''' </summary>
    Private _ExpectedDeliveryDt As System.DateTimeOffset?
    <DataMember()> _
    Public Overridable Property ExpectedDeliveryDt() As System.DateTimeOffset?
        Get
            Return _ExpectedDeliveryDt
        End Get
        Set(ByVal value As System.DateTimeOffset?)
            _ExpectedDeliveryDt = value
        End Set
    End Property

    Private _ActualDeliveryDt As System.DateTimeOffset?
    <DataMember()> _
    Public Overridable Property ActualDeliveryDt() As System.DateTimeOffset?
        Get
            Return _ActualDeliveryDt
        End Get
        Set(ByVal value As System.DateTimeOffset?)
            _ActualDeliveryDt = value
        End Set
    End Property

    ''' <summary>
    ''' BFPCNextContactDt and BFPCExitDt are stored apart from BFPCContactList, and nothing here
    ''' derives either date from the contacts in that list.
    ''' </summary>
    Private _BFPCNextContactDt As System.DateTimeOffset?
    <DataMember()> _
    Public Overridable Property BFPCNextContactDt() As System.DateTimeOffset?
        Get
            Return _BFPCNextContactDt
        End Get
        Set(ByVal value As System.DateTimeOffset?)
            _BFPCNextContactDt = value
        End Set
    End Property

    Private _BFPCExitDt As System.DateTimeOffset?
    <DataMember()> _
    Public Overridable Property BFPCExitDt() As System.DateTimeOffset?
        Get
            Return _BFPCExitDt
        End Get
        Set(ByVal value As System.DateTimeOffset?)
            _BFPCExitDt = value
        End Set
    End Property

    ''' <summary>
    ''' Byte? limits counts to 0 through 255 and adds Nothing for unknown, so an unset count is
    ''' distinct from an explicit 0.
    ''' </summary>
    Private _ExpectedBabyNr As Byte?
    <DataMember()> _
    Public Overridable Property ExpectedBabyNr() As Byte?
        Get
            Return _ExpectedBabyNr
        End Get
        Set(ByVal value As Byte?)
            _ExpectedBabyNr = value
        End Set
    End Property

    ''' <summary>Number of babies actually born.</summary>
    Private _ActualBabyNr As Byte?
    ''' <summary>
    ''' Stored independently of ExpectedBabyNr and of the number of items in InfantBornList; setting
    ''' one never updates the others.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ActualBabyNr() As Byte?
        Get
            Return _ActualBabyNr
        End Get
        Set(ByVal value As Byte?)
            _ActualBabyNr = value
        End Set
    End Property

    ''' <summary>
    ''' Created empty with the object, so in-memory callers can add contacts at once;
    ''' DataContractSerializer skips field initializers, so a deserialized instance gets Nothing
    ''' here if the payload left this member out.
    ''' </summary>
    Private _BFPCContactList As ServiceList(Of BFPCContact) = New ServiceList(Of BFPCContact)
    <DataMember()> _
    Public Overridable Property BFPCContactList() As ServiceList(Of BFPCContact)
        Get
            Return _BFPCContactList
        End Get
        Set(ByVal value As ServiceList(Of BFPCContact))
            _BFPCContactList = value
        End Set
    End Property

    ''' <summary>
    ''' Each DeletedList is a separate instance from its partner list; no code in this class moves
    ''' items from one to the other, so the caller decides which records each one holds.
    ''' </summary>
    Private _BFPCContactDeletedList As ServiceList(Of BFPCContact) = New ServiceList(Of BFPCContact)
    <DataMember()> _
    Public Overridable Property BFPCContactDeletedList() As ServiceList(Of BFPCContact)
        Get
            Return _BFPCContactDeletedList
        End Get
        Set(ByVal value As ServiceList(Of BFPCContact))
            _BFPCContactDeletedList = value
        End Set
    End Property

    Private _BreastPumpList As ServiceList(Of BreastPump) = New ServiceList(Of BreastPump)
    <DataMember()> _
    Public Overridable Property BreastPumpList() As ServiceList(Of BreastPump)
        Get
            Return _BreastPumpList
        End Get
        Set(ByVal value As ServiceList(Of BreastPump))
            _BreastPumpList = value
        End Set
    End Property

    Private _BreastPumpDeletedList As ServiceList(Of BreastPump) = New ServiceList(Of BreastPump)
    <DataMember()> _
    Public Overridable Property BreastPumpDeletedList() As ServiceList(Of BreastPump)
        Get
            Return _BreastPumpDeletedList
        End Get
        Set(ByVal value As ServiceList(Of BreastPump))
            _BreastPumpDeletedList = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other lists, this setter replaces the reference outright, and passing Nothing
    ''' leaves the property Nothing until it is reassigned.
    ''' </summary>
    Private _InfantBornList As ServiceList(Of InfantBorn) = New ServiceList(Of InfantBorn)
    <DataMember()> _
    Public Overridable Property InfantBornList() As ServiceList(Of InfantBorn)
        Get
            Return _InfantBornList
        End Get
        Set(ByVal value As ServiceList(Of InfantBorn))
            _InfantBornList = value
        End Set
    End Property

    Private _InfantBornDeletedList As ServiceList(Of InfantBorn) = New ServiceList(Of InfantBorn)
    <DataMember()> _
    Public Overridable Property InfantBornDeletedList() As ServiceList(Of InfantBorn)
        Get
            Return _InfantBornDeletedList
        End Get
        Set(ByVal value As ServiceList(Of InfantBorn))
            _InfantBornDeletedList = value
        End Set
    End Property

End Class
