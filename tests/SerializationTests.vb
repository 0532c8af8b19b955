' Fills every concrete DataContract class in the business-object assembly with values derived from
' member names, sends it through DataContractSerializer and checks each value on the copy. Fill
' and Check walk the same members: those marked DataMember that have a setter. Both recurse into a
' single list item whenever that item is a class other than String. Expected returns the same
' value on both walks, because it seeds SampleValue with the sum of the name's character codes and
' asks for fixed Guids.
Imports System.Reflection
Imports System.Runtime.Serialization
Imports TALMEBEX.Services.ClinicServices.BusinessObjects
Imports Xunit

''' <summary>Job 10: every DataContract class travels through DataContractSerializer with its values and lists.</summary>
Public Class SerializationTests

    ''' <summary>The value each member gets, derived from its name so that it can be worked out again.</summary>
    Private Shared Function Expected(p As PropertyInfo) As Object
        Dim type = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
        ' Exception and Object members get Nothing on both sides, so only their round trip as
        ' Nothing is checked.
        If type Is GetType(Exception) OrElse type Is GetType(Object) Then Return Nothing
        ' For a member named ID the seed is 73 + 68 = 141. A String member gets "S141", and an
        ' Integer gets 141 Mod 200 + 1 = 142.
        Return SampleValue(type, p.Name.Sum(Function(c) AscW(c)), fixed:=True)
    End Function

    Private Shared Function Members(type As Type) As IEnumerable(Of PropertyInfo)
        Return type.GetProperties().Where(Function(p) p.IsDefined(GetType(DataMemberAttribute), True) AndAlso p.CanWrite)
    End Function

    Private Shared Function IsList(p As PropertyInfo) As Boolean
        Return p.PropertyType.IsGenericType AndAlso GetType(IList).IsAssignableFrom(p.PropertyType)
    End Function

    ''' <summary>A list item that is a business object, filled and checked member by member.</summary>
    Private Shared Function IsObject(type As Type) As Boolean
        Return type.IsClass AndAlso type IsNot GetType(String)
    End Function

    Private Shared Sub Fill(obj As Object)
        For Each p In Members(obj.GetType())
            If IsList(p) Then
                Dim list = CType(Activator.CreateInstance(p.PropertyType), IList)
                Dim itemType = p.PropertyType.GetGenericArguments()(0)
                ' Each list holds exactly one item, which Check later requires with Assert.Single;
                ' a value item uses seed 1.
                Dim item = If(IsObject(itemType), Activator.CreateInstance(itemType), SampleValue(itemType, 1, fixed:=True))
                If IsObject(itemType) Then Fill(item)
                list.Add(item)
                p.SetValue(obj, list)
            Else
                p.SetValue(obj, Expected(p))
            End If
        Next
    End Sub

    Private Shared Sub Check(obj As Object, path As String)
        For Each p In Members(obj.GetType())
            Dim value = p.GetValue(obj)
            If IsList(p) Then
                Dim item = Assert.Single(CType(value, IList))
                If IsObject(item.GetType()) Then Check(item, path & "." & p.Name)
            ElseIf TypeOf value Is Byte() Then
                ' Byte arrays are compared element by element, since Object.Equals on arrays
                ' compares references.
                Assert.Equal(CType(Expected(p), Byte()), CType(value, Byte()))
            Else
                Assert.True(Object.Equals(Expected(p), value), path & "." & p.Name)
            End If
        Next
    End Sub

    <Fact>
    Public Sub EveryDataContractClassRoundTripsWithItsMembersAndLists()
        Dim types = GetType(Participant).Assembly.GetTypes().Where(Function(t) t.IsDefined(GetType(DataContractAttribute), False) AndAlso Not t.IsGenericTypeDefinition).ToList()
        ' The count guard stops an assembly scan that finds no classes from passing without
        ' checking anything.
        Assert.True(types.Count > 100)
        For Each type In types
            Dim obj = Activator.CreateInstance(type)
            Fill(obj)
            Check(RoundTrip(type, obj), type.Name)
        Next
    End Sub

End Class
