' Grades a table of contents and a Find setting. After load the selection moves to the first page,
' and after close Word is shut down. Mark1 checks the first table of contents' heading levels,
' page numbers, leader, field use and hyperlinks, plus the collection's Format. Mark2 reads the
' search text left in the selection's Find object.
Imports Microsoft.Office.Interop

Public Class Q4_11
    Inherits clsWordQuest

    Public Overrides Sub AfterLoad()
        ' Places the selection on page 1 before the base class's AfterLoad runs.
        _Word.App.Selection.GoTo(Word.WdGoToItem.wdGoToPage, Word.WdGoToDirection.wdGoToFirst, 1)
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub AfterClose()
        ' Closes the Office application before the base class's own AfterClose logic runs.
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub


    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult

        Try
            With _Word.App.ActiveDocument.TablesOfContents
                r.AddResult(.Item(1).IncludePageNumbers)
                r.AddResult(.Item(1).LowerHeadingLevel = 3)
                r.AddResult(.Item(1).UpperHeadingLevel = 1)
                r.AddResult(.Item(1).TabLeader = Word.WdTabLeader.wdTabLeaderMiddleDot)
                r.AddResult(Not .Item(1).UseFields)
                r.AddResult(.Item(1).UseHeadingStyles)
                r.AddResult(.Item(1).UseHyperlinks)
                r.AddResult(.Format = Word.WdTocFormat.wdTOCTemplate)
            End With

        Catch ex As Exception
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult

        Try
            With _Word.App.Selection
                ' Selection.Find keeps the text of the most recent search, so this passes only if
                ' that search used the expected word.
                r.AddResult(clsOfficeQuest.CompStr(.Find.Text, "ウイルス"))
            End With

        Catch ex As Exception
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function
End Class
