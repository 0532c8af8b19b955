' Holds one record for DataContractSerializer as nine private fields, each read and written
' through an Overridable property marked DataMember. Setters store the value unchanged and getters
' return it, with no validation or conversion, so any rule on codes or dates falls to the caller.
' Only EndDt can be absent, since it is Nullable(Of DateTimeOffset). The Guid, Date and
' DateTimeOffset properties always hold a value, which is their type default until set.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization
Imports System

''' <summary>
''' Under DataContract only members marked DataMember are serialized; the private fields carry no
''' attribute and reach the payload only through their properties.
''' </summary>
<DataContract()> _
Public Class ProxyEndorserApproval
    Inherits WICBusinessObject
	
#Region "Private Declarations"

    Private _ID As Guid    
    Private _FMem_ID As Guid    
    Private _InsertStfpID As Guid    
    ''' <summary>
    ''' InsertDt and ModifyDt are Date, which keeps no UTC offset, while BeginDt and EndDt are
    ''' DateTimeOffset; comparing across the two kinds needs a conversion to a common form first.
    ''' </summary>
    Private _InsertDt As Date    
    Private _ModifyStfpID As Guid    
    Private _ModifyDt As Date    
    ''' <summary>
    ''' The only reference-type field, so it starts as Nothing rather than empty text.
    ''' </summary>
    Private _MemberTypeCd As String    
    Private _BeginDt As DateTimeOffset    
    ''' <summary>
    ''' Nothing here means no end value is stored; read HasValue before Value, which throws when
    ''' there is none.
    ''' </summary>
    Private _EndDt As Nullable(Of DateTimeOffset)    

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
    Public Overridable Property FMem_ID() As Guid
        Get
            Return _FMem_ID
        End Get
        Set(ByVal Value As Guid)
         _FMem_ID = Value
            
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
    Public Overridable Property MemberTypeCd() As String
        Get
            Return _MemberTypeCd
        End Get
        Set(ByVal Value As String)
         _MemberTypeCd = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property BeginDt() As DateTimeOffset
        Get
            Return _BeginDt
        End Get
        Set(ByVal Value As DateTimeOffset)
         _BeginDt = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property EndDt() As Nullable(Of DateTimeOffset)
        Get
            Return _EndDt
        End Get
        Set(ByVal Value As Nullable(Of DateTimeOffset))
         _EndDt = Value
            
        End Set
    End Property    

#End Region

End Class
