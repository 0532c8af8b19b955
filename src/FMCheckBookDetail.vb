' Defines the serializable row for one check: its number, redemption amount and date, bank extract
' and reject data, and lost, stolen and void flags. FMCheckBook carries these rows in its two
' lists.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class FMCheckBookDetail
    Inherits WICBusinessObject

#Region "properties"

    <DataMember()> _
    Public Overridable Property ID() As System.Guid

    ''' <summary>
    ''' Holds a Guid that relates the row to an FMCheckBook. This class does not check it against
    ''' the header whose list holds the row.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FMCB_ID() As System.Guid

    <DataMember()> _
    Public Overridable Property CheckNr() As Int32

    <DataMember()> _
    Public Overridable Property RedemptionAm() As System.Nullable(Of Decimal)

    <DataMember()> _
    Public Overridable Property BankExtractIn() As Boolean

    ''' <summary>
    ''' Int16 tops out at 32767. VB integer arithmetic is overflow-checked by default, so
    ''' incrementing past that value raises OverflowException.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property BankExtractCtr() As Int16

    <DataMember()> _
    Public Overridable Property BankRejectCd() As String

    <DataMember()> _
    Public Overridable Property BankRejectAmt() As System.Nullable(Of Decimal)

    <DataMember()> _
    Public Overridable Property FMVendorID() As String

    <DataMember()> _
    Public Overridable Property LostStolenIn() As Boolean

    <DataMember()> _
    Public Overridable Property VoidIn() As Boolean

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime

    <DataMember()> _
    Public Overridable Property RedemptionDt() As System.Nullable(Of System.DateTimeOffset)

    <DataMember()> _
    Public Overridable Property BankExtractDt() As System.Nullable(Of System.DateTimeOffset)

    <DataMember()> _
    Public Overridable Property BankRejectDt() As System.Nullable(Of System.DateTimeOffset)

#End Region

End Class
