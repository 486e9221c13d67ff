' Stand-in for Word's object model: tables, rows, columns and cells.
Namespace Microsoft.Office.Interop.Word

    Public Class Tables
        Inherits WordCollection(Of Table)
    End Class

    ''' <summary>
    ''' A table holds its cells in its rows (Rows(r).Cells, which may differ in count after a merge
    ''' or split) and its columns' widths in Columns. Cell(r, c) is Rows(r).Cells(c);
    ''' Columns(c).Cells(r) is the same cell; Range.Cells is every row's cells in order.
    ''' </summary>
    Public Class Table
        Public ReadOnly Rows As New Rows
        Public ReadOnly Columns As Columns
        Public ReadOnly Range As New Range
        Public Property Borders As New Borders

        Public Sub New()
            Columns = New Columns(Me)
            Range._Table = Me
        End Sub

        Public Function Cell(ByVal Row As Integer, ByVal Column As Integer) As Cell
            Return Rows(Row).Cells(Column)
        End Function
    End Class

    Public Class Rows
        Inherits WordCollection(Of Row)
    End Class

    Public Class Row
        Public Property Cells As New Cells
        Public Property Height As Single
    End Class

    Public Class Columns
        Inherits WordCollection(Of Column)

        Private ReadOnly _Table As Table

        Public Sub New(ByVal table As Table)
            _Table = table
        End Sub

        Default Public Overrides ReadOnly Property Item(ByVal Index As Object) As Column
            Get
                Dim c As Column = MyBase.Item(Index)
                c._Table = _Table
                c._Index = CInt(Index)
                Return c
            End Get
        End Property
    End Class

    Public Class Column
        Friend _Table As Table
        Friend _Index As Integer

        Public Property Width As Single

        ''' <summary>Row k's cell at this column's position, for each row that has one.</summary>
        Public ReadOnly Property Cells() As Cells
            Get
                Dim all As New Cells
                If _Table IsNot Nothing Then
                    For Each r As Row In _Table.Rows
                        If r.Cells.Count >= _Index Then
                            all.List.Add(r.Cells(_Index))
                        End If
                    Next
                End If
                Return all
            End Get
        End Property
    End Class

    Public Class Cells
        Inherits WordCollection(Of Cell)
    End Class

    Public Class Cell
        Public Property Range As New Range
        Public Property Borders As New Borders
        Public Property Width As Single
        Public Property PreferredWidth As Single
        Public Property PreferredWidthType As WdPreferredWidthType
    End Class

End Namespace
