' Carries one waiting-list change as a serializable data contract: a participant identifier paired
' with a free-text action string, both stored as set with no validation.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class WaitingListUpdateParticipant
    Inherits WICBusinessObject


#Region " Member Variables "
    ''' <summary>
    ''' Non-nullable Guid, so it always has a value and is always serialized.
    ''' </summary>
    Private _Part_ID As Guid
    Private _action As String


#End Region


#Region " Properties "


    <DataMember()> _
    Public Property Part_ID() As Guid

        Get
            Return _Part_ID
        End Get

        Set(ByVal Value As Guid)
            _Part_ID = Value
        End Set

    End Property


    <DataMember()> _
    Public Property Action() As String

        Get
            Return _action
        End Get

        Set(ByVal Value As String)
            _action = Value
        End Set

    End Property


#End Region

#Region " Conctructors "


#End Region



#Region " Public Methods "


#End Region


#Region " Public Shared Methods "


#End Region


End Class
