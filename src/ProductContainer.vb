' Describes a container as a DataContract object with an item count, an FIDc string and an
' optional OPCon_ID link, each exposed through a pass-through property.
Option Explicit On
Option Strict On

Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()> _
Public Class ProductContainer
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
    ''' A Short allows -32768 through 32767, including negatives; nothing here restricts the sign,
    ''' and narrowing a larger Integer with CShort throws OverflowException.
    ''' </summary>
    Private _ItemQt As Short
    <DataMember()> _
    Public Overridable Property ItemQt() As Short
        Get
            Return _ItemQt
        End Get
        Set(ByVal value As Short)
            _ItemQt = value
        End Set
    End Property

    Private _FIDc As String
    <DataMember()> _
    Public Overridable Property FIDc() As String
        Get
            Return _FIDc
        End Get
        Set(ByVal value As String)
            _FIDc = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable, so Nothing marks the absence of an OPCon_ID, whereas ID, a plain Guid, defaults to
    ''' Guid.Empty.
    ''' </summary>
    Private _OPCon_ID As System.Guid?
    <DataMember()> _
    Public Overridable Property OPCon_ID() As System.Guid?
        Get
            Return _OPCon_ID
        End Get
        Set(ByVal value As System.Guid?)
            _OPCon_ID = value
        End Set
    End Property

End Class
