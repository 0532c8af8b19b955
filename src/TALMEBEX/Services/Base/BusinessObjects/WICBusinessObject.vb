Imports System.Runtime.Serialization

Namespace Global.TALMEBEX.Services.Base.BusinessObjects

    ''' <summary>
    ''' The DataContract base of every business object. Its data members are written before the
    ''' derived class's members. The convertors' save code reads isNew and isChanged to choose
    ''' between adding, updating and leaving a row.
    ''' </summary>
    <DataContract()> _
    Public Class WICBusinessObject

        Private _isNew As Boolean
        Private _isChanged As Boolean

        <DataMember()> _
        Public Overridable Property isNew() As Boolean
            Get
                Return _isNew
            End Get
            Set(ByVal value As Boolean)
                _isNew = value
            End Set
        End Property

        <DataMember()> _
        Public Overridable Property isChanged() As Boolean
            Get
                Return _isChanged
            End Get
            Set(ByVal value As Boolean)
                _isChanged = value
            End Set
        End Property

    End Class

End Namespace
