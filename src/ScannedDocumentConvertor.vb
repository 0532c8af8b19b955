' Turns a typed ScannedDocumentDataset into a ScannedDocumentDatasetEntity of ScannedDocument
' objects. LoadDatasetIntoCollection first replaces the held entity with a new one.
' LoadScannedDocument then copies each row of the ScannedDocument table into a new object and
' appends it to that entity's ScannedDocumentList, so the helper relies on the entity being
' created first. The filled entity is returned and also stays readable through Entity.
' LoadCollectionIntoDataset stores the entity it is given as the held one.
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports System.Data

Public Class ScannedDocumentConvertor

#Region "Property Declarations"

    ''' <summary>
    ''' State shared by the public methods and LoadScannedDocument, which appends into it; each load
    ''' replaces it.
    ''' </summary>
    Private _entity As ScannedDocumentDatasetEntity
    Public Overridable Property Entity As ScannedDocumentDatasetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As ScannedDocumentDatasetEntity)
            _entity = value
        End Set
    End Property

#End Region

#Region "Constructors"

    Public Sub New()
        MyBase.new()
    End Sub


#End Region

#Region "To Entity Procs"

    ''' <summary>
    ''' Each call starts a fresh entity, so earlier results are discarded, not merged; an empty
    ''' table yields an entity whose list is empty.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As ScannedDocumentDataset) As ScannedDocumentDatasetEntity

        _entity = New ScannedDocumentDatasetEntity

        Dim tableScannedDocument As ScannedDocumentDataset.ScannedDocumentDataTable = thisDataset.ScannedDocument

        LoadScannedDocument(tableScannedDocument)

        Return _entity

    End Function

    Private Sub LoadScannedDocument(ByVal tableScannedDocument As ScannedDocumentDataset.ScannedDocumentDataTable)

        Dim ScannedDocumentRows As DataRowCollection = tableScannedDocument.Rows

        ' Row order is kept: the nth row becomes the nth list item.
        For Each ScannedDocumentRow As ScannedDocumentDataset.ScannedDocumentRow In ScannedDocumentRows

            '   Section to populate parent table data
            Dim ScannedDocument As New ScannedDocument
            ScannedDocument.ID = ScannedDocumentRow.ID


            ' A null BFam_ID becomes Guid.Empty wrapped in a Nullable, not Nothing, so HasValue is
            ' True either way; Vend_ID and Part_Id below follow the same rule.
            If ScannedDocumentRow.IsBFam_IDNull Then
                ScannedDocument.BFam_ID = New Nullable(Of Guid)(Guid.Empty)
            Else
                ScannedDocument.BFam_ID = New Nullable(Of Guid)(ScannedDocumentRow.BFam_ID)
            End If


            ScannedDocument.Description = ScannedDocumentRow.Description

            ScannedDocument.ScannedDtTm = ScannedDocumentRow.ScannedDtTm

            ' The null check comes first so the column is read only when it holds data; the image,
            ' like FileExtension, becomes Nothing when absent.
            If ScannedDocumentRow.IsDocumentImageNull Then
                ScannedDocument.DocumentImage = Nothing
            Else
                ScannedDocument.DocumentImage = ScannedDocumentRow.DocumentImage
            End If
            ScannedDocument.InsertStfpID = ScannedDocumentRow.InsertStfpID
            ScannedDocument.InsertDt = ScannedDocumentRow.InsertDt
            ScannedDocument.ModifyStfpID = ScannedDocumentRow.ModifyStfpID
            ScannedDocument.ModifyDt = ScannedDocumentRow.ModifyDt
            If ScannedDocumentRow.IsVend_IDNull Then
                ScannedDocument.Vend_ID = New Nullable(Of Guid)(Guid.Empty)
            Else
                ScannedDocument.Vend_ID = New Nullable(Of Guid)(ScannedDocumentRow.Vend_ID)
            End If
            If ScannedDocumentRow.IsPart_IDNull Then
                ScannedDocument.Part_Id = New Nullable(Of Guid)(Guid.Empty)
            Else
                ScannedDocument.Part_Id = New Nullable(Of Guid)(ScannedDocumentRow.Part_ID)
            End If
            If ScannedDocumentRow.IsFileExtensionNull Then
                ScannedDocument.FileExtension = Nothing
            Else
                ScannedDocument.FileExtension = ScannedDocumentRow.FileExtension
            End If


            ' Appends through the field, which is why LoadDatasetIntoCollection must assign
            ' _entity before calling this.
            Me._entity.ScannedDocumentList.Add(ScannedDocument)
        Next

    End Sub

#End Region

#Region "To Dataset Procs"

    ''' <summary>
    ''' Only replaces the held entity; thisDataset is neither read nor changed here.
    ''' </summary>
    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As ScannedDocumentDataset, ByVal entity As ScannedDocumentDatasetEntity)

        _entity = entity

    End Sub

#End Region

End Class
