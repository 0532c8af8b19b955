' Reads benefit availability rows from a typed BenefitsAvailableDataSet into serializable business
' objects. LoadDatasetIntoCollection replaces the converter's entity with a new one and has
' LoadBenefitsAvailable append one BenefitsAvailable per table row, turning database nulls into
' Nothing or an empty string. The filled entity is then returned and also reachable through the
' Entity property. LoadCollectionIntoDataset stores a given entity in that same field.
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets

''' <summary>
''' Data contract for one row of availability data; every field is a string or Nullable, so a
''' database null can travel as Nothing.
''' </summary>
<DataContract()>
Public Class BenefitsAvailable
    Inherits WICBusinessObject


    <DataMember()>
    Public Overridable Property EconomicUnitNr As Nullable(Of Long)
    <DataMember()>
    Public Overridable Property EconomicUnitName As String
    <DataMember()>
    Public Overridable Property FFclinicId As Nullable(Of Short)
    <DataMember()>
    Public Overridable Property FFlocalAgencyID As Nullable(Of Short)
    <DataMember()>
    Public Overridable Property HomePhoneAreaCd As String
    <DataMember()>
    Public Overridable Property HomePhoneNumber As String
    <DataMember()>
    Public Overridable Property ActiveCardNumber As Nullable(Of Decimal)
    <DataMember()>
    Public Overridable Property DoNotCallIn As Nullable(Of Boolean)
    <DataMember()>
    Public Overridable Property DoNotMailIn As Nullable(Of Boolean)
End Class


Public Class BenefitsAvailableConvertor
    Private _entity As BenefitsAvailableDataSetEntity

    Public Overridable Property Entity() As BenefitsAvailableDataSetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As BenefitsAvailableDataSetEntity)
            _entity = value
        End Set
    End Property

    ''' <summary>
    ''' Each call discards whatever entity was held before and returns the newly filled one, which
    ''' Entity also returns afterward.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As BenefitsAvailableDataSet) As BenefitsAvailableDataSetEntity
        'Load the Collection from the dataset.
        _entity = New BenefitsAvailableDataSetEntity

        Dim BenefitsAvailableTable As BenefitsAvailableDataSet.BenefitsAvailableDataTable = thisDataset.BenefitsAvailable
        LoadBenefitsAvailable(BenefitsAvailableTable)

        Return _entity
    End Function

    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As BenefitsAvailableDataSet, ByVal entity As BenefitsAvailableDataSetEntity)
        _entity = entity
    End Sub

    ''' <summary>
    ''' Each column's null flag is checked before its value is read, because a typed row's accessor
    ''' throws when its column holds DBNull.
    ''' </summary>
    Private Sub LoadBenefitsAvailable(ByVal tableBenefitsAvailable As BenefitsAvailableDataSet.BenefitsAvailableDataTable)
        For Each row As BenefitsAvailableDataSet.BenefitsAvailableRow In tableBenefitsAvailable.Rows()
            Dim newobj As New BenefitsAvailable
            If row.IsEconomicUnitNrNull Then
                newobj.EconomicUnitNr = Nothing
            Else
                newobj.EconomicUnitNr = row.EconomicUnitNr
            End If
            If row.IsEconomicUnitNameNull Then
                newobj.EconomicUnitName = Nothing
            Else
                newobj.EconomicUnitName = row.EconomicUnitName
            End If
            If row.IsFFclinicIdNull Then
                newobj.FFclinicId = Nothing
            Else
                newobj.FFclinicId = row.FFclinicId
            End If
            If row.IsFFlocalAgencyIDNull Then
                newobj.FFlocalAgencyID = Nothing
            Else
                newobj.FFlocalAgencyID = row.FFlocalAgencyID
            End If
            ' HomePhoneAreaCd alone maps a null to String.Empty while every other column maps null
            ' to Nothing, so a missing area code arrives as an empty string, not as Nothing.
            If row.IsHomePhoneAreaCdNull Then
                newobj.HomePhoneAreaCd = String.Empty
            Else
                newobj.HomePhoneAreaCd = row.HomePhoneAreaCd
            End If
            If row.IsHomePhoneNumberNull Then
                newobj.HomePhoneNumber = Nothing
            Else
                newobj.HomePhoneNumber = row.HomePhoneNumber
            End If
            If row.IsActiveCardNumberNull Then
                newobj.ActiveCardNumber = Nothing
            Else
                newobj.ActiveCardNumber = row.ActiveCardNumber
            End If
            If row.IsDoNotCallInNull Then
                newobj.DoNotCallIn = Nothing
            Else
                newobj.DoNotCallIn = row.DoNotCallIn
            End If
            If row.IsDoNotMailInNull Then
                newobj.DoNotMailIn = Nothing
            Else
                newobj.DoNotMailIn = row.DoNotMailIn
            End If
            _entity.BenefitsAvailableList.Add(newobj)
        Next
    End Sub

End Class

''' <summary>
''' LoadBenefitsAvailable fills only BenefitsAvailableList; BenefitsAvailableDeletedList stays empty
''' after loading.
''' </summary>
<DataContract()>
Public Class BenefitsAvailableDataSetEntity

    <DataMember()>
    Public Overridable Property Disconnected As Boolean
    <DataMember()>
    Public Overridable Property SessionID As Guid

    <DataMember()>
    Public Overridable Property BenefitsAvailableList As ServiceList(Of BenefitsAvailable) = New ServiceList(Of BenefitsAvailable)
    <DataMember()>
    Public Overridable Property BenefitsAvailableDeletedList As ServiceList(Of BenefitsAvailable) = New ServiceList(Of BenefitsAvailable)

End Class
