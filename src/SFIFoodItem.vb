' Data-contract pairing of a PCon_ID with a decimal quantity, without SFIContents' SFI_ID or audit
' fields.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class SFIFoodItem
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID As Guid

    <DataMember()> _
    Public Overridable Property PCon_ID As Guid

    <DataMember()> _
    Public Overridable Property ItemQt As Decimal

End Class
