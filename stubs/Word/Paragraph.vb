' Stand-in for Word's object model: paragraphs, paragraph formatting and list formatting.
Namespace Microsoft.Office.Interop.Word

    Public Class Paragraphs
        Inherits WordCollection(Of Paragraph)

        Public Property Alignment As WdParagraphAlignment

        ''' <summary>Appends an empty paragraph and returns it.</summary>
        Public Function Add(Optional ByVal Range As Object = Nothing) As Paragraph
            Dim p As New Paragraph
            List.Add(p)
            Return p
        End Function
    End Class

    ''' <summary>
    ''' One paragraph. KeepTogether and KeepWithNext are Word's Integers (-1 on, 0 off); indents
    ''' and spacing are in points (Single), the line units in lines.
    ''' </summary>
    Public Class Paragraph
        Public Property Range As New Range
        Public Property Borders As New Borders
        Public Property Alignment As WdParagraphAlignment
        Public Property LineSpacing As Single = 12
        Public Property LineSpacingRule As WdLineSpacing = WdLineSpacing.wdLineSpaceSingle
        Public Property LineUnitBefore As Single
        Public Property LineUnitAfter As Single
        Public Property SpaceAfter As Single
        Public Property FirstLineIndent As Single
        Public Property LeftIndent As Single
        Public Property CharacterUnitFirstLineIndent As Single
        Public Property KeepTogether As Integer
        Public Property KeepWithNext As Integer
        Public Property OutlineLevel As WdOutlineLevel = WdOutlineLevel.wdOutlineLevelBodyText
    End Class

    Public Class ListParagraphs
        Inherits WordCollection(Of Paragraph)
    End Class

    Public Class ParagraphFormat
        Public Property Alignment As WdParagraphAlignment
        Public Property TabStops As New TabStops
    End Class

    Public Class TabStops
        Inherits WordCollection(Of TabStop)
    End Class

    Public Class TabStop
    End Class

    ''' <summary>A range's list formatting: no list (wdListNoNumbering, level 1) until a test sets it.</summary>
    Public Class ListFormat
        Public Property ListString As String = ""
        Public Property ListType As WdListType = WdListType.wdListNoNumbering
        Public Property ListValue As Integer
        Public Property ListLevelNumber As Integer = 1
        Public Property SingleList As Boolean
        Public Property SingleListTemplate As Boolean
        Public Property ListPictureBullet As New InlineShape
        Public Property ListTemplate As New ListTemplate
    End Class

    Public Class ListTemplate
        Public Property ListLevels As New ListLevels
    End Class

    ''' <summary>A list template's nine levels, as in Word.</summary>
    Public Class ListLevels
        Inherits WordCollection(Of ListLevel)

        Public Sub New()
            For i As Integer = 1 To 9
                List.Add(New ListLevel)
            Next
        End Sub
    End Class

    Public Class ListLevel
        Public Property Alignment As WdListLevelAlignment
        Public Property Font As New Font
    End Class

End Namespace
