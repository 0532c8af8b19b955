' Defines one serializable income line belonging to an IncomeDeterm: a source code, an optional
' amount, method and period codes, notes and audit stamps.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class IncomeDetermDetail
    Inherits WICBusinessObject

#Region "properties"

    <DataMember()> _
    Public Overridable Property ID() As System.Guid

    ''' <summary>
    ''' Not checked here against the ID of the IncomeDeterm whose list holds this row.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property IncD_ID() As System.Guid

    <DataMember()> _
    Public Overridable Property IncomeSourceCd() As String

    <DataMember()> _
    Public Overridable Property IncomeAmt() As System.Nullable(Of Decimal)

    <DataMember()> _
    Public Overridable Property DetermMethodCd() As String

    <DataMember()> _
    Public Overridable Property DetermPeriodCd() As String

    <DataMember()> _
    Public Overridable Property Notes() As String

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime

    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime

    ''' <summary>
    ''' Spelled ModifyStfpId rather than ModifyStfpID. With no explicit DataMember Name, the
    ''' serialized element keeps this casing, and XML names are case-sensitive, so renaming it
    ''' changes the contract.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ModifyStfpId() As System.Guid

#End Region

End Class
