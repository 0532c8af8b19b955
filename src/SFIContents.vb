' Data-contract record for one content line: a decimal quantity tied to PCon_ID and SFI_ID Guids,
' with insert audit fields.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class SFIContents
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID As Guid

    <DataMember()> _
    Public Overridable Property PCon_ID As Guid

    <DataMember()> _
    Public Overridable Property SFI_ID As Guid

    <DataMember()> _
    Public Overridable Property InsertStfpID As Guid

    <DataMember()> _
    Public Overridable Property InsertDt As DateTime

    ''' <summary>
    ''' Decimal keeps fractional quantities exact.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property ItemQt As Decimal

End Class
