' Carries one record of five values, an ID, two Guid links (PSur_ID and Ans_ID) and insert fields,
' through Overridable DataMember properties for DataContractSerializer. Values are stored as
' given.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantResponse
    Inherits WICBusinessObject

#Region "Property Declarations"
    Private _ID As Guid
    ''' <summary>
    ''' PSur_ID and Ans_ID are non-nullable, so an unset link reads as Guid.Empty rather than
    ''' Nothing, and checks for a missing link must compare against Guid.Empty.
    ''' </summary>
    Private _PSur_ID As Guid
    Private _Ans_ID As Guid
    Private _InsertStfpID As Guid
    ''' <summary>
    ''' There are no modify fields, so a changed response is not recorded on this object.
    ''' </summary>
    Private _InsertDt As DateTime
#End Region

#Region "Public Properties"
    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property PSur_ID() As Guid
        Get
            Return _PSur_ID
        End Get
        Set(ByVal value As Guid)
            _PSur_ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property Ans_ID() As Guid
        Get
            Return _Ans_ID
        End Get
        Set(ByVal value As Guid)
            _Ans_ID = value
        End Set
    End Property
    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As Guid)
            _InsertStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As DateTime)
            _InsertDt = value
        End Set
    End Property

#End Region

End Class
