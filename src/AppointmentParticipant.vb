' Carries one AppointmentParticipant row, the item type of Appointment's two participant lists, as
' a WCF data contract with plain Overridable get/set properties and no logic. APT_Id holds the
' owning appointment's Guid. Neither this class nor Appointment checks that it matches the ID of
' the Appointment whose list holds the row.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class AppointmentParticipant
    Inherits WICBusinessObject

#Region " Private Fields "

    Private _ID As Guid
    ''' <summary>
    ''' Data contract member names follow property names exactly and are case-sensitive. APT_Id here
    ''' therefore serializes under a different name from Apt_ID on AppointmentResource.
    ''' </summary>
    Private _APT_Id As Guid
    Private _Part_ID As Guid
    Private _AppointmentTypeCd As String
    Private _AppointmentStatusCd As String
    ''' <summary>
    ''' Nullable(Of Boolean) has three states, so Nothing stays distinct from False.
    ''' Appointment.ExceedProcStandardIn has no Nothing state.
    ''' </summary>
    Private _ExceedProcStandardIn As Nullable(Of Boolean)
    Private _InsertStfpID As Guid
    ''' <summary>
    ''' The insert and modify stamps are plain DateTime values that default to DateTime.MinValue
    ''' until set.
    ''' </summary>
    Private _InsertDt As DateTime
    Private _ModifyDt As DateTime
    ''' <summary>
    ''' ModifyStfpId differs in case from ModifyStfpID on Appointment, so its serialized element
    ''' name differs too.
    ''' </summary>
    Private _ModifyStfpId As Guid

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
    Public Overridable Property APT_Id() As Guid
        Get

            Return Me._APT_Id
        End Get
        Set(ByVal value As Guid)
            Me._APT_Id = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property Part_ID() As Guid
        Get

            Return Me._Part_ID
        End Get
        Set(ByVal value As Guid)
            Me._Part_ID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property AppointmentTypeCd() As String
        Get

            Return Me._AppointmentTypeCd
        End Get
        Set(ByVal value As String)
            Me._AppointmentTypeCd = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property AppointmentStatusCd() As String
        Get

            Return Me._AppointmentStatusCd
        End Get
        Set(ByVal value As String)
            Me._AppointmentStatusCd = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ExceedProcStandardIn() As Nullable(Of Boolean)
        Get

            Return Me._ExceedProcStandardIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            Me._ExceedProcStandardIn = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get

            Return Me._InsertStfpID
        End Get
        Set(ByVal value As Guid)
            Me._InsertStfpID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property InsertDt() As DateTime
        Get

            Return Me._InsertDt
        End Get
        Set(ByVal value As DateTime)
            Me._InsertDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyDt() As DateTime
        Get

            Return Me._ModifyDt
        End Get
        Set(ByVal value As DateTime)
            Me._ModifyDt = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property ModifyStfpId() As Guid
        Get

            Return Me._ModifyStfpId
        End Get
        Set(ByVal value As Guid)
            Me._ModifyStfpId = value
        End Set
    End Property
#End Region ' Public Properties 

#Region " Public Collections "
#End Region

End Class
