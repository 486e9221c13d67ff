' Stand-in for Word's object model: Range, with its fields, inline shapes and footnote options.
Namespace Microsoft.Office.Interop.Word

    ''' <summary>
    ''' A stretch of a story. A test sets Text, Start and End and the formatting. A range that
    ''' Document.Range(start, end) made reads its Text from the document's text by position until
    ''' its own Text is set; a table's Range lists the table's cells (its rows' cells in order).
    ''' </summary>
    Public Class Range
        Friend _Story As Range
        Friend _Table As Table
        Private _Text As String
        Private ReadOnly _Cells As New Cells

        Public Property Start As Integer
        Public Property [End] As Integer
        Public Property StoryLength As Integer
        Public Property Bold As Integer
        Public Property Underline As WdUnderline
        Public Property [Case] As Integer
        Public Property Font As New Font
        Public Property ParagraphFormat As New ParagraphFormat
        Public Property ListFormat As New ListFormat
        Public Property FootnoteOptions As New FootnoteOptions
        Public Property Paragraphs As New Paragraphs
        Public Property ListParagraphs As New ListParagraphs
        Public Property InlineShapes As New InlineShapes
        Public Property Tables As New Tables
        Public Property Fields As New Fields
        Public Property Sections As New Sections

        Public Property Text() As String
            Get
                If _Text IsNot Nothing Then
                    Return _Text
                End If
                If _Story IsNot Nothing Then
                    Dim all As String = _Story.Text
                    Dim s As Integer = Math.Max(0, Math.Min(Start, all.Length))
                    Dim e As Integer = Math.Max(s, Math.Min([End], all.Length))
                    Return all.Substring(s, e - s)
                End If
                Return ""
            End Get
            Set(ByVal value As String)
                _Text = value
            End Set
        End Property

        Public ReadOnly Property Cells() As Cells
            Get
                If _Table Is Nothing Then
                    Return _Cells
                End If
                Dim all As New Cells
                For Each r As Row In _Table.Rows
                    all.List.AddRange(r.Cells.List)
                Next
                Return all
            End Get
        End Property

        ''' <summary>Empties the range: its Text becomes "" and End moves to Start.</summary>
        Public Sub Delete()
            Text = ""
            [End] = Start
        End Sub
    End Class

    Public Class Fields
        Inherits WordCollection(Of Field)
    End Class

    Public Class Field
        Public Property Type As WdFieldType
        Public Property Code As New Range
    End Class

    Public Class InlineShapes
        Inherits WordCollection(Of InlineShape)
    End Class

    Public Class InlineShape
        Private _Range As Range
        Public Property IsPictureBullet As Boolean

        ' Made on first use: a Range holds a ListFormat, whose ListPictureBullet is an InlineShape.
        Public Property Range() As Range
            Get
                If _Range Is Nothing Then
                    _Range = New Range
                End If
                Return _Range
            End Get
            Set(ByVal value As Range)
                _Range = value
            End Set
        End Property
    End Class

    Public Class FootnoteOptions
        Public Property NumberStyle As WdNoteNumberStyle
    End Class

End Namespace
