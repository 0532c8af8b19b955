' Carries one record holding a 64-bit issuance number, with its own ID, a parent EBTI_ID, a first
' use time and insert stamps, each stored and returned unchanged. EBTIssuance holds these records
' in its EBTUniqueIssuanceList and EBTUniqueIssuanceDeletedList.
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>
''' Has similar structure as EBTIssuedFood.
''' </summary>
<System.Runtime.Serialization.DataContract()> _
Public Class EBTUniqueIssuance
    Inherits TALMEBEX.Services.Base.BusinessObjects.WICBusinessObject

#Region " Declarations "

    Private _ID As Guid
    Private _EBTI_ID As Guid
    ''' <summary>
    ''' Non-Nullable, so a first use time that was never set reads as DateTimeOffset.MinValue.
    ''' </summary>
    Private _FirstUseDt As DateTimeOffset
    ''' <summary>
    ''' A 64-bit Long, so it holds numbers past the 2147483647 limit of the Integer RemoteRefNr in
    ''' EBTRemoteIssuance. Nothing here checks that it is unique or nonzero, and 0 is its unset
    ''' value.
    ''' </summary>
    Private _UniqueIssuanceNR As Long
    Private _InsertStfpID As Guid
    Private _InsertDt As Date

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
    Public Overridable Property EBTI_ID() As Guid
        Get
            Return _EBTI_ID
        End Get
        Set(ByVal Value As Guid)
            _EBTI_ID = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property FirstUseDt() As DateTimeOffset
        Get
            Return _FirstUseDt
        End Get
        Set(ByVal Value As DateTimeOffset)
            _FirstUseDt = Value
        End Set
    End Property

    <System.Runtime.Serialization.DataMember()> _
    Public Overridable Property UniqueIssuanceNR() As Long
        Get
            Return _UniqueIssuanceNR
        End Get
        Set(ByVal Value As Long)
            _UniqueIssuanceNR = Value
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

#End Region

End Class
