' Carries one issuance record as a data contract on WICBusinessObject, together with its child
' records. These are a list of EBTIssuedFood items and a list of EBTUniqueIssuance items, each
' paired with a separate list for children to be deleted. Parent and children are only held, not
' linked: nothing here fills a child's EBTI_ID from this record's ID or checks that they match.
' Scalar properties pass values through unchanged. Non-Nullable ones fall back to their type
' defaults, such as Guid.Empty or DateTimeOffset.MinValue, when never set.
Imports TALMEBEX.Services.Base.BusinessObjects

<System.Runtime.Serialization.DataContract()> _
Public Class EBTIssuance
    Inherits TALMEBEX.Services.Base.BusinessObjects.WICBusinessObject

#Region " Declarations "

    Private _ID As Guid
    ''' <summary>
    ''' A plain Guid, so an issuance with no EBTC_ID set still carries Guid.Empty rather than a
    ''' missing value; EBTCardTransaction keeps the same-named field as Nullable.
    ''' </summary>
    Private _EBTC_ID As Guid
    Private _EBTIssueTypeCd As String
    Private _ProrationOverrideCd As String
    Private _InsertStfpID As Guid
    Private _InsertDt As Date
    Private _EBTMailedReasonCd As String
    ''' <summary>
    ''' Defaults to False until a caller sets it, and False is also what the contract sends when the
    ''' member is left untouched.
    ''' </summary>
    Private _OfflineLoadIn As Boolean
    ''' <summary>
    ''' DateTimeOffset cannot be Nothing here, unlike SendDt below, so an issue time that was never
    ''' set goes out as DateTimeOffset.MinValue with offset zero.
    ''' </summary>
    Private _IssueDt As DateTimeOffset
    Private _ProrationReissueOverrideCd As String
    Private _SendDt As Nullable(Of DateTimeOffset)
    Private _SendFileNm As String
    ''' <summary>
    ''' Held as a single string; this class neither parses it nor checks that it is well-formed XML.
    ''' </summary>
    Private _ReadCardContentsXML As String
    ''' <summary>
    ''' Built with New so code creating an issuance can add children right away. After
    ''' DataContractSerializer rebuilds the object, the initializer has not run and the list is
    ''' whatever the message carried.
    ''' </summary>
    Private _EBTIssuedFoodList As ServiceList(Of EBTIssuedFood) = New ServiceList(Of EBTIssuedFood)
    ''' <summary>
    ''' Removed food items go here rather than being dropped, so a receiver can still act on them;
    ''' this class never moves an item from EBTIssuedFoodList into it.
    ''' </summary>
    Private _EBTIssuedFoodDeletedList As ServiceList(Of EBTIssuedFood) = New ServiceList(Of EBTIssuedFood)
    ''' <summary>
    ''' Same current-and-deleted pairing as the food lists, applied to EBTUniqueIssuance items, with
    ''' the same initializer behaviour on deserialization.
    ''' </summary>
    Private _EBTUniqueIssuanceList As ServiceList(Of EBTUniqueIssuance) = New ServiceList(Of EBTUniqueIssuance)
    Private _EBTUniqueIssuanceDeletedList As ServiceList(Of EBTUniqueIssuance) = New ServiceList(Of EBTUniqueIssuance)

#End Region

#Region " Properties "

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal Value As Guid)
            _ID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property EBTC_ID() As Guid
        Get
            Return _EBTC_ID
        End Get
        Set(ByVal Value As Guid)
            _EBTC_ID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property EBTIssueTypeCd() As String
        Get
            Return _EBTIssueTypeCd
        End Get
        Set(ByVal Value As String)
            _EBTIssueTypeCd = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property ProrationOverrideCd() As String
        Get
            Return _ProrationOverrideCd
        End Get
        Set(ByVal Value As String)
            _ProrationOverrideCd = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal Value As Guid)
            _InsertStfpID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property InsertDt() As DateTime
        Get
            Return _InsertDt
        End Get
        Set(ByVal Value As DateTime)
            _InsertDt = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property EBTMailedReasonCd() As String
        Get
            Return _EBTMailedReasonCd
        End Get
        Set(ByVal Value As String)
            _EBTMailedReasonCd = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property OfflineLoadIn() As Boolean
        Get
            Return _OfflineLoadIn
        End Get
        Set(ByVal Value As Boolean)
            _OfflineLoadIn = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property IssueDt() As DateTimeOffset
        Get
            Return _IssueDt
        End Get
        Set(ByVal Value As DateTimeOffset)
            _IssueDt = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property ProrationReissueOverrideCd() As String
        Get
            Return _ProrationReissueOverrideCd
        End Get
        Set(ByVal value As String)
            _ProrationReissueOverrideCd = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property SendDt() As Nullable(Of DateTimeOffset)
        Get
            Return _SendDt
        End Get
        Set(ByVal Value As Nullable(Of DateTimeOffset))
            _SendDt = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property SendFileNm() As String
        Get
            Return _SendFileNm
        End Get
        Set(ByVal Value As String)
            _SendFileNm = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property ReadCardContentsXML() As String
        Get
            Return _ReadCardContentsXML
        End Get
        Set(ByVal Value As String)
            _ReadCardContentsXML = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property EBTIssuedFoodList() As ServiceList(Of EBTIssuedFood)
        Get
            Return _EBTIssuedFoodList
        End Get
        Set(ByVal value As ServiceList(Of EBTIssuedFood))
            _EBTIssuedFoodList = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property EBTIssuedFoodDeletedList() As ServiceList(Of EBTIssuedFood)
        Get
            Return _EBTIssuedFoodDeletedList
        End Get
        Set(ByVal value As ServiceList(Of EBTIssuedFood))
            _EBTIssuedFoodDeletedList = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property EBTUniqueIssuanceList() As ServiceList(Of EBTUniqueIssuance)
        Get
            Return _EBTUniqueIssuanceList
        End Get
        Set(ByVal value As ServiceList(Of EBTUniqueIssuance))
            _EBTUniqueIssuanceList = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property EBTUniqueIssuanceDeletedList() As ServiceList(Of EBTUniqueIssuance)
        Get
            Return _EBTUniqueIssuanceDeletedList
        End Get
        Set(ByVal value As ServiceList(Of EBTUniqueIssuance))
            _EBTUniqueIssuanceDeletedList = value
        End Set
    End Property

#End Region

End Class
