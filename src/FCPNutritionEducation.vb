#Region " Imported Namespaces "
Option Explicit On
Option Strict On

Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

#End Region

''' -----------------------------------------------------------------------------------------
''' <summary>
''' The business entity used to add/update/delete "FCP Nutrition Educations" entities.
''' </summary>
''' -----------------------------------------------------------------------------------------
<DataContract()>
Public Class FCPNutritionEducation
    Inherits WICBusinessObject

#Region "Methods"

    ''' <summary>
    ''' No column here is nullable. EmitDefaultValue is left at True, so an unset Guid or
    ''' DateTime is still sent, carrying its type's default value.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Column_Properties"

    ''' <summary>
    ''' ID, FCP_ID and Part_ID are Guid, not Nullable(Of Guid) as FI.Part_ID is, so none of them
    ''' can be sent as Nothing.
    ''' </summary>
    Private _ID As System.Guid

    ''' <summary>
    ''' Gets or sets the "FCPNutritionEducation.ID" Database Column data: ID
    ''' </summary>
    <DataMember()>
    Public Overridable Property ID() As System.Guid
        Get
            Return _ID
        End Get
        Set(value As System.Guid)
            _ID = value
        End Set
    End Property

    Private _FCP_ID As System.Guid

    ''' <summary>
    ''' Gets or sets the "FCPNutritionEducation.FCP_ID" Database Column data: FCP_ID
    ''' </summary>
    <DataMember()>
    Public Overridable Property FCP_ID() As System.Guid
        Get
            Return _FCP_ID
        End Get
        Set(value As System.Guid)
            _FCP_ID = value
        End Set
    End Property

    Private _Part_ID As System.Guid

    ''' <summary>
    ''' Gets or sets the "FCPNutritionEducation.Part_ID" Database Column data: Part_ID
    ''' </summary>
    <DataMember()>
    Public Overridable Property Part_ID() As System.Guid
        Get
            Return _Part_ID
        End Get
        Set(value As System.Guid)
            _Part_ID = value
        End Set
    End Property

    Private _ParticipantTypeCd As String

    ''' <summary>
    ''' Gets or sets the "FCPNutritionEducation.ParticipantTypeCd" Database Column data: ParticipantTypeCd
    ''' </summary>
    <DataMember()>
    Public Overridable Property ParticipantTypeCd() As String
        Get
            Return _ParticipantTypeCd
        End Get
        Set(value As String)
            _ParticipantTypeCd = value
        End Set
    End Property

    ''' <summary>
    ''' InsertDt and ModifyDt are DateTime, not DateTimeOffset as the FI dates are. An unset
    ''' value is DateTime.MinValue, and its Kind rather than an offset decides how it is
    ''' written.
    ''' </summary>
    Private _InsertDt As System.DateTime

    ''' <summary>
    ''' Gets or sets the "FCPNutritionEducation.InsertDt" Database Column data: InsertDt
    ''' </summary>
    <DataMember()>
    Public Overridable Property InsertDt() As System.DateTime
        Get
            Return _InsertDt
        End Get
        Set(value As System.DateTime)
            _InsertDt = value
        End Set
    End Property

    Private _InsertStfpID As System.Guid

    ''' <summary>
    ''' Gets or sets the "FCPNutritionEducation.InsertStfpID" Database Column data: InsertStfpID
    ''' </summary>
    <DataMember()>
    Public Overridable Property InsertStfpID() As System.Guid
        Get
            Return _InsertStfpID
        End Get
        Set(value As System.Guid)
            _InsertStfpID = value
        End Set
    End Property

    ''' <summary>
    ''' Serialization order is alphabetical, so the order of declarations in this region has no
    ''' effect on the wire.
    ''' </summary>
    Private _ModifyStfpID As System.Guid

    ''' <summary>
    ''' Gets or sets the "FCPNutritionEducation.ModifyStfpID" Database Column data: ModifyStfpID
    ''' </summary>
    <DataMember()>
    Public Overridable Property ModifyStfpID() As System.Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(value As System.Guid)
            _ModifyStfpID = value
        End Set
    End Property

    Private _ModifyDt As System.DateTime

    ''' <summary>
    ''' Gets or sets the "FCPNutritionEducation.ModifyDt" Database Column data: ModifyDt
    ''' </summary>
    <DataMember()>
    Public Overridable Property ModifyDt() As System.DateTime
        Get
            Return _ModifyDt
        End Get
        Set(value As System.DateTime)
            _ModifyDt = value
        End Set
    End Property

#End Region

End Class
