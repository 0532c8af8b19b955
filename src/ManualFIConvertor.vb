' Turns a typed ManualFIDataSet into a ManualFIDataSetEntity of business objects, one
' ProductContainer per ProductContainer row and one FI per FI row. LoadDatasetIntoCollection puts
' a new entity in the shared _entity field, then runs the two private loaders in order, each
' appending to a list on that field. The loaders therefore rely on _entity being set before they
' run. Checked columns map DBNull to Guid.Empty, String.Empty or Nothing; unchecked columns are
' copied directly.
Imports System.Exception
Imports System.Data
Imports TALMEBEX.Services.Base
Imports TALMEBEX.Services.ClinicServices.Datasets

''' <summary>
''' Copies ManualFIDataSet rows into a ManualFIDataSetEntity.
''' </summary>
Public Class ManualFIConvertor

    ''' <summary>
    ''' Shared by the public methods and both loaders; the loaders append to whatever instance this
    ''' holds when they run, and Entity exposes the same field.
    ''' </summary>
    Private _entity As ManualFIDataSetEntity
    Public Overridable Property Entity() As ManualFIDataSetEntity
        Get
            Return _entity
        End Get
        Set(ByVal value As ManualFIDataSetEntity)
            _entity = value
        End Set
    End Property

    ''' <summary>
    ''' Each call replaces Entity with a new instance. Rows are copied in table order, and an empty
    ''' table yields an empty list.
    ''' </summary>
    Public Overridable Function LoadDatasetIntoCollection(ByVal thisDataset As ManualFIDataSet) As ManualFIDataSetEntity
        ' Must come before both loaders, which add to _entity's lists; without it they would
        ' append to the previous call's entity, or throw if none exists yet.
        _entity = New ManualFIDataSetEntity
        ' A Nothing dataset throws NullReferenceException here, before any row is read.
        Dim tableProductContainer As ManualFIDataSet.ProductContainerDataTable = thisDataset.ProductContainer
        Call LoadProductContainer(tableProductContainer)
        Dim tableFI As ManualFIDataSet.FIDataTable = thisDataset.FI
        Call LoadFI(tableFI)
        Return _entity
    End Function

    Public Overridable Sub LoadCollectionIntoDataset(ByVal thisDataset As ManualFIDataSet, ByVal entity As ManualFIDataSetEntity)
        _entity = entity
    End Sub

    Private Sub LoadProductContainer(ByVal tableProductContainer As ManualFIDataSet.ProductContainerDataTable)
        Dim rowsProductContainer As DataRowCollection = tableProductContainer.Rows
        Dim rowProductContainer As ManualFIDataSet.ProductContainerRow
        ' DataRowCollection still contains rows in the Deleted state until AcceptChanges, and
        ' reading a column of such a row throws DeletedRowInaccessibleException, so the table must
        ' hold no pending deletions.
        For Each rowProductContainer In rowsProductContainer
            Dim o As New ProductContainer
            ' ID, ItemQt and FIDc are read unchecked, so these columns must never be DBNull or the
            ' load throws.
            o.ID = rowProductContainer.ID
            o.ItemQt = rowProductContainer.ItemQt
            o.FIDc = rowProductContainer.FIDc
            ' Typed-dataset accessors throw StrongTypingException on DBNull, hence each Is...Null
            ' check. A null key becomes Guid.Empty because the property is a non-nullable Guid.
            If rowProductContainer.IsOPCon_IDNull Then
                o.OPCon_ID = Guid.Empty
            Else
                o.OPCon_ID = rowProductContainer.OPCon_ID
            End If

            ' One item per row, in table order: a table with 3 rows yields 3 ProductContainer
            ' entries at indexes 0 to 2.
            _entity.ProductContainerList.Add(o)
        Next
    End Sub


    Private Sub LoadFI(ByVal tableFI As ManualFIDataSet.FIDataTable)
        Dim rowsFI As DataRowCollection = tableFI.Rows
        Dim rowFI As ManualFIDataSet.FIRow
        ' Same iteration rules as LoadProductContainer: rows are read in collection order and a
        ' deleted row throws on its first column read.
        For Each rowFI In rowsFI
            Dim o As New FI
            ' ID, FI_Nr, Cln_ID and SFI_ID are read with no null check, so DBNull in any of them
            ' throws StrongTypingException and stops the load partway, leaving earlier rows
            ' already in FIList.
            o.ID = rowFI.ID
            o.FI_Nr = rowFI.FI_Nr
            o.Cln_ID = rowFI.Cln_ID
            o.SFI_ID = rowFI.SFI_ID
            ' Optional vendor and part keys become Guid.Empty when null, so downstream code must
            ' treat Guid.Empty as no key rather than a real identifier.
            If rowFI.IsVend_IDNull Then
                o.Vend_ID = Guid.Empty
            Else
                o.Vend_ID = rowFI.Vend_ID
            End If
            If rowFI.IsPart_IDNull Then
                o.Part_ID = Guid.Empty
            Else
                o.Part_ID = rowFI.Part_ID
            End If
            ' Read unchecked, like the keys above.
            o.Stfp_ID = rowFI.Stfp_ID
            ' Nothing gives the property type's default. Null and that default are
            ' indistinguishable afterward unless the property is Nullable.
            If rowFI.IsCreateDtNull Then
                o.CreateDt = Nothing
            Else
                o.CreateDt = rowFI.CreateDt
            End If
            If rowFI.IsExpirationDtNull Then
                o.ExpirationDt = Nothing
            Else
                o.ExpirationDt = rowFI.ExpirationDt
            End If
            If rowFI.IsFirstUseDtNull Then
                o.FirstUseDt = Nothing
            Else
                o.FirstUseDt = rowFI.FirstUseDt
            End If
            If rowFI.IsLastUseDtNull Then
                o.LastUseDt = Nothing
            Else
                o.LastUseDt = rowFI.LastUseDt
            End If
            If rowFI.IsRedemptionDtNull Then
                o.RedemptionDt = Nothing
            Else
                o.RedemptionDt = rowFI.RedemptionDt
            End If
            If rowFI.IsRedemptionAmtNull Then
                ' If RedemptionAmt is a Decimal, a null amount arrives as 0, the same as a
                ' recorded zero redemption; the same applies to the other amount columns.
                o.RedemptionAmt = Nothing
            Else
                o.RedemptionAmt = rowFI.RedemptionAmt
            End If
            If rowFI.IsNotToExceedAmtNull Then
                o.NotToExceedAmt = Nothing
            Else
                o.NotToExceedAmt = rowFI.NotToExceedAmt
            End If
            If rowFI.IsAvgPriceAmtNull Then
                o.AvgPriceAmt = Nothing
            Else
                o.AvgPriceAmt = rowFI.AvgPriceAmt
            End If
            ' Null code columns become String.Empty. OriginalFINr and DBSource receive Nothing
            ' instead, so the two groups differ when empty.
            If rowFI.IsVoidReasonCdNull Then
                o.VoidReasonCd = String.Empty
            Else
                o.VoidReasonCd = rowFI.VoidReasonCd
            End If
            If rowFI.IsVoidDtNull Then
                o.VoidDt = Nothing
            Else
                o.VoidDt = rowFI.VoidDt
            End If
            ' These flag and counter columns are read without null checks; DBNull in any of them
            ' throws.
            o.ReissuedFIIn = rowFI.ReissuedFIIn
            o.ComplianceBuyIn = rowFI.ComplianceBuyIn
            o.BankExtractIn = rowFI.BankExtractIn
            o.BankExtractCtr = rowFI.BankExtractCtr
            If rowFI.IsBankExtractDtNull Then
                o.BankExtractDt = Nothing
            Else
                o.BankExtractDt = rowFI.BankExtractDt
            End If
            If rowFI.IsOriginalFINrNull Then
                o.OriginalFINr = Nothing
            Else
                o.OriginalFINr = rowFI.OriginalFINr
            End If
            o.MailedIn = rowFI.MailedIn
            If rowFI.IsBankRejectDtNull Then
                o.BankRejectDt = Nothing
            Else
                o.BankRejectDt = rowFI.BankRejectDt
            End If
            If rowFI.IsBankRejectCdNull Then
                o.BankRejectCd = String.Empty
            Else
                o.BankRejectCd = rowFI.BankRejectCd
            End If
            If rowFI.IsBankRejectAmtNull Then
                o.BankRejectAmt = Nothing
            Else
                o.BankRejectAmt = rowFI.BankRejectAmt
            End If
            If rowFI.IsBankPayRequestDtNull Then
                o.BankPayRequestDt = Nothing
            Else
                o.BankPayRequestDt = rowFI.BankPayRequestDt
            End If
            If rowFI.IsDBSourceNull Then
                o.DBSource = Nothing
            Else
                o.DBSource = rowFI.DBSource
            End If
            ' Read unchecked; DBNull throws.
            o.ReissuedToVendorIn = rowFI.ReissuedToVendorIn
            If rowFI.IsCheckMailedRsnCdNull Then
                o.CheckMailedRsnCd = String.Empty
            Else
                o.CheckMailedRsnCd = rowFI.CheckMailedRsnCd
            End If
            ' FISeqNr is read unchecked, so it must always have a value.
            o.FISeqNr = rowFI.FISeqNr
            If rowFI.IsProrationOverrideCdNull Then
                o.ProrationOverrideCd = String.Empty
            Else
                o.ProrationOverrideCd = rowFI.ProrationOverrideCd
            End If
            If rowFI.IsProrationCdNull Then
                o.ProrationCd = String.Empty
            Else
                o.ProrationCd = rowFI.ProrationCd
            End If
            ' Insert audit values are copied as stored; no timestamp is generated here.
            o.InsertStfpID = rowFI.InsertStfpID
            o.InsertDt = rowFI.InsertDt
            o.DirectShipIn = rowFI.DirectShipIn
            ' Null prescription-style key handled like Vend_ID and Part_ID: Guid.Empty stands for
            ' no value.
            If rowFI.IsPRX_IDNull Then
                o.PRX_ID = Guid.Empty
            Else
                o.PRX_ID = rowFI.PRX_ID
            End If
            If rowFI.IsRebateProcDtNull Then
                o.RebateProcDt = Nothing
            Else
                o.RebateProcDt = rowFI.RebateProcDt
            End If
            ' Last unchecked flag; the FI is added only after every column succeeds, so a throw
            ' here leaves this row out of FIList.
            o.CashValueVoucherIn = rowFI.CashValueVoucherIn

            _entity.FIList.Add(o)
        Next
    End Sub

End Class
