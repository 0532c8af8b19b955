' Defines a serializable income determination with household size, yearly total, and a period code
' and amount. It links through IncF_ID and an optional SI_ID, and holds IncomeDetermDetail rows in
' two lists. The rows are nested, so serializing one IncomeDeterm carries its rows too.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class IncomeDeterm
    Inherits WICBusinessObject
    'IncomeDeterm Object
    'Object to hold common Income determination data.

    'Properties
    <DataMember()> _
    Public Overridable Property ID() As System.Guid

    <DataMember()> _
    Public Overridable Property HouseholdSizeNr() As System.Nullable(Of Int16)

    ''' <summary>
    ''' No code here sums the detail rows' IncomeAmt or converts DetermPeriodAmt, so this total is
    ''' stored exactly as given.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property TotalYearlyIncomeAmt() As System.Nullable(Of Decimal)

    <DataMember()> _
    Public Overridable Property IncF_ID() As System.Guid

    <DataMember()> _
    Public Overridable Property SI_ID() As System.Nullable(Of System.Guid)

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime

    <DataMember()> _
    Public Overridable Property AffidavitReasonCd() As String

    <DataMember()> _
    Public Overridable Property RecordedDt() As System.DateTimeOffset

    <DataMember()> _
    Public Overridable Property DetermPeriodCd() As String

    <DataMember()> _
    Public Overridable Property DetermPeriodAmt() As System.Nullable(Of Decimal)

    ''' <summary>
    ''' List initializers run only on New, not under DataContractSerializer, so a received instance
    ''' may hold Nothing here.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property IncomeDetermDetailList() As ServiceList(Of IncomeDetermDetail) = New ServiceList(Of IncomeDetermDetail)

    <DataMember()> _
    Public Overridable Property IncomeDetermDetailDeletedList() As ServiceList(Of IncomeDetermDetail) = New ServiceList(Of IncomeDetermDetail)


End Class
