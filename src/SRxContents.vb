' Data-contract record that links an SRx_ID to an SFI_ID. It carries a sequence number and insert
' audit fields.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()>
Public Class SRxContents
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID As Guid

    <DataMember()> _
    Public Overridable Property SRx_ID As Guid

    <DataMember()> _
    Public Overridable Property SFI_ID As Guid

    ''' <summary>
    ''' Byte limits the sequence number to 0..255.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property FISeqNr As Byte

    <DataMember()> _
    Public Overridable Property InsertStfpID As Guid

    <DataMember()> _
    Public Overridable Property InsertDt As DateTime

End Class
