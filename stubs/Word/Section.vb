' Stand-in for Word's object model: sections, headers and footers, page numbers and page setup.
Namespace Microsoft.Office.Interop.Word

    ''' <summary>
    ''' A document's sections (a document starts with one) or a range's. Sections.PageSetup is held
    ''' apart from each Section's PageSetup.
    ''' </summary>
    Public Class Sections
        Inherits WordCollection(Of Section)

        Public Property PageSetup As New PageSetup
    End Class

    Public Class Section
        Public Property Range As New Range
        Public Property PageSetup As New PageSetup
        Public Property Borders As New Borders
        Public Property Headers As New HeadersFooters
        Public Property Footers As New HeadersFooters
    End Class

    ''' <summary>Word's three headers (or footers): primary, first page, even pages, in that order.</summary>
    Public Class HeadersFooters
        Inherits WordCollection(Of HeaderFooter)

        Public Sub New()
            For i As Integer = 1 To 3
                List.Add(New HeaderFooter)
            Next
        End Sub
    End Class

    Public Class HeaderFooter
        Public Property Range As New Range
        Public Property PageNumbers As New PageNumbers
    End Class

    Public Class PageNumbers
        Inherits WordCollection(Of PageNumber)

        Public Property StartingNumber As Integer
        Public Property ShowFirstPageNumber As Boolean = True
        Public Property NumberStyle As WdPageNumberStyle = WdPageNumberStyle.wdPageNumberStyleArabic
    End Class

    Public Class PageNumber
    End Class

    ''' <summary>Margins and distances in points; one text column, as in Word.</summary>
    Public Class PageSetup
        Public Property TopMargin As Single
        Public Property BottomMargin As Single
        Public Property LeftMargin As Single
        Public Property RightMargin As Single
        Public Property HeaderDistance As Single
        Public Property FooterDistance As Single
        Public Property DifferentFirstPageHeaderFooter As Integer
        Public Property SectionStart As WdSectionStart = WdSectionStart.wdSectionNewPage
        Public Property TextColumns As New TextColumns
    End Class

    Public Class TextColumns
        Inherits WordCollection(Of TextColumn)

        Public Sub New()
            List.Add(New TextColumn)
        End Sub
    End Class

    Public Class TextColumn
        Public Property Width As Single
    End Class

End Namespace
