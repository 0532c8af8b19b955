' Carries one remote issuance request as a data contract on WICBusinessObject, together with its
' EBTRemoteIssuedFood children and a separate list of children to be deleted. Besides the issue
' codes and audit stamps whose names match EBTIssuance, it adds an optional Vend_ID, an integer
' reference number, a status code, two file names, and optional sent-available and cancel times.
' The class only stores these values. It does not change StatusCd when SentAvailableDt or CancelDt
' is set, and it does not link children to the parent ID, so callers keep those in step.
Imports TALMEBEX.Services.Base.BusinessObjects

<System.Runtime.Serialization.DataContract()> _
Public Class EBTRemoteIssuance
    Inherits TALMEBEX.Services.Base.BusinessObjects.WICBusinessObject

#Region " Declarations "

    Private _ID As Guid
    Private _EBTC_ID As Guid
    Private _Vend_ID As Nullable(Of Guid)
    ''' <summary>
    ''' A 32-bit Integer, so values run from -2147483648 to 2147483647. An unset number reads as 0
    ''' and cannot be told apart from a real 0.
    ''' </summary>
    Private _RemoteRefNr As Integer
    ''' <summary>
    ''' No allowed set of values is enforced here; any string, including Nothing, is stored as
    ''' given.
    ''' </summary>
    Private _StatusCd As String
    ''' <summary>
    ''' AvailFileNm and LoadFileNm are independent strings; setting one neither implies nor clears
    ''' the other.
    ''' </summary>
    Private _AvailFileNm As String
    Private _LoadFileNm As String
    Private _EBTIssueTypeCd As String
    Private _ProrationOverrideCd As String
    Private _InsertStfpID As Guid
    Private _InsertDt As Date
    Private _IssueDt As DateTimeOffset
    ''' <summary>
    ''' SentAvailableDt and CancelDt are Nullable, so HasValue False shows that the step has not
    ''' happened. IssueDt above always holds a value, DateTimeOffset.MinValue if never set.
    ''' </summary>
    Private _SentAvailableDt As Nullable(Of DateTimeOffset)
    Private _CancelDt As Nullable(Of DateTimeOffset)
    Private _ProrationReissueOverrideCd As String
    ''' <summary>
    ''' Created with New for objects built in code. DataContractSerializer skips field initializers
    ''' when it rebuilds an object, so after a round trip these lists come from the message itself.
    ''' </summary>
    Private _EBTRemoteIssuedFoodList As ServiceList(Of EBTRemoteIssuedFood) = New ServiceList(Of EBTRemoteIssuedFood)
    ''' <summary>
    ''' Children queued for deletion stay here, apart from EBTRemoteIssuedFoodList; this class never
    ''' moves items between the two.
    ''' </summary>
    Private _EBTRemoteIssuedFoodDeletedList As ServiceList(Of EBTRemoteIssuedFood) = New ServiceList(Of EBTRemoteIssuedFood)

#End Region

#Region " Properties "

    ''' <summary>
    ''' Each DataMember takes its property name as the serialized name, so renaming a property
    ''' changes the contract seen by the other side.
    ''' </summary>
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
    Public Overridable Property Vend_ID() As Nullable(Of Guid)
        Get
            Return _Vend_ID
        End Get
        Set(ByVal Value As Nullable(Of Guid))
            _Vend_ID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property RemoteRefNr() As Integer
        Get
            Return _RemoteRefNr
        End Get
        Set(ByVal Value As Integer)
            _RemoteRefNr = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property StatusCd() As String
        Get
            Return _StatusCd
        End Get
        Set(ByVal Value As String)
            _StatusCd = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property AvailFileNm() As String
        Get
            Return _AvailFileNm
        End Get
        Set(ByVal Value As String)
            _AvailFileNm = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property LoadFileNm() As String
        Get
            Return _LoadFileNm
        End Get
        Set(ByVal Value As String)
            _LoadFileNm = Value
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
    Public Overridable Property IssueDt() As DateTimeOffset
        Get
            Return _IssueDt
        End Get
        Set(ByVal Value As DateTimeOffset)
            _IssueDt = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property SentAvailableDt() As Nullable(Of DateTimeOffset)
        Get
            Return _SentAvailableDt
        End Get
        Set(ByVal Value As Nullable(Of DateTimeOffset))
            _SentAvailableDt = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property CancelDt() As Nullable(Of DateTimeOffset)
        Get
            Return _CancelDt
        End Get
        Set(ByVal Value As Nullable(Of DateTimeOffset))
            _CancelDt = Value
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
    Public Overridable Property EBTRemoteIssuedFoodList() As ServiceList(Of EBTRemoteIssuedFood)
        Get
            Return _EBTRemoteIssuedFoodList
        End Get
        Set(ByVal value As ServiceList(Of EBTRemoteIssuedFood))
            _EBTRemoteIssuedFoodList = value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property EBTRemoteIssuedFoodDeletedList() As ServiceList(Of EBTRemoteIssuedFood)
        Get
            Return _EBTRemoteIssuedFoodDeletedList
        End Get
        Set(ByVal value As ServiceList(Of EBTRemoteIssuedFood))
            _EBTRemoteIssuedFoodDeletedList = value
        End Set
    End Property

#End Region

End Class
