' Carries one record of five values: a Guid ID, a Part_ID Guid, a RaceCd string and two insert
' fields, serialized by DataContractSerializer. Each value goes through an Overridable DataMember
' property that stores and returns it without checks.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

<DataContract()> _
Public Class ParticipantRace
    Inherits WICBusinessObject

#Region "Property Declarations"
    Private _ID As Guid
    Private _Part_ID As Guid
    ''' <summary>
    ''' RaceCd starts as Nothing, and the setter keeps any text unchanged, including empty or
    ''' untrimmed codes.
    ''' </summary>
    Private _RaceCd As String
    Private _InsertStfpID As Guid
    ''' <summary>
    ''' Unlike the sibling records, there are no modify fields, so the object holds no record of
    ''' later edits.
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
    Public Overridable Property Part_ID() As Guid
        Get
            Return _Part_ID
        End Get
        Set(ByVal value As Guid)
            _Part_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property RaceCd() As String
        Get
            Return _RaceCd
        End Get
        Set(ByVal value As String)
            _RaceCd = value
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
