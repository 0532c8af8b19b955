' Carries a family member's name, ID and three Boolean flags as a WCF data contract, with no logic
' beyond storing whatever values the caller sets.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
<DataContract()> _
Public Class LightFamilyMember
    Inherits WICBusinessObject

    ''' <summary>
    ''' Only members marked DataMember are serialized, so the property names become the wire names,
    ''' and renaming one changes the contract.
    ''' </summary>
    Private _Name As String
    <DataMember()> _
    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value

        End Set
    End Property

    ''' <summary>
    ''' The three flags default to False when unset or missing from an incoming message, so False
    ''' cannot be told apart from absent.
    ''' </summary>
    Private _proxyin As Boolean
    <DataMember()> _
    Public Overridable Property proxyin() As Boolean
        Get
            Return _proxyin
        End Get
        Set(ByVal value As Boolean)
            _proxyin = value

        End Set
    End Property

    Private _parentguardianIn As Boolean
    <DataMember()> _
    Public Overridable Property parentguardianIn() As Boolean
        Get
            Return _parentguardianIn
        End Get
        Set(ByVal value As Boolean)
            _parentguardianIn = value

        End Set
    End Property

    Private _parentguardian2In As Boolean
    <DataMember()> _
    Public Overridable Property parentguardian2In() As Boolean
        Get
            Return _parentguardian2In
        End Get
        Set(ByVal value As Boolean)
            _parentguardian2In = value

        End Set
    End Property

    ''' <summary>
    ''' ID stays Guid.Empty until assigned.
    ''' </summary>
    Private _ID As Guid
    <DataMember()> _
    Public Overridable Property ID() As Guid
        Get
            Return _ID
        End Get
        Set(ByVal value As Guid)
            _ID = value

        End Set
    End Property

End Class
