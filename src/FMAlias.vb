' Defines a data contract for one alternate name of the record whose Guid is in FMem_ID, with name
' parts, a status code and audit stamps. Only members marked DataMember are serialized, and since
' no Name is given, each one is serialized under its property name.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class FMAlias
    Inherits WICBusinessObject
    'FMAlias Object
    'Object to hold family member alias data.

    'Properties
    <DataMember()> _
    Public Overridable Property ID() As System.Guid

    <DataMember()> _
    Public Overridable Property FMem_ID() As System.Guid

    <DataMember()> _
    Public Overridable Property FirstName() As String

    <DataMember()> _
    Public Overridable Property MiddleName() As String

    <DataMember()> _
    Public Overridable Property LastName() As String

    <DataMember()> _
    Public Overridable Property LastNameSuffix() As String

    <DataMember()> _
    Public Overridable Property Status() As String

    <DataMember()> _
    Public Overridable Property InsertStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property InsertDt() As System.DateTime

    <DataMember()> _
    Public Overridable Property ModifyStfpID() As System.Guid

    <DataMember()> _
    Public Overridable Property ModifyDt() As System.DateTime

    ''' <summary>
    ''' Unlike InsertDt and ModifyDt, this is nullable and a DateTimeOffset, so it can be absent and
    ''' it keeps its UTC offset.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property RecordedDt() As System.Nullable(Of System.DateTimeOffset)

End Class
