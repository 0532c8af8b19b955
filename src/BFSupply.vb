' Holds one supply item as a data contract, each property a plain get/set over a private field
' marked DataMember. It carries only insert stamps, with no modify stamps and no child lists.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>One supply item issued with a breast pump.</summary>
<DataContract()> _
Public Class BFSupply
    Inherits WICBusinessObject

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
    ''' BP_ID is a plain Guid, so when unset it reads as Guid.Empty. NSIT_ID below is nullable and
    ''' can hold Nothing.
    ''' </summary>
    Private _BP_ID As System.Guid
    <DataMember()> _
    Public Overridable Property BP_ID() As System.Guid
        Get
            Return _BP_ID
        End Get
        Set(ByVal value As System.Guid)
            _BP_ID = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Guid) lets the link be absent as Nothing rather than as Guid.Empty.
    ''' </summary>
    Private _NSIT_ID As Nullable(Of System.Guid)
    <DataMember()> _
    Public Overridable Property NSIT_ID() As Nullable(Of System.Guid)
        Get
            Return _NSIT_ID
        End Get
        Set(ByVal value As Nullable(Of System.Guid))
            _NSIT_ID = value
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
    ''' InsertDt stays DateTime.MinValue until it is set.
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

End Class
