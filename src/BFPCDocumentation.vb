' Holds one documented topic of a counselor contact as a data contract, each property a plain
' get/set over a private field marked DataMember for DataContractSerializer. It carries two Guid
' links plus the insert and modify stamps. It has no child lists, so it is a leaf below
' BFPCContact's documentation lists.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>One topic documented at a breastfeeding peer counselor contact.</summary>
<DataContract()> _
Public Class BFPCDocumentation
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
    ''' BFPCC_ID and BFPCT_ID are non-nullable Guids, so an unset link reads as Guid.Empty.
    ''' </summary>
    Private _BFPCC_ID As System.Guid
    <DataMember()> _
    Public Overridable Property BFPCC_ID() As System.Guid
        Get
            Return _BFPCC_ID
        End Get
        Set(ByVal value As System.Guid)
            _BFPCC_ID = value
        End Set
    End Property

    Private _BFPCT_ID As System.Guid
    <DataMember()> _
    Public Overridable Property BFPCT_ID() As System.Guid
        Get
            Return _BFPCT_ID
        End Get
        Set(ByVal value As System.Guid)
            _BFPCT_ID = value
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
    ''' The audit stamps are plain DateTime values; an object never stamped reads DateTime.MinValue.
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
    ''' Unlike BFSupply, this type carries modify stamps as well as insert stamps.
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
