' Holds one adjunct eligibility record as a data contract. Each property is a plain get/set over
' its own private field, and each carries DataMember, so DataContractSerializer writes and reads
' it. The Guid links, program flags, proof code and insert and modify stamps travel together as
' one object. Nothing here validates the values or relates one to another.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>A participant's adjunct eligibility through food stamps, TANF, medical assistance or a state program.</summary>
<DataContract()> _
Public Class AdjunctEligibility
    Inherits WICBusinessObject

    Private _ID As System.Guid
    ''' <summary>
    ''' Every property is Overridable, so a derived class can replace any getter or setter.
    ''' </summary>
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
    ''' A plain Guid, not nullable, so an unset link reads as Guid.Empty rather than Nothing.
    ''' </summary>
    Private _IncD_ID As System.Guid
    <DataMember()> _
    Public Overridable Property IncD_ID() As System.Guid
        Get
            Return _IncD_ID
        End Get
        Set(ByVal value As System.Guid)
            _IncD_ID = value
        End Set
    End Property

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
    ''' TANFIn, FoodStampIn and MedicalAssistanceIn are plain Booleans, so an unset flag is False
    ''' and cannot be told apart from a recorded No.
    ''' </summary>
    Private _TANFIn As Boolean
    <DataMember()> _
    Public Overridable Property TANFIn() As Boolean
        Get
            Return _TANFIn
        End Get
        Set(ByVal value As Boolean)
            _TANFIn = value
        End Set
    End Property

    Private _FoodStampIn As Boolean
    <DataMember()> _
    Public Overridable Property FoodStampIn() As Boolean
        Get
            Return _FoodStampIn
        End Get
        Set(ByVal value As Boolean)
            _FoodStampIn = value
        End Set
    End Property

    Private _MedicalAssistanceIn As Boolean
    <DataMember()> _
    Public Overridable Property MedicalAssistanceIn() As Boolean
        Get
            Return _MedicalAssistanceIn
        End Get
        Set(ByVal value As Boolean)
            _MedicalAssistanceIn = value
        End Set
    End Property

    ''' <summary>
    ''' A string that may be Nothing; no format or length is checked here.
    ''' </summary>
    Private _MedicalAssistanceID As String
    <DataMember()> _
    Public Overridable Property MedicalAssistanceID() As String
        Get
            Return _MedicalAssistanceID
        End Get
        Set(ByVal value As String)
            _MedicalAssistanceID = value
        End Set
    End Property

    Private _ProofOfAdjunctEligCd As String
    <DataMember()> _
    Public Overridable Property ProofOfAdjunctEligCd() As String
        Get
            Return _ProofOfAdjunctEligCd
        End Get
        Set(ByVal value As String)
            _ProofOfAdjunctEligCd = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other program flags, this one is Boolean? and has a third state, Nothing, for a
    ''' value that was never set.
    ''' </summary>
    Private _StateProgramIn As Boolean?
    <DataMember()> _
    Public Overridable Property StateProgramIn() As Boolean?
        Get
            Return _StateProgramIn
        End Get
        Set(ByVal value As Boolean?)
            _StateProgramIn = value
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
    ''' A System.DateTime with no offset; the value keeps whatever Kind the caller gave it.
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

    ''' <summary>
    ''' The modify stamps change only when a caller sets them; setting another property does not
    ''' update them.
    ''' </summary>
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

End Class
