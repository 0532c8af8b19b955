' Carries one pairing of an appointment Guid with an Integer resource number and its display text,
' as a WCF data contract with plain Overridable get/set properties.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class AppointmentResource
    Inherits WICBusinessObject

#Region " Private Fields "

    Private _ID As Guid
    'Appointment ID
    Private _Apt_ID As Guid
    ''' <summary>
    ''' Resource_ID is an Integer, whereas Appointment.Resource_ID is a String. Linking the two
    ''' needs a conversion such as Integer.TryParse, which fails on non-numeric text.
    ''' </summary>
    Private _Resource_ID As Integer
    ''' <summary>
    ''' DisplayText is stored as given, not looked up from Resource_ID.
    ''' </summary>
    Private _DisplayText As String

#End Region ' Private Fields 

#Region " Services Objects "
#End Region

#Region " Indexes "
#End Region ' Indexes

#Region " Public Properties "

    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get

            Return Me._ID
        End Get
        Set(ByVal value As Guid)
            Me._ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Apt_ID() As Guid
        Get

            Return Me._Apt_ID
        End Get
        Set(ByVal value As Guid)
            Me._Apt_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Resource_ID() As Integer
        Get

            Return Me._Resource_ID
        End Get
        Set(ByVal value As Integer)
            Me._Resource_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property DisplayText() As String
        Get

            Return Me._DisplayText
        End Get
        Set(ByVal value As String)
            Me._DisplayText = value
        End Set
    End Property
#End Region ' Public Properties 

#Region " Public Collections "
#End Region

End Class
