' Carries one record linking a full name to a Preg_ID, along with who inserted it and when, as a
' DataContract object whose properties only store and return their fields, with no validation.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()>
Public Class InfantBorn
    Inherits WICBusinessObject

    Private _ID As System.Guid
    ''' <summary>
    ''' Preg_ID is a Guid value, so an unlinked record holds Guid.Empty; nothing here checks that it
    ''' points at an existing record.
    ''' </summary>
    Private _Preg_ID As System.Guid
    Private _InfantFullName As String
    Private _InsertStfpID As System.Guid
    ''' <summary>
    ''' InsertDt is a DateTime with no offset and reads DateTime.MinValue until assigned.
    ''' </summary>
    Private _InsertDt As System.DateTime

    <DataMember()>
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(ByVal Value As System.Guid)
            _ID = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property Preg_ID() As System.Guid
        Get
            Return _Preg_ID
        End Get
        Set(ByVal Value As System.Guid)
            _Preg_ID = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property InfantFullName() As String
        Get
            Return _InfantFullName
        End Get
        Set(ByVal Value As String)
            _InfantFullName = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal Value As System.Guid)
            _InsertStfpID = Value
        End Set
    End Property

    <DataMember()>
    Public Overridable Property InsertDt() As System.DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal Value As System.DateTime)
            _InsertDt = Value
        End Set
    End Property

End Class
