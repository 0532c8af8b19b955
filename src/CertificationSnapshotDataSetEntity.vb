' Data-contract container that moves CertificationSnapshot records between a service and its
' caller, together with session fields and string messages. It has no logic, and only members
' marked DataMember are serialized.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> Public Class CertificationSnapshotDataSetEntity

#Region " Service Data Set members "
    <DataMember()> Public Property Version As String
    <DataMember()> Public Overridable Property Disconnected As Boolean
    <DataMember()> Public Overridable Property SessionID As Guid

#End Region

#Region " BO Properties "

#Region " ServiceMessages "

    <DataMember()> Public Overridable Property ServiceMessages As New ServiceList(Of String)

#End Region

#Region " CertificationSnapshot "

    ''' <summary>
    ''' Current and deleted items sit in separate lists of the same type, and the New initializer
    ''' starts each one empty.
    ''' </summary>
    <DataMember()> Public Overridable Property CertificationSnapshotList As New ServiceList(Of CertificationSnapshot)
    <DataMember()> Public Overridable Property CertificationSnapshotDeletedList As New ServiceList(Of CertificationSnapshot)

#End Region

#End Region   ' BO Properties

End Class
