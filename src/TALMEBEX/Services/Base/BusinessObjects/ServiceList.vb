Imports System.Runtime.Serialization

Namespace Global.TALMEBEX.Services.Base.BusinessObjects

    ''' <summary>
    ''' The list type of every entity and child list; it travels as a collection contract.
    ''' </summary>
    <CollectionDataContract()> _
    Public Class ServiceList(Of T)
        Inherits List(Of T)

    End Class

End Namespace
