' Pairs a Guid Id with an integer FamilyId, marked both Serializable and DataContract so either
' serializer can handle it.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<Serializable()> _
<DataContract()> _
Public Class MyFamily
    Inherits WICBusinessObject

#Region "Properties"
    ''' <summary>
    ''' Unlike the other entities, these properties are not Overridable.
    ''' </summary>
    Private _id As Guid
    Private _familyId As Integer


    <DataMember()> _
    Public Property Id() As Guid
        Get
            Return _id
        End Get
        Set(ByVal value As Guid)
            _id = value
        End Set
    End Property

    <DataMember()> _
    Public Property FamilyId() As Integer
        Get
            Return _familyId
        End Get
        Set(ByVal value As Integer)
            _familyId = value
        End Set
    End Property



#End Region

End Class
