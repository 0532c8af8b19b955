' Pairs a required BFam_ID Guid with an optional BFPC_ID as a serializable data contract. Unlike
' the search classes, its properties are not Overridable.
Imports System.Runtime.Serialization

<DataContract()> _
Public Class BFPCAssignment
    Inherits TALMEBEX.Services.Base.BusinessObjects.WICBusinessObject
#Region "Entity Property Declarations"

    Private _BFam_ID As Guid
    ''' <summary>
    ''' Nothing here means no BFPC_ID is set.
    ''' </summary>
    Private _BFPC_ID As Nullable(Of Guid)

#End Region

#Region "Public Properties"

    <DataMember()> _
    Public Property BFam_ID() As Guid
        Get
            Return _BFam_ID
        End Get
        Set(ByVal Value As Guid)
            _BFam_ID = Value
        End Set
    End Property

    <DataMember()> _
    Public Property BFPC_ID() As Nullable(Of Guid)
        Get
            Return _BFPC_ID
        End Get
        Set(ByVal Value As Nullable(Of Guid))
            _BFPC_ID = Value
        End Set
    End Property


#End Region

End Class
