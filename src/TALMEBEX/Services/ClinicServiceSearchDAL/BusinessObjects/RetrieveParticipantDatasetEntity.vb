' Wraps a batch of participant search rows for transfer between service layers, together with a
' session identifier and an optional exception. Both lists are created empty when the object is
' built, so a caller can add rows without a null check. A caller that replaces a list through its
' setter takes over that guarantee. A filled EntityException lets failure details travel in the
' same object as the data.
Imports TALMEBEX.Services.ClinicServices.BusinessObjects
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

Namespace Global.TALMEBEX.Services.ClinicServiceSearchDAL.BusinessObjects

    <DataContract()> _
    Public Class RetrieveParticipantDatasetEntity


#Region " Member Variables  "
        Private _entityException As Exception
        Private _sessionID As System.Guid
        Private _RetrieveParticipantList As New ServiceList(Of RetrieveParticipant)
        ''' <summary>
        ''' A second list of the same row type, kept separate from RetrieveParticipantList; nothing
        ''' here moves rows between the two.
        ''' </summary>
        Private _RetrieveParticipantDeletedList As New ServiceList(Of RetrieveParticipant)
#End Region

#Region " Properties  "

        <DataMember()> _
        Public Overridable Property EntityException() As System.Exception

            Get
                Return _entityException
            End Get

            Set(ByVal Value As System.Exception)
                _entityException = Value
            End Set

        End Property


        <DataMember()> _
        Public Overridable Property SessionID() As System.Guid

            Get
                Return _sessionID
            End Get

            Set(ByVal Value As System.Guid)
                _sessionID = Value
            End Set

        End Property


        <DataMember()> _
        Public Overridable Property RetrieveParticipantList() As ServiceList(Of RetrieveParticipant)

            Get
                Return _RetrieveParticipantList
            End Get

            Set(ByVal Value As ServiceList(Of RetrieveParticipant))
                _RetrieveParticipantList = Value
            End Set

        End Property


        <DataMember()> _
        Public Overridable Property RetrieveParticipantDeletedList() As ServiceList(Of RetrieveParticipant)

            Get
                Return _RetrieveParticipantDeletedList
            End Get

            Set(ByVal Value As ServiceList(Of RetrieveParticipant))
                _RetrieveParticipantDeletedList = Value
            End Set

        End Property

#End Region

#Region " Conctructors  "
#End Region


#Region " Public Methods  "
#End Region


#Region " Public Shard Methods  "

#End Region


    End Class

End Namespace
