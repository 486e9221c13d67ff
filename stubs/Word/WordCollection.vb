' Stand-in for Word's object model: the base of its collections. Plain state; items count from 1.
Namespace Microsoft.Office.Interop.Word

    Public Class WordCollection(Of T)
        Implements IEnumerable

        Public ReadOnly List As New List(Of T)

        Default Public Overridable ReadOnly Property Item(ByVal Index As Object) As T
            Get
                Return List(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

End Namespace
