' Data-contract record with a 32-bit reporting number, insert audit fields and its child
' SFIContents entries, which are split into current and deleted lists.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()>
Public Class StateFI
    Inherits WICBusinessObject

    <DataMember()> _
    Public Overridable Property ID As Guid

    <DataMember()> _
    Public Overridable Property ReportingFINr As Int32

    <DataMember()> _
    Public Overridable Property InsertStfpID As Guid

    <DataMember()> _
    Public Overridable Property InsertDt As DateTime

    ''' <summary>
    ''' Both child lists start empty on a new instance rather than Nothing.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property SFIContentsList As New ServiceList(Of SFIContents)

    <DataMember()> _
    Public Overridable Property SFIContentsDeletedList As New ServiceList(Of SFIContents)

End Class
