' Holds one family record as flat scalar fields plus paired child collections, shaped for the WCF
' DataContractSerializer: the class carries DataContract and every public property carries
' DataMember, so each getter feeds serialization and each setter feeds deserialization. No member
' here contains logic beyond storage: every getter returns its backing field and every setter
' overwrites it with no checks, so callers and the serializer can assign members in any order.
' Each child type appears twice, as a List and a DeletedList, and both start as freshly
' constructed ServiceList instances when the object is created with New. No property derives its
' value from another, so the fields share no state and impose no call order.
Imports TALMEBEX.Services.Base.BusinessObjects
<Runtime.Serialization.DataContract()> _
Public Class BenefitFamily
    Inherits TALMEBEX.Services.Base.BusinessObjects.WICBusinessObject

#Region "Private Variables"
    ''' <summary>
    ''' Guid is a value type, so an object that was never assigned an ID holds Guid.Empty rather
    ''' than Nothing; code that tests for a missing key has to compare against Guid.Empty.
    ''' </summary>
    Private _ID As Guid
    ''' <summary>
    ''' Int32 defaults to 0, so an unset FFFamilyID and an explicit 0 look the same to any reader of
    ''' this object.
    ''' </summary>
    Private _FFFamilyID As Int32
    ''' <summary>
    ''' The home and alternate phones are each split into an area-code string and a number string;
    ''' nothing here joins, trims or checks them, so each part keeps exactly what was assigned,
    ''' including Nothing or an empty string.
    ''' </summary>
    Private _HomePhoneAreaCd As String
    Private _HomePhoneNr As String
    Private _EmailAddress As String
    ''' <summary>
    ''' These indicator fields are Nullable(Of Boolean), so each has three states: True, False, or
    ''' Nothing when no answer was recorded; a reader using GetValueOrDefault turns Nothing into
    ''' False and loses that distinction.
    ''' </summary>
    Private _DoNotCallIn As Nullable(Of Boolean)
    Private _DoNotMailIn As Nullable(Of Boolean)
    Private _AltPhoneAreaCd As String
    Private _AltPhoneNr As String
    Private _AltPhoneOwnerCd As String
    Private _InvestigatorCd As String
    Private _OutputLanguageCd As String
    Private _MotherEducationCd As String
    Private _SpokenLanguageCd As String
    ''' <summary>
    ''' The three Guid links are nullable, unlike _ID and the staff stamps, so a family may have no
    ''' value for any of them; HasValue is False in that case, and reading .Value then throws
    ''' InvalidOperationException.
    ''' </summary>
    Private _Educator_ID As Nullable(Of Guid)
    Private _BFPC_ID As Nullable(Of Guid)
    ''' <summary>
    ''' Unlike the other yes/no fields this one is a plain Boolean, so it cannot record an
    ''' unanswered state and defaults to False.
    ''' </summary>
    Private _NeedInterpreterIn As Boolean
    Private _RefOrg_ID As Nullable(Of Guid)
    Private _ReferralOther As String
    Private _PreferredAppointmentTimeCd As String
    Private _PreferredAppointmentDayCd As String
    Private _PreferredStaffPerson As String
    ''' <summary>
    ''' The insert and modify stamps are non-nullable, so an unset staff ID is Guid.Empty and an
    ''' unset date is Date.MinValue; nothing in this class fills them in.
    ''' </summary>
    Private _InsertStfpID As Guid
    Private _InsertDt As Date
    Private _ModifyStfpID As Guid
    Private _ModifyDt As Date
    Private _ReferredToWICCd As String
    Private _OrganizationTypeCd As String
    ''' <summary>
    ''' These five flags for phone type and text/call preferences use the same three-state
    ''' Nullable(Of Boolean) pattern as the earlier DoNotCall and DoNotMail fields.
    ''' </summary>
    Private _HomePhoneTypeIn As Nullable(Of Boolean)
    Private _DoNotTextHomeIn As Nullable(Of Boolean)
    Private _AltPhoneTypeIn As Nullable(Of Boolean)
    Private _DoNotCallAlternateIn As Nullable(Of Boolean)
    Private _DoNotTextAlternateIn As Nullable(Of Boolean)

#End Region

#Region "Public Interface"

    ''' <summary>
    ''' DataMember is given no Name, so the serialized element is named after the property itself;
    ''' renaming any property here changes the wire contract, and an older peer would silently
    ''' ignore the renamed element on read.
    ''' </summary>
    <Runtime.Serialization.DataMember()> _
    Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value
        End Set
    End Property

    ''' <summary>
    ''' Without an Order value, DataContractSerializer writes members alphabetically by name, for
    ''' example AltPhoneAreaCd before BFPC_ID before FFFamilyID, regardless of the order they are
    ''' declared in this file.
    ''' </summary>
    <Runtime.Serialization.DataMember()> _
    Overridable Property FFFamilyID() As Int32
        Get
            Return _FFFamilyID
        End Get
        Set(ByVal value As Int32)
            _FFFamilyID = value
        End Set
    End Property

    ''' <summary>
    ''' The setter accepts any string, including Nothing and values of any length; length or format
    ''' rules, if any, are not enforced by this property.
    ''' </summary>
    <Runtime.Serialization.DataMember()> _
    Overridable Property HomePhoneAreaCd() As String
        Get
            Return _HomePhoneAreaCd
        End Get
        Set(ByVal value As String)
            _HomePhoneAreaCd = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property HomePhoneNr() As String
        Get
            Return _HomePhoneNr
        End Get
        Set(ByVal value As String)
            _HomePhoneNr = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property EmailAddress() As String
        Get
            Return _EmailAddress
        End Get
        Set(ByVal value As String)
            _EmailAddress = value
        End Set
    End Property

    ''' <summary>
    ''' Worked case: with DoNotCallIn left at Nothing, DoNotCallIn.HasValue is False and
    ''' DoNotCallIn.GetValueOrDefault() is False; after setting it to True, both HasValue and the
    ''' value are True.
    ''' </summary>
    <Runtime.Serialization.DataMember()> _
    Overridable Property DoNotCallIn() As Nullable(Of Boolean)
        Get
            Return _DoNotCallIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _DoNotCallIn = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property DoNotMailIn() As Nullable(Of Boolean)
        Get
            Return _DoNotMailIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _DoNotMailIn = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property AltPhoneAreaCd() As String
        Get
            Return _AltPhoneAreaCd
        End Get
        Set(ByVal value As String)
            _AltPhoneAreaCd = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property AltPhoneNr() As String
        Get
            Return _AltPhoneNr
        End Get
        Set(ByVal value As String)
            _AltPhoneNr = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property AltPhoneOwnerCd() As String
        Get
            Return _AltPhoneOwnerCd
        End Get
        Set(ByVal value As String)
            _AltPhoneOwnerCd = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property InvestigatorCd() As String
        Get
            Return _InvestigatorCd
        End Get
        Set(ByVal value As String)
            _InvestigatorCd = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property OutputLanguageCd() As String
        Get
            Return _OutputLanguageCd
        End Get
        Set(ByVal value As String)
            _OutputLanguageCd = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property MotherEducationCd() As String
        Get
            Return _MotherEducationCd
        End Get
        Set(ByVal value As String)
            _MotherEducationCd = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property SpokenLanguageCd() As String
        Get
            Return _SpokenLanguageCd
        End Get
        Set(ByVal value As String)
            _SpokenLanguageCd = value
        End Set
    End Property

    ''' <summary>
    ''' With the default EmitDefaultValue of True, a Nothing here is still written out as a nil
    ''' element rather than omitted, and on read an absent element leaves the field at Nothing.
    ''' </summary>
    <Runtime.Serialization.DataMember()> _
    Overridable Property Educator_ID() As Nullable(Of Guid)
        Get
            Return _Educator_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _Educator_ID = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property BFPC_ID() As Nullable(Of Guid)
        Get
            Return _BFPC_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _BFPC_ID = value
        End Set
    End Property

    ''' <summary>
    ''' Because this property is a plain Boolean, a payload that omits it deserializes as False, the
    ''' same as an explicit False.
    ''' </summary>
    <Runtime.Serialization.DataMember()> _
    Overridable Property NeedInterpreterIn() As Boolean
        Get
            Return _NeedInterpreterIn
        End Get
        Set(ByVal value As Boolean)
            _NeedInterpreterIn = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property RefOrg_ID() As Nullable(Of Guid)
        Get
            Return _RefOrg_ID
        End Get
        Set(ByVal value As Nullable(Of Guid))
            _RefOrg_ID = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property ReferralOther() As String
        Get
            Return _ReferralOther
        End Get
        Set(ByVal value As String)
            _ReferralOther = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property PreferredAppointmentTimeCd() As String
        Get
            Return _PreferredAppointmentTimeCd
        End Get
        Set(ByVal value As String)
            _PreferredAppointmentTimeCd = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property PreferredAppointmentDayCd() As String
        Get
            Return _PreferredAppointmentDayCd
        End Get
        Set(ByVal value As String)
            _PreferredAppointmentDayCd = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property PreferredStaffPerson() As String
        Get
            Return _PreferredStaffPerson
        End Get
        Set(ByVal value As String)
            _PreferredStaffPerson = value
        End Set
    End Property

    ''' <summary>
    ''' Read and written like every other member; the serializer sets it on deserialization just as
    ''' any caller could.
    ''' </summary>
    <Runtime.Serialization.DataMember()> _
    Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal value As Guid)
            _InsertStfpID = value
        End Set
    End Property

    ''' <summary>
    ''' A Date that was never set serializes as Date.MinValue, which is a valid value, so the
    ''' receiver cannot tell it from an intentional minimum date.
    ''' </summary>
    <Runtime.Serialization.DataMember()> _
    Overridable Property InsertDt() As Date
        Get
            Return _InsertDt
        End Get
        Set(ByVal value As Date)
            _InsertDt = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property ModifyStfpID() As Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal value As Guid)
            _ModifyStfpID = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property ModifyDt() As Date
        Get
            Return _ModifyDt
        End Get
        Set(ByVal value As Date)
            _ModifyDt = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a plain string with no lookup or validation, like the other string fields in this
    ''' class.
    ''' </summary>
    <Runtime.Serialization.DataMember()> _
    Overridable Property ReferredToWICCd() As String
        Get
            Return _ReferredToWICCd
        End Get
        Set(ByVal value As String)
            _ReferredToWICCd = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property OrganizationTypeCd() As String
        Get
            Return _OrganizationTypeCd
        End Get
        Set(ByVal value As String)
            _OrganizationTypeCd = value
        End Set
    End Property

    ''' <summary>
    ''' Carries the same three-state rule as the other nullable flags: Nothing means no value was
    ''' given, not False.
    ''' </summary>
    <Runtime.Serialization.DataMember()> _
    Overridable Property HomePhoneTypeIn() As Nullable(Of Boolean)
        Get
            Return _HomePhoneTypeIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _HomePhoneTypeIn = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property DoNotTextHomeIn() As Nullable(Of Boolean)
        Get
            Return _DoNotTextHomeIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _DoNotTextHomeIn = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property AltPhoneTypeIn() As Nullable(Of Boolean)
        Get
            Return _AltPhoneTypeIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _AltPhoneTypeIn = value
        End Set
    End Property

    ''' <summary>
    ''' The alternate-phone call and text flags are independent of the home-phone flags; setting one
    ''' never changes another.
    ''' </summary>
    <Runtime.Serialization.DataMember()> _
    Overridable Property DoNotCallAlternateIn() As Nullable(Of Boolean)
        Get
            Return _DoNotCallAlternateIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _DoNotCallAlternateIn = value
        End Set
    End Property

    <Runtime.Serialization.DataMember()> _
    Overridable Property DoNotTextAlternateIn() As Nullable(Of Boolean)
        Get
            Return _DoNotTextAlternateIn
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            _DoNotTextAlternateIn = value
        End Set
    End Property

#End Region

#Region "Children Lists"

    ''' <summary>
    ''' Field initializers run only when the object is built with New; DataContractSerializer
    ''' creates instances without running constructors or initializers, so after deserialization a
    ''' list whose element was absent from the payload is Nothing, not an empty list.
    ''' </summary>
    Private _FamilyClinicList As New ServiceList(Of FamilyClinic)
    ''' <summary>
    ''' The setter replaces the whole list, so any reference a caller held to the previous list no
    ''' longer reflects this object's contents.
    ''' </summary>
    <Runtime.Serialization.DataMember()> _
    Overridable Property FamilyClinicList() As ServiceList(Of FamilyClinic)
        Get
            Return _FamilyClinicList
        End Get
        Set(ByVal Value As ServiceList(Of FamilyClinic))
            _FamilyClinicList = Value
        End Set
    End Property

    ''' <summary>
    ''' Each child type has a separate DeletedList beside its main list; no member of this class
    ''' moves items between the two, so an item ends up in either list only through these
    ''' properties.
    ''' </summary>
    Private _FamilyClinicDeletedList As New ServiceList(Of FamilyClinic)
    <Runtime.Serialization.DataMember()> _
    Overridable Property FamilyClinicDeletedList() As ServiceList(Of FamilyClinic)
        Get
            Return _FamilyClinicDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of FamilyClinic))
            _FamilyClinicDeletedList = Value
        End Set
    End Property

    ''' <summary>
    ''' The referral, address and care-plan pairs below follow the same pattern: an initialized main
    ''' list, an initialized DeletedList, and plain replaceable properties for each.
    ''' </summary>
    Private _FamilyReferralList As New ServiceList(Of FamilyReferral)
    <Runtime.Serialization.DataMember()> _
    Overridable Property FamilyReferralList() As ServiceList(Of FamilyReferral)
        Get
            Return _FamilyReferralList
        End Get
        Set(ByVal Value As ServiceList(Of FamilyReferral))
            _FamilyReferralList = Value
        End Set
    End Property

    Private _FamilyReferralDeletedList As New ServiceList(Of FamilyReferral)
    <Runtime.Serialization.DataMember()> _
    Overridable Property FamilyReferralDeletedList() As ServiceList(Of FamilyReferral)
        Get
            Return _FamilyReferralDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of FamilyReferral))
            _FamilyReferralDeletedList = Value
        End Set
    End Property

    Private _FamilyAddressList As New ServiceList(Of FamilyAddress)
    <Runtime.Serialization.DataMember()> _
    Overridable Property FamilyAddressList() As ServiceList(Of FamilyAddress)
        Get
            Return _FamilyAddressList
        End Get
        Set(ByVal Value As ServiceList(Of FamilyAddress))
            _FamilyAddressList = Value
        End Set
    End Property

    Private _FamilyAddressDeletedList As New ServiceList(Of FamilyAddress)
    <Runtime.Serialization.DataMember()> _
    Overridable Property FamilyAddressDeletedList() As ServiceList(Of FamilyAddress)
        Get
            Return _FamilyAddressDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of FamilyAddress))
            _FamilyAddressDeletedList = Value
        End Set
    End Property

    Private _FamilyCarePlanList As New ServiceList(Of FamilyCarePlan)
    <Runtime.Serialization.DataMember()> _
    Overridable Property FamilyCarePlanList() As ServiceList(Of FamilyCarePlan)
        Get
            Return _FamilyCarePlanList
        End Get
        Set(ByVal Value As ServiceList(Of FamilyCarePlan))
            _FamilyCarePlanList = Value
        End Set
    End Property

    Private _FamilyCarePlanDeletedList As New ServiceList(Of FamilyCarePlan)
    <Runtime.Serialization.DataMember()> _
    Overridable Property FamilyCarePlanDeletedList() As ServiceList(Of FamilyCarePlan)
        Get
            Return _FamilyCarePlanDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of FamilyCarePlan))
            _FamilyCarePlanDeletedList = Value
        End Set
    End Property

    ''' <summary>
    ''' Family members are held the same way as the other children; this class does not tie them to
    ''' the parent by ID, so any link back to _ID has to be set on each item.
    ''' </summary>
    Private _FamilyMemberList As New ServiceList(Of FamilyMember)
    <Runtime.Serialization.DataMember()> _
    Overridable Property FamilyMemberList() As ServiceList(Of FamilyMember)
        Get
            Return _FamilyMemberList
        End Get
        Set(ByVal Value As ServiceList(Of FamilyMember))
            _FamilyMemberList = Value
        End Set
    End Property

    Private _FamilyMemberDeletedList As New ServiceList(Of FamilyMember)
    <Runtime.Serialization.DataMember()> _
    Overridable Property FamilyMemberDeletedList() As ServiceList(Of FamilyMember)
        Get
            Return _FamilyMemberDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of FamilyMember))
            _FamilyMemberDeletedList = Value
        End Set
    End Property

    ''' <summary>
    ''' The customer-service, income, motor-voter, residency and signature-image pairs repeat the
    ''' same list and DeletedList arrangement with no extra behavior.
    ''' </summary>
    Private _CustomerServiceList As New ServiceList(Of CustomerService)
    <Runtime.Serialization.DataMember()> _
    Overridable Property CustomerServiceList() As ServiceList(Of CustomerService)
        Get
            Return _CustomerServiceList
        End Get
        Set(ByVal Value As ServiceList(Of CustomerService))
            _CustomerServiceList = Value
        End Set
    End Property

    Private _CustomerServiceDeletedList As New ServiceList(Of CustomerService)
    <Runtime.Serialization.DataMember()> _
    Overridable Property CustomerServiceDeletedList() As ServiceList(Of CustomerService)
        Get
            Return _CustomerServiceDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of CustomerService))
            _CustomerServiceDeletedList = Value
        End Set
    End Property

    Private _IncomeFamilyList As New ServiceList(Of IncomeFamily)
    <Runtime.Serialization.DataMember()> _
    Overridable Property IncomeFamilyList() As ServiceList(Of IncomeFamily)
        Get
            Return _IncomeFamilyList
        End Get
        Set(ByVal Value As ServiceList(Of IncomeFamily))
            _IncomeFamilyList = Value
        End Set
    End Property

    Private _IncomeFamilyDeletedList As New ServiceList(Of IncomeFamily)
    <Runtime.Serialization.DataMember()> _
    Overridable Property IncomeFamilyDeletedList() As ServiceList(Of IncomeFamily)
        Get
            Return _IncomeFamilyDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of IncomeFamily))
            _IncomeFamilyDeletedList = Value
        End Set
    End Property

    Private _MotorVoterList As New ServiceList(Of MotorVoter)
    <Runtime.Serialization.DataMember()> _
    Overridable Property MotorVoterList() As ServiceList(Of MotorVoter)
        Get
            Return _MotorVoterList
        End Get
        Set(ByVal Value As ServiceList(Of MotorVoter))
            _MotorVoterList = Value
        End Set
    End Property

    Private _MotorVoterDeletedList As New ServiceList(Of MotorVoter)
    <Runtime.Serialization.DataMember()> _
    Overridable Property MotorVoterDeletedList() As ServiceList(Of MotorVoter)
        Get
            Return _MotorVoterDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of MotorVoter))
            _MotorVoterDeletedList = Value
        End Set
    End Property

    Private _ResidencyList As New ServiceList(Of Residency)
    <Runtime.Serialization.DataMember()> _
    Overridable Property ResidencyList() As ServiceList(Of Residency)
        Get
            Return _ResidencyList
        End Get
        Set(ByVal Value As ServiceList(Of Residency))
            _ResidencyList = Value
        End Set
    End Property

    Private _ResidencyDeletedList As New ServiceList(Of Residency)
    <Runtime.Serialization.DataMember()> _
    Overridable Property ResidencyDeletedList() As ServiceList(Of Residency)
        Get
            Return _ResidencyDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of Residency))
            _ResidencyDeletedList = Value
        End Set
    End Property

    Private _SignatureImageList As New ServiceList(Of SignatureImage)
    <Runtime.Serialization.DataMember()> _
    Overridable Property SignatureImageList() As ServiceList(Of SignatureImage)
        Get
            Return _SignatureImageList
        End Get
        Set(ByVal Value As ServiceList(Of SignatureImage))
            _SignatureImageList = Value
        End Set
    End Property

    Private _SignatureImageDeletedList As New ServiceList(Of SignatureImage)
    <Runtime.Serialization.DataMember()> _
    Overridable Property SignatureImageDeletedList() As ServiceList(Of SignatureImage)
        Get
            Return _SignatureImageDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of SignatureImage))
            _SignatureImageDeletedList = Value
        End Set
    End Property

    ''' <summary>
    ''' Although its item type is named read-only, this list is exposed with a public setter and is
    ''' serialized both ways like every other child list.
    ''' </summary>
    Private _AppointmentHistoryReadOnlyList As New ServiceList(Of AppointmentHistoryReadOnly)
    <Runtime.Serialization.DataMember()> _
    Overridable Property AppointmentHistoryReadOnlyList() As ServiceList(Of AppointmentHistoryReadOnly)
        Get
            Return _AppointmentHistoryReadOnlyList
        End Get
        Set(ByVal Value As ServiceList(Of AppointmentHistoryReadOnly))
            _AppointmentHistoryReadOnlyList = Value
        End Set
    End Property

    ''' <summary>
    ''' A DeletedList exists for this type as well, giving every child type in this class the same
    ''' two-list shape.
    ''' </summary>
    Private _AppointmentHistoryReadOnlyDeletedList As New ServiceList(Of AppointmentHistoryReadOnly)
    <Runtime.Serialization.DataMember()> _
    Overridable Property AppointmentHistoryReadOnlyDeletedList() As ServiceList(Of AppointmentHistoryReadOnly)
        Get
            Return _AppointmentHistoryReadOnlyDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of AppointmentHistoryReadOnly))
            _AppointmentHistoryReadOnlyDeletedList = Value
        End Set
    End Property

    ''' <summary>
    ''' The scanned-document pair is the last child collection and follows the same rules:
    ''' initialized on New, Nothing if absent after deserialization, and replaceable as a whole.
    ''' </summary>
    Private _ScannedDocumentList As New ServiceList(Of ScannedDocument)
    <Runtime.Serialization.DataMember()> _
    Overridable Property ScannedDocumentList() As ServiceList(Of ScannedDocument)
        Get
            Return _ScannedDocumentList
        End Get
        Set(ByVal Value As ServiceList(Of ScannedDocument))
            _ScannedDocumentList = Value
        End Set
    End Property

    ''' <summary>
    ''' As with every DeletedList here, this class only stores the list; nothing in it reads, clears
    ''' or checks it.
    ''' </summary>
    Private _ScannedDocumentDeletedList As New ServiceList(Of ScannedDocument)
    <Runtime.Serialization.DataMember()> _
    Overridable Property ScannedDocumentDeletedList() As ServiceList(Of ScannedDocument)
        Get
            Return _ScannedDocumentDeletedList
        End Get
        Set(ByVal Value As ServiceList(Of ScannedDocument))
            _ScannedDocumentDeletedList = Value
        End Set
    End Property

#End Region


End Class
