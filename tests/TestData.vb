Imports System.Data
Imports System.IO
Imports System.Reflection
Imports System.Runtime.Serialization

''' <summary>
''' Builds typed DataSets the way a calling service fills them, walks loaded entities, and sends
''' objects through DataContractSerializer.
''' </summary>
Module TestData

    Public ReadOnly Stamp As New DateTimeOffset(2024, 3, 5, 10, 30, 0, TimeSpan.FromHours(-5))

    ''' <summary>Adds a row with every column holding a value of its type, then the given column/value pairs.</summary>
    Public Function AddRow(table As DataTable, ParamArray pairs() As Object) As DataRow
        Dim row = table.NewRow()
        Dim n = table.Rows.Count + 1
        For Each col As DataColumn In table.Columns
            row(col) = SampleValue(col.DataType, n)
        Next
        For i = 0 To pairs.Length - 1 Step 2
            row(CStr(pairs(i))) = If(pairs(i + 1), DBNull.Value)
        Next
        table.Rows.Add(row)
        Return row
    End Function

    Public Function SampleValue(type As Type, n As Integer) As Object
        Select Case type
            Case GetType(Guid) : Return Guid.NewGuid()
            Case GetType(String) : Return "S" & n
            Case GetType(Boolean) : Return True
            Case GetType(DateTime) : Return Stamp.DateTime.AddDays(n)
            Case GetType(DateTimeOffset) : Return Stamp.AddDays(n)
            Case GetType(Byte()) : Return New Byte() {1, CByte(n)}
            Case Else : Return Convert.ChangeType(n + 1, type)
        End Select
    End Function

    ''' <summary>One row in every table, each child row pointing at its parent through the relations.</summary>
    Public Function OneRowEach(Of T As {DataSet, New})() As T
        Dim ds As New T()
        For Each table As DataTable In ds.Tables
            AddRow(table)
        Next
        For Each rel As DataRelation In ds.Relations
            rel.ChildTable.Rows(0)(rel.ChildColumns(0)) = rel.ParentTable.Rows(0)(rel.ParentColumns(0))
        Next
        ds.AcceptChanges()
        Return ds
    End Function

    ''' <summary>A list of an entity or business object, with its DeletedList twin and depth.</summary>
    Public Class ListInfo
        Public Owner As Object
        Public Name As String
        Public Items As IList
        Public Deleted As IList
        Public Depth As Integer
    End Class

    ''' <summary>Every live list reachable from obj, parents before children.</summary>
    Public Function Lists(obj As Object, Optional depth As Integer = 1) As List(Of ListInfo)
        Dim found As New List(Of ListInfo)
        For Each p In obj.GetType().GetProperties()
            If p.GetIndexParameters().Length > 0 OrElse Not p.Name.EndsWith("List") OrElse p.Name.EndsWith("DeletedList") Then Continue For
            Dim items = TryCast(p.GetValue(obj), IList)
            If items Is Nothing Then Continue For
            Dim twin = obj.GetType().GetProperty(p.Name.Substring(0, p.Name.Length - 4) & "DeletedList")
            found.Add(New ListInfo With {.Owner = obj, .Name = p.Name, .Items = items, .Depth = depth,
                                         .Deleted = If(twin Is Nothing, Nothing, CType(twin.GetValue(obj), IList))})
            For Each item In items
                If TypeOf item Is TALMEBEX.Services.Base.BusinessObjects.WICBusinessObject Then found.AddRange(Lists(item, depth + 1))
            Next
        Next
        Return found
    End Function

    ''' <summary>Every business object reachable from obj through its live lists.</summary>
    Public Function Objects(obj As Object) As List(Of Object)
        Return Lists(obj).SelectMany(Function(l) l.Items.Cast(Of Object)()).ToList()
    End Function

    Public Function RoundTrip(Of T)(obj As T) As T
        Dim serializer As New DataContractSerializer(GetType(T))
        Using stream As New MemoryStream()
            serializer.WriteObject(stream, obj)
            stream.Position = 0
            Return CType(serializer.ReadObject(stream), T)
        End Using
    End Function

End Module
