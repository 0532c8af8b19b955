' Holds one application's Guid identifiers, its dates and its certification and status lists as a
' DataContract object that the convertors and services pass around. Each member is a field behind
' an Overridable property with no checks, so any value is stored as given, including Nothing for
' the lists. The live CertificationList and ParticipantStatusList each have a twin whose name adds
' Deleted before List. Callers move items into the twin so that the save deletes their rows, and
' the tests' Lists helper pairs the two by that name. The isNew and isChanged flags inherited from
' WICBusinessObject tell the convertors' save code whether to add, update or leave the row.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.ClinicServices.BusinessObjects

Namespace Global.TALMEBEX.Services.Base.BusinessObjects

    ''' <summary>A participant's application for benefits, with the status changes and certifications that follow it.</summary>
    <DataContract()> _
    Public Class Application
        Inherits WICBusinessObject

        ''' <summary>
        ''' ID holds Guid.Empty until it is set, because Guid is a structure. By the save rules the
        ''' tests check, a new object whose ID is already in a row updates that row instead of
        ''' adding a second one.
        ''' </summary>
        Private _ID As System.Guid
        <DataMember()> _
        Public Overridable Property ID() As System.Guid
            Get
                Return _ID
            End Get
            Set(ByVal value As System.Guid)
                _ID = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing here checks this link, so an unset Part_ID reads as Guid.Empty rather than as
        ''' absent.
        ''' </summary>
        Private _Part_ID As System.Guid
        <DataMember()> _
        Public Overridable Property Part_ID() As System.Guid
            Get
                Return _Part_ID
            End Get
            Set(ByVal value As System.Guid)
                _Part_ID = value
            End Set
        End Property

        ''' <summary>
        ''' Each of the four VOC dates can be Nothing on its own. Nothing here requires a begin date
        ''' to come before its end date, or a pair to be set together.
        ''' </summary>
        Private _VOCLastCertBegDt As Nullable(Of System.DateTimeOffset)
        <DataMember()> _
        Public Overridable Property VOCLastCertBegDt() As Nullable(Of System.DateTimeOffset)
            Get
                Return _VOCLastCertBegDt
            End Get
            Set(ByVal value As Nullable(Of System.DateTimeOffset))
                _VOCLastCertBegDt = value
            End Set
        End Property

        Private _VOCLastCertEndDt As Nullable(Of System.DateTimeOffset)
        <DataMember()> _
        Public Overridable Property VOCLastCertEndDt() As Nullable(Of System.DateTimeOffset)
            Get
                Return _VOCLastCertEndDt
            End Get
            Set(ByVal value As Nullable(Of System.DateTimeOffset))
                _VOCLastCertEndDt = value
            End Set
        End Property

        Private _VOCBenefitStartDt As Nullable(Of System.DateTimeOffset)
        <DataMember()> _
        Public Overridable Property VOCBenefitStartDt() As Nullable(Of System.DateTimeOffset)
            Get
                Return _VOCBenefitStartDt
            End Get
            Set(ByVal value As Nullable(Of System.DateTimeOffset))
                _VOCBenefitStartDt = value
            End Set
        End Property

        Private _VOCBenefitEndDt As Nullable(Of System.DateTimeOffset)
        <DataMember()> _
        Public Overridable Property VOCBenefitEndDt() As Nullable(Of System.DateTimeOffset)
            Get
                Return _VOCBenefitEndDt
            End Get
            Set(ByVal value As Nullable(Of System.DateTimeOffset))
                _VOCBenefitEndDt = value
            End Set
        End Property

        ''' <summary>
        ''' The code is stored exactly as given, and may be Nothing, empty or padded; no trimming or
        ''' case change happens here.
        ''' </summary>
        Private _ApplicationTypeCd As String
        <DataMember()> _
        Public Overridable Property ApplicationTypeCd() As String
            Get
                Return _ApplicationTypeCd
            End Get
            Set(ByVal value As String)
                _ApplicationTypeCd = value
            End Set
        End Property

        Private _InsertStfpID As System.Guid
        <DataMember()> _
        Public Overridable Property InsertStfpID() As System.Guid
            Get
                Return _InsertStfpID
            End Get
            Set(ByVal value As System.Guid)
                _InsertStfpID = value
            End Set
        End Property

        ''' <summary>
        ''' InsertDt and ModifyDt are DateTime without an offset, unlike ApplicationDt and the VOC
        ''' dates. The test helpers list both column names as not written by the save, so save
        ''' comparisons skip them.
        ''' </summary>
        Private _InsertDt As System.DateTime
        <DataMember()> _
        Public Overridable Property InsertDt() As System.DateTime
            Get
                Return _InsertDt
            End Get
            Set(ByVal value As System.DateTime)
                _InsertDt = value
            End Set
        End Property

        Private _ModifyStfpID As System.Guid
        <DataMember()> _
        Public Overridable Property ModifyStfpID() As System.Guid
            Get
                Return _ModifyStfpID
            End Get
            Set(ByVal value As System.Guid)
                _ModifyStfpID = value
            End Set
        End Property

        ''' <summary>
        ''' ApplicationDt is not nullable, so an unset value is DateTimeOffset.MinValue rather than
        ''' absent.
        ''' </summary>
        Private _ApplicationDt As System.DateTimeOffset
        <DataMember()> _
        Public Overridable Property ApplicationDt() As System.DateTimeOffset
            Get
                Return _ApplicationDt
            End Get
            Set(ByVal value As System.DateTimeOffset)
                _ApplicationDt = value
            End Set
        End Property

        Private _ModifyDt As System.DateTime
        <DataMember()> _
        Public Overridable Property ModifyDt() As System.DateTime
            Get
                Return _ModifyDt
            End Get
            Set(ByVal value As System.DateTime)
                _ModifyDt = value
            End Set
        End Property

        ''' <summary>
        ''' Nothing here means no end date is held; the other dates do not limit the value.
        ''' </summary>
        Private _ApplicationEndDt As Nullable(Of System.DateTimeOffset)
        <DataMember()> _
        Public Overridable Property ApplicationEndDt() As Nullable(Of System.DateTimeOffset)
            Get
                Return _ApplicationEndDt
            End Get
            Set(ByVal value As Nullable(Of System.DateTimeOffset))
                _ApplicationEndDt = value
            End Set
        End Property

        ''' <summary>
        ''' The list starts empty, so a new Application can take items at once.
        ''' DataContractSerializer does not run field initializers on a read, so afterwards the list
        ''' is whatever the stream held, and the setter also accepts Nothing.
        ''' </summary>
        Private _CertificationList As New ServiceList(Of Certification)
        <DataMember()> _
        Public Overridable Property CertificationList() As ServiceList(Of Certification)
            Get
                Return _CertificationList
            End Get
            Set(ByVal value As ServiceList(Of Certification))
                _CertificationList = value
            End Set
        End Property

        ''' <summary>
        ''' Each status in this list carries its own isNew and isChanged flags, which the save reads
        ''' item by item.
        ''' </summary>
        Private _ParticipantStatusList As New ServiceList(Of ParticipantStatus)
        <DataMember()> _
        Public Overridable Property ParticipantStatusList() As ServiceList(Of ParticipantStatus)
            Get
                Return _ParticipantStatusList
            End Get
            Set(ByVal value As ServiceList(Of ParticipantStatus))
                _ParticipantStatusList = value
            End Set
        End Property

        ''' <summary>
        ''' The tests move items here with AddRange and then Clear the live list, so an object is
        ''' never in both. Renaming either list breaks the pairing that the Lists helper finds by
        ''' name.
        ''' </summary>
        Private _CertificationDeletedList As New ServiceList(Of Certification)
        <DataMember()> _
        Public Overridable Property CertificationDeletedList() As ServiceList(Of Certification)
            Get
                Return _CertificationDeletedList
            End Get
            Set(ByVal value As ServiceList(Of Certification))
                _CertificationDeletedList = value
            End Set
        End Property

        ''' <summary>
        ''' This list follows the same move-then-clear pattern and naming rule as
        ''' CertificationDeletedList.
        ''' </summary>
        Private _ParticipantStatusDeletedList As New ServiceList(Of ParticipantStatus)
        <DataMember()> _
        Public Overridable Property ParticipantStatusDeletedList() As ServiceList(Of ParticipantStatus)
            Get
                Return _ParticipantStatusDeletedList
            End Get
            Set(ByVal value As ServiceList(Of ParticipantStatus))
                _ParticipantStatusDeletedList = value
            End Set
        End Property

    End Class

End Namespace
