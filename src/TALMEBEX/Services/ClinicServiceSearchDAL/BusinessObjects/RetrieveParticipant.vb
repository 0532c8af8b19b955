' Holds one participant row returned by a clinic participant search as a serializable data
' contract: identity keys, name parts, birth date, status code, home phone and a do-not-call flag.
' Values come in only through the property setters and go out through the getters. There is no
' validation, conversion or derived field, so whatever the caller assigns is exactly what gets
' serialized. Every property carries DataMember, so the serializer reads and writes values through
' these accessors rather than the private fields.
Imports TALMEBEX.Services.ClinicServices.BusinessObjects
Imports TALMEBEX.Services.Base.BusinessObjects
Imports System.Runtime.Serialization

Namespace Global.TALMEBEX.Services.ClinicServiceSearchDAL.BusinessObjects

    ''' <summary>
    ''' Only members marked DataMember take part in serialization. The class declares no
    ''' constructor, so the implicit parameterless one leaves every field at its type default until
    ''' a setter runs.
    ''' </summary>
    <DataContract()> _
    Public Class RetrieveParticipant
        Inherits WICBusinessObject


#Region " Member Variables "
        ''' <summary>
        ''' Kept as free text; nothing here checks it against a set of allowed codes.
        ''' </summary>
        Private _ParticipantTypeCd As String
        Private _ZipCode As String
        ''' <summary>
        ''' The FF identifiers are nullable so a missing key stays distinct from a real zero;
        ''' readers must test HasValue before reading Value, or an InvalidOperationException is
        ''' thrown.
        ''' </summary>
        Private _FFFamilyID As System.Nullable(Of Integer)
        Private _FFClinicID As System.Nullable(Of Integer)
        Private _FFMemberID As System.Nullable(Of Integer)
        ''' <summary>
        ''' Unlike the FF keys, this is a non-nullable Guid, so it always has a value and is always
        ''' written out, even if never assigned.
        ''' </summary>
        Private _FamilyMemberID As Guid
        Private _FirstName As String
        Private _MiddleName As String
        Private _LastName As String
        Private _LastNameSuffix As String
        ''' <summary>
        ''' Nullable Boolean keeps three states: True, False or not recorded.
        ''' </summary>
        Private _ParentGuardian2In As System.Nullable(Of Boolean)
        Private _BirthDt As System.Nullable(Of Date)
        Private _WICStatusCd As String
        ''' <summary>
        ''' The home phone is split into a number and a separate area code; nothing here joins,
        ''' formats or checks them for digits.
        ''' </summary>
        Private _HomePhoneNr As String
        Private _HomePhoneAreaCd As String
        Private _DoNotCallIn As System.Nullable(Of Boolean)
#End Region

#Region " Properties "

        ''' <summary>
        ''' Overridable accessors let a derived class change how a value is stored or returned.
        ''' Because the serializer goes through these accessors, such an override also changes what
        ''' gets serialized.
        ''' </summary>
        <DataMember()> _
        Public Overridable Property ParticipantTypeCd() As String

            Get
                Return _ParticipantTypeCd
            End Get

            Set(ByVal Value As String)
                _ParticipantTypeCd = Value
            End Set

        End Property


        <DataMember()> _
        Public Overridable Property ZipCode() As String

            Get
                Return _ZipCode
            End Get

            Set(ByVal Value As String)
                _ZipCode = Value
            End Set

        End Property


        <DataMember()> _
        Public Overridable Property FFFamilyID() As System.Nullable(Of Integer)

            Get
                Return _FFFamilyID
            End Get

            Set(ByVal Value As System.Nullable(Of Integer))
                _FFFamilyID = Value
            End Set

        End Property

        <DataMember()> _
        Public Overridable Property FFClinicID() As System.Nullable(Of Integer)

            Get
                Return _FFClinicID
            End Get

            Set(ByVal Value As System.Nullable(Of Integer))
                _FFClinicID = Value
            End Set

        End Property

        <DataMember()> _
        Public Overridable Property FFMemberID() As System.Nullable(Of Integer)

            Get
                Return _FFMemberID
            End Get

            Set(ByVal Value As System.Nullable(Of Integer))
                _FFMemberID = Value
            End Set

        End Property

        <DataMember()> _
        Public Overridable Property FamilyMemberID() As Guid

            Get
                Return _FamilyMemberID
            End Get

            Set(ByVal Value As Guid)
                _FamilyMemberID = Value
            End Set

        End Property


        <DataMember()> _
        Public Overridable Property FirstName() As String

            Get
                Return _FirstName
            End Get

            Set(ByVal Value As String)
                _FirstName = Value
            End Set

        End Property


        <DataMember()> _
        Public Overridable Property MiddleName() As String

            Get
                Return _MiddleName
            End Get

            Set(ByVal Value As String)
                _MiddleName = Value
            End Set

        End Property


        <DataMember()> _
        Public Overridable Property LastName() As String

            Get
                Return _LastName
            End Get

            Set(ByVal Value As String)
                _LastName = Value
            End Set

        End Property


        <DataMember()> _
        Public Overridable Property LastNameSuffix() As String

            Get
                Return _LastNameSuffix
            End Get

            Set(ByVal Value As String)
                _LastNameSuffix = Value
            End Set

        End Property


        <DataMember()> _
        Public Overridable Property ParentGuardian2In() As System.Nullable(Of Boolean)

            Get
                Return _ParentGuardian2In
            End Get

            Set(ByVal Value As System.Nullable(Of Boolean))
                _ParentGuardian2In = Value
            End Set

        End Property


        ''' <summary>
        ''' Nullable so an unknown birth date travels as no value instead of Date.MinValue.
        ''' </summary>
        <DataMember()> _
        Public Overridable Property BirthDt() As System.Nullable(Of Date)

            Get
                Return _BirthDt
            End Get

            Set(ByVal Value As System.Nullable(Of Date))
                _BirthDt = Value
            End Set

        End Property


        <DataMember()> _
        Public Overridable Property WICStatusCd() As String

            Get
                Return _WICStatusCd
            End Get

            Set(ByVal Value As String)
                _WICStatusCd = Value
            End Set

        End Property


        <DataMember()> _
        Public Overridable Property HomePhoneNr() As String

            Get
                Return _HomePhoneNr
            End Get

            Set(ByVal Value As String)
                _HomePhoneNr = Value
            End Set

        End Property

        <DataMember()> _
        Public Overridable Property HomePhoneAreaCd() As String

            Get
                Return _HomePhoneAreaCd
            End Get

            Set(ByVal Value As String)
                _HomePhoneAreaCd = Value
            End Set

        End Property


        ''' <summary>
        ''' Three-state flag: Nothing means the flag was never set, so code that decides whether to
        ''' phone must handle that case separately from False.
        ''' </summary>
        <DataMember()> _
        Public Overridable Property DoNotCallIn() As System.Nullable(Of Boolean)

            Get
                Return _DoNotCallIn
            End Get

            Set(ByVal Value As System.Nullable(Of Boolean))
                _DoNotCallIn = Value
            End Set

        End Property

#End Region

#Region " Conctructors  "
#End Region


#Region " Public Methods  "
#End Region


#Region " Public Shared Methods  "

#End Region


    End Class

End Namespace
