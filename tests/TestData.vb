Imports System.Data
Imports System.IO
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.Base.BusinessObjects

''' <summary>
''' Fills typed DataSets the way a calling service does, walks the entities that the convertors
''' build, and sends objects through DataContractSerializer.
''' </summary>
Module TestData

    Public ReadOnly Stamp As New DateTimeOffset(2024, 3, 5, 10, 30, 0, TimeSpan.FromHours(-5))

    ''' <summary>Read on load but not written by the save, as the convertors are written.</summary>
    Public ReadOnly NotWritten As String() = {"SFIFoodItem", "FIFoodItem", "AppointmentHistoryReadOnly", "ARFD4", "ARFE2",
        "Breastfeeding", "IncomeFamily.CardNr", "EBTAdjustmentTransaction.UniqueNr", "EBTRemoteIssuance.RemoteRefNr",
        "EBTUniqueIssuance.UniqueIssuanceNr", "InsertDt", "ModifyDt"}

    Public Function IsNotWritten(name As String) As Boolean
        Return NotWritten.Contains(name, StringComparer.OrdinalIgnoreCase)
    End Function

    ''' <summary>A value of the type that differs with seed; Guids differ on every call unless fixed is set.</summary>
    Public Function SampleValue(type As Type, seed As Integer, Optional fixed As Boolean = False) As Object
        Select Case type
            Case GetType(Guid) : Return If(fixed, New Guid(seed, 7, 7, New Byte(7) {}), Guid.NewGuid())
            Case GetType(String) : Return "S" & seed
            Case GetType(Boolean) : Return seed Mod 2 = 1
            Case GetType(DateTime) : Return Stamp.DateTime.AddMinutes(seed)
            Case GetType(DateTimeOffset) : Return Stamp.AddMinutes(seed)
            Case GetType(Byte()) : Return New Byte() {1, CByte(seed Mod 200)}
            Case Else : Return Convert.ChangeType(seed Mod 200 + 1, type)
        End Select
    End Function

    ''' <summary>Adds a row whose every column holds a value, then sets the given column/value pairs (Nothing for null).</summary>
    Public Function AddRow(table As DataTable, ParamArray pairs() As Object) As DataRow
        Dim row = table.NewRow()
        For Each col As DataColumn In table.Columns
            row(col) = SampleValue(col.DataType, table.Rows.Count * 100 + col.Ordinal)
        Next
        For i = 0 To pairs.Length - 1 Step 2
            row(CStr(pairs(i))) = If(pairs(i + 1), DBNull.Value)
        Next
        table.Rows.Add(row)
        Return row
    End Function

    ''' <summary>count rows in every table, the n-th child row pointing at the n-th parent row.</summary>
    Public Function RowsEach(Of T As {DataSet, New})(count As Integer) As T
        Return CType(RowsEach(GetType(T), count), T)
    End Function

    Public Function RowsEach(type As Type, count As Integer) As DataSet
        Dim ds = CType(Activator.CreateInstance(type), DataSet)
        For Each table As DataTable In ds.Tables
            For i = 1 To count : AddRow(table) : Next
        Next
        For Each rel As DataRelation In ds.Relations
            For i = 0 To count - 1
                rel.ChildTable.Rows(i)(rel.ChildColumns(0)) = rel.ParentTable.Rows(i)(rel.ParentColumns(0))
            Next
        Next
        ds.AcceptChanges()
        Return ds
    End Function

    ''' <summary>A copy of ds whose columns other than ID and the relations' keys hold other values.</summary>
    Public Function Altered(ds As DataSet) As DataSet
        Dim copy = ds.Copy()
        Dim keys = ds.Relations.Cast(Of DataRelation)().Select(Function(r) r.ChildTable.TableName & "." & r.ChildColumns(0).ColumnName).ToList()
        For Each table As DataTable In copy.Tables
            For Each row As DataRow In table.Rows
                For Each col As DataColumn In table.Columns
                    If col.ColumnName <> "ID" AndAlso Not keys.Contains(table.TableName & "." & col.ColumnName) Then row(col) = SampleValue(col.DataType, 99 + col.Ordinal)
                Next
            Next
        Next
        copy.AcceptChanges()
        Return copy
    End Function

    ''' <summary>Columns of expected whose value actual does not hold, leaving out what the save does not write.</summary>
    Public Function Differences(expected As DataSet, actual As DataSet) As String
        Dim found As New List(Of String)
        For Each table As DataTable In expected.Tables
            If IsNotWritten(table.TableName) Then Continue For
            Dim other = actual.Tables(table.TableName)
            If other.Rows.Count <> table.Rows.Count Then found.Add(table.TableName & " has " & other.Rows.Count & " rows") : Continue For
            For i = 0 To table.Rows.Count - 1
                For Each col As DataColumn In table.Columns
                    If IsNotWritten(col.ColumnName) OrElse IsNotWritten(table.TableName & "." & col.ColumnName) Then Continue For
                    If Not Object.Equals(table.Rows(i)(col), other.Rows(i)(col.ColumnName)) Then found.Add(table.TableName & "." & col.ColumnName)
                Next
            Next
        Next
        Return String.Join(", ", found)
    End Function

    ''' <summary>A live list of an entity or business object, with its DeletedList twin.</summary>
    Public Class ListInfo
        Public Items As IList
        Public Deleted As IList
        Public Depth As Integer
    End Class

    ''' <summary>Every live list reachable from obj, parents before children.</summary>
    Public Function Lists(obj As Object, Optional depth As Integer = 1) As List(Of ListInfo)
        Dim found As New List(Of ListInfo)
        For Each p In obj.GetType().GetProperties()
            If Not p.Name.EndsWith("List") OrElse p.Name.EndsWith("DeletedList") Then Continue For
            Dim items = TryCast(p.GetValue(obj), IList)
            If items Is Nothing Then Continue For
            Dim twin = obj.GetType().GetProperty(p.Name.Substring(0, p.Name.Length - 4) & "DeletedList")
            found.Add(New ListInfo With {.Items = items, .Depth = depth, .Deleted = If(twin Is Nothing, Nothing, CType(twin.GetValue(obj), IList))})
            For Each item In items
                If TypeOf item Is WICBusinessObject Then found.AddRange(Lists(item, depth + 1))
            Next
        Next
        Return found
    End Function

    ''' <summary>Every business object reachable from obj through its live lists.</summary>
    Public Function Objects(obj As Object) As List(Of WICBusinessObject)
        Return Lists(obj).SelectMany(Function(l) l.Items.OfType(Of WICBusinessObject)()).ToList()
    End Function

    Public Sub Flag(entity As Object, isNew As Boolean, isChanged As Boolean)
        For Each o In Objects(entity)
            o.isNew = isNew
            o.isChanged = isChanged
        Next
    End Sub

    ''' <summary>Columns of the rows whose value the same-named property of the loaded object does not hold.</summary>
    Public Function LoadDifferences(ds As DataSet, entity As Object) As String
        Dim found As New List(Of String)
        Dim objs = Objects(entity)
        For Each table As DataTable In ds.Tables
            Dim items = objs.Where(Function(o) o.GetType().Name = table.TableName OrElse ds.Tables.Count = 1).ToList()
            If items.Count <> table.Rows.Count Then found.Add(table.TableName & " loaded " & items.Count) : Continue For
            For i = 0 To items.Count - 1
                For Each col As DataColumn In table.Columns
                    Dim p = items(i).GetType().GetProperty(col.ColumnName, Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
                    Dim value = p?.GetValue(items(i))
                    If value Is Nothing OrElse Not (Object.Equals(table.Rows(i)(col), value) OrElse table.Rows(i)(col).ToString() = value.ToString()) Then found.Add(table.TableName & "." & col.ColumnName)
                Next
            Next
        Next
        Return String.Join(", ", found)
    End Function

    Public Function RoundTrip(type As Type, obj As Object) As Object
        Dim serializer As New DataContractSerializer(type)
        Using stream As New MemoryStream()
            serializer.WriteObject(stream, obj)
            stream.Position = 0
            Return serializer.ReadObject(stream)
        End Using
    End Function

End Module
