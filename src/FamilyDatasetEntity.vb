' Bundles a batch of BenefitFamily records for transfer: a current list, a deleted list, a session
' Guid and an exception slot, all marked DataMember. Unlike the other classes it does not inherit
' WICBusinessObject. The two lists are independent, so moving a family from one to the other is up
' to the caller.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

<DataContract()>
Public Class FamilyDatasetEntity

#Region " Private Fields "

    Private _entityException As Exception

    ''' <summary>
    ''' Declared as _sessionID but read and written as _SessionID below; Visual Basic names are
    ''' case-insensitive, so both spellings refer to this one field.
    ''' </summary>
    Private _sessionID As Guid

    ''' <summary>
    ''' The lists start empty when the object is constructed normally. DataContractSerializer runs
    ''' no constructors or field initializers, so after deserialization a list missing from the data
    ''' is Nothing.
    ''' </summary>
    Private _BenefitFamilyList As New ServiceList(Of BenefitFamily)
    Private _BenefitFamilyDeletedList As New ServiceList(Of BenefitFamily)

#End Region

#Region " Public Properites "

    ''' <summary>
    ''' Lets the object carry an Exception as data; nothing in this class throws it.
    ''' </summary>
    <DataMember()> _
    Public Overridable Property EntityException() As Exception
        Get
            Return _entityException
        End Get
        Set(ByVal value As Exception)
            _entityException = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property SessionID() As System.Guid
        Get
            Return _SessionID
        End Get
        Set(ByVal value As System.Guid)
            _SessionID = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BenefitFamilyList() As ServiceList(Of BenefitFamily)
        Get
            Return _BenefitFamilyList
        End Get
        Set(ByVal value As ServiceList(Of BenefitFamily))
            _BenefitFamilyList = value
        End Set
    End Property

    <DataMember()> _
    Public Overridable Property BenefitFamilyDeletedList() As ServiceList(Of BenefitFamily)
        Get
            Return _BenefitFamilyDeletedList
        End Get
        Set(ByVal value As ServiceList(Of BenefitFamily))
            _BenefitFamilyDeletedList = value
        End Set
    End Property

#End Region

End Class
