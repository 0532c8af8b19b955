' Defines a serializable check book header that links Part_ID and FMGS_ID, holds a decline flag
' and reason, a check-number range and a total, and nests its FMCheckBookDetail rows so they
' travel with it.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class FMCheckBook
    Inherits WICBusinessObject

#Region "properties"

    <DataMember()> _
    Public Overridable Property ID() As System.Guid

    <DataMember()> _
    Public Overridable Property Part_ID() As System.Guid

    <DataMember()> _
    Public Overridable Property FMGS_ID() As System.Guid

    <DataMember()> _
    Public Overridable Property DeclinedIn() As Boolean

    <DataMember()> _
    Public Overridable Property DeclinedRsnCd() As String

    ''' <summary>
    ''' Both ends are nullable. Nothing here checks FirstCheckNr against LastCheckNr or against the
    ''' detail rows' CheckNr.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FirstCheckNr() As System.Nullable(Of Int32)

    <DataMember()> _
    Public Overridable Property LastCheckNr() As System.Nullable(Of Int32)

    <DataMember()> _
    Public Overridable Property TotalAmt() As System.Nullable(Of Decimal)

    <DataMember()> _
    Public Overridable Property DBSource() As String

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime

    <DataMember()> _
    Public Overridable Property RecordedDt() As System.DateTimeOffset

    ''' <summary>
    ''' The initializer runs only when the object is built with New. DataContractSerializer skips
    ''' it, so a received instance whose payload lacks this member holds Nothing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FMCheckBookDetailList() As ServiceList(Of FMCheckBookDetail) = New ServiceList(Of FMCheckBookDetail)

    ''' <summary>
    ''' A second list of the same row type, kept apart from the main list. Nothing in this class
    ''' moves rows between the two.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FMCheckBookDetailDeletedList() As ServiceList(Of FMCheckBookDetail) = New ServiceList(Of FMCheckBookDetail)

#End Region

End Class
