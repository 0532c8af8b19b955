' Carries one record of three Guid keys (ID, PI_ID, Prog_ID) plus insert and modify fields between
' service layers. Each private field is read and written through an Overridable property marked
' DataMember, so DataContractSerializer moves the values and a subclass can replace any accessor.
' The accessors only store and return values, with no checks or links between fields.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

''' <summary>
''' Without Name or Namespace arguments, the contract takes the class name. DataContractSerializer
''' writes members in alphabetical order after any base-class data members, so renaming a property
''' changes the serialized form even if nothing else moves.
''' </summary>
<DataContract()> _
Public Class ParticipantProgram
    Inherits WICBusinessObject

#Region "Property Declarations"
    ''' <summary>
    ''' The Guid fields are not nullable and start as Guid.Empty, so an unset key cannot be told
    ''' apart from one explicitly set to Guid.Empty.
    ''' </summary>
    Private _ID As Guid
    Private _PI_ID As Guid
    Private _Prog_ID As Guid
    Private _InsertStfpID As Guid
    ''' <summary>
    ''' The DateTime fields start at DateTime.MinValue until assigned.
    ''' </summary>
    Private _InsertDt As DateTime
    Private _ModifyStfpID As Guid
    Private _ModifyDt As DateTime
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
    Public Overridable Property PI_ID() As Guid
        Get
            Return _PI_ID
        End Get
        Set(ByVal value As Guid)
            _PI_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Prog_ID() As Guid
        Get
            Return _Prog_ID
        End Get
        Set(ByVal value As Guid)
            _Prog_ID = value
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
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As Guid)
            _ModifyStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyDt() As DateTime
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As DateTime)
            _ModifyDt = value
        End Set
    End Property

#End Region


End Class
