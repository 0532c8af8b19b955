' Carries one record through data contract serialization as ten private fields, each exposed by an
' Overridable DataMember property. The properties run no checks: setters store the value as given
' and getters return it, so rules on codes or dates must be kept by the caller. SI_ID is the only
' optional link, held as Nullable(Of Guid). The other Guid, Date and DateTimeOffset members always
' carry a value, which is their type default until assigned.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization
Imports System

<DataContract()> _
Public Class Residency
    Inherits WICBusinessObject
	
#Region "Private Declarations"

    Private _ID As Guid    
    Private _BFam_ID As Guid    
    ''' <summary>
    ''' Both code fields are plain strings that start as Nothing, and nothing in this class limits
    ''' which values they may hold.
    ''' </summary>
    Private _ProofOfAddressCd As String    
    Private _AffidavitReasonCd As String    
    ''' <summary>
    ''' Nullable so a record can exist without this link; check HasValue before reading Value.
    ''' </summary>
    Private _SI_ID As Nullable(Of Guid)    
    Private _InsertStfpID As Guid    
    ''' <summary>
    ''' The insert and modify times use Date, which keeps no offset, unlike RecordedDt; comparing
    ''' them with RecordedDt needs a conversion to a common form.
    ''' </summary>
    Private _InsertDt As Date    
    Private _ModifyStfpID As Guid    
    Private _ModifyDt As Date    
    Private _RecordedDt As DateTimeOffset    

#End Region

#Region "Public Properties"

    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal Value As Guid)
         _ID = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property BFam_ID() As Guid
        Get
            Return _BFam_ID
        End Get
        Set(ByVal Value As Guid)
         _BFam_ID = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property ProofOfAddressCd() As String
        Get
            Return _ProofOfAddressCd
        End Get
        Set(ByVal Value As String)
         _ProofOfAddressCd = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property AffidavitReasonCd() As String
        Get
            Return _AffidavitReasonCd
        End Get
        Set(ByVal Value As String)
         _AffidavitReasonCd = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property SI_ID() As Nullable(Of Guid)
        Get
            Return _SI_ID
        End Get
        Set(ByVal Value As Nullable(Of Guid))
         _SI_ID = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property InsertStfpID() As Guid
        Get
            Return _InsertStfpID
        End Get
        Set(ByVal Value As Guid)
         _InsertStfpID = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property InsertDt() As Date
        Get
            Return _InsertDt
        End Get
        Set(ByVal Value As Date)
         _InsertDt = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property ModifyStfpID() As Guid
        Get
            Return _ModifyStfpID
        End Get
        Set(ByVal Value As Guid)
         _ModifyStfpID = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property ModifyDt() As Date
        Get
            Return _ModifyDt
        End Get
        Set(ByVal Value As Date)
         _ModifyDt = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property RecordedDt() As DateTimeOffset
        Get
            Return _RecordedDt
        End Get
        Set(ByVal Value As DateTimeOffset)
         _RecordedDt = Value
            
        End Set
    End Property    

#End Region

End Class
