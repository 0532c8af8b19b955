' Holds one record for data contract serialization as ten private fields, each with an Overridable
' DataMember property that stores and returns the value without checks. Every field is a value
' type, so none of these properties can be Nothing; any field not yet assigned reads as its type
' default. Ordering between the dates, such as ReturnDt against FirstUseDt and LastUseDt, is not
' enforced here and is left to the caller.
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization
Imports System

<DataContract()> _
Public Class ReturnedFormula
    Inherits WICBusinessObject
	
#Region "Private Declarations"

    Private _ID As Guid    
    Private _Part_ID As Guid    
    Private _PCon_ID As Guid    
    ''' <summary>
    ''' Int16 limits Quantity to -32768 through 32767, and negative values are accepted as they are.
    ''' </summary>
    Private _Quantity As Int16    
    Private _Stfp_ID As Guid    
    Private _InsertStfpID As Guid    
    ''' <summary>
    ''' InsertDt is a Date with no offset, while the other three dates are DateTimeOffset; convert
    ''' them to a common form before comparing.
    ''' </summary>
    Private _InsertDt As Date    
    Private _ReturnDt As DateTimeOffset    
    ''' <summary>
    ''' These are not Nullable, so a record always carries a value here, the DateTimeOffset default
    ''' if none was assigned, and never Nothing.
    ''' </summary>
    Private _FirstUseDt As DateTimeOffset    
    Private _LastUseDt As DateTimeOffset    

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
    Public Overridable Property Part_ID() As Guid
        Get
            Return _Part_ID
        End Get
        Set(ByVal Value As Guid)
         _Part_ID = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property PCon_ID() As Guid
        Get
            Return _PCon_ID
        End Get
        Set(ByVal Value As Guid)
         _PCon_ID = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property Quantity() As Int16
        Get
            Return _Quantity
        End Get
        Set(ByVal Value As Int16)
         _Quantity = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property Stfp_ID() As Guid
        Get
            Return _Stfp_ID
        End Get
        Set(ByVal Value As Guid)
         _Stfp_ID = Value
            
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
    Public Overridable Property ReturnDt() As DateTimeOffset
        Get
            Return _ReturnDt
        End Get
        Set(ByVal Value As DateTimeOffset)
         _ReturnDt = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property FirstUseDt() As DateTimeOffset
        Get
            Return _FirstUseDt
        End Get
        Set(ByVal Value As DateTimeOffset)
         _FirstUseDt = Value
            
        End Set
    End Property    
    <DataMember()> _
    Public Overridable Property LastUseDt() As DateTimeOffset
        Get
            Return _LastUseDt
        End Get
        Set(ByVal Value As DateTimeOffset)
         _LastUseDt = Value
            
        End Set
    End Property    

#End Region

End Class
