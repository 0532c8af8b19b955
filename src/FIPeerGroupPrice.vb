' Declares a serializable record pairing an FI_ID with a PG_ID, with two optional price amounts
' and insert and modify audit stamps. It has no behavior beyond what WICBusinessObject supplies.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class FIPeerGroupPrice
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID() As System.Guid

    <DataMember()> _
    Public Overridable Property FI_ID() As System.Guid

    <DataMember()> _
    Public Overridable Property PG_ID() As System.Guid

    ''' <summary>
    ''' Nullable, so an unset amount stays distinct from zero. Nothing here compares it with
    ''' AvgPriceAmt.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property NotToExceedAmt() As System.Nullable(Of Decimal)


    <DataMember()> _
    Public Overridable Property AvgPriceAmt() As System.Nullable(Of Decimal)

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime

End Class
