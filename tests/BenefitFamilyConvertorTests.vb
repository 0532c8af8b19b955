Imports System.Data
Imports TALMEBEX.Services.ClinicServices.BusinessObjects
Imports TALMEBEX.Services.ClinicServices.Datasets
Imports Xunit

Public Class BenefitFamilyConvertorTests

    <Fact>
    Public Sub Scratch()
        Dim ds = OneRowEach(Of BenefitFamilyDataset)()
        Dim entity = New BenefitFamilyConvertor().LoadDatasetIntoCollection(ds)
        Dim counts = Objects(entity).GroupBy(Function(o) o.GetType().Name).ToDictionary(Function(g) g.Key, Function(g) g.Count())
        Dim report As New List(Of String)
        For Each t As DataTable In ds.Tables
            Dim c = If(counts.ContainsKey(t.TableName), counts(t.TableName), 0)
            If c <> 1 Then report.Add(t.TableName & "=" & c)
        Next
        For Each k In counts.Keys
            If Not ds.Tables.Contains(k) Then report.Add("class " & k)
        Next
        Assert.Equal("", String.Join(", ", report))
    End Sub

End Class
