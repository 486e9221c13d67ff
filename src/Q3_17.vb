' Grades a table-of-contents exercise. AfterOpen hides the Clip Art pane, then saves and clears
' the clip search string. BeforeClose puts the saved string back, and AfterClose shuts Office down
' through CloseOffice before the base hook. Mark1 checks that page numbers are not right-aligned
' and that, of the three contents styles, only level 2 carries one specific font color.
Imports Microsoft.Office.Interop

Public Class Q3_17
    Inherits clsWordQuest

    Private _TmpClipSearchString As String

    Public Overrides Sub AfterOpen()
        _Word.App.CommandBars.Item("Clip Art").Visible = False
        ' The saved value is written back in BeforeClose, so AfterOpen must run first or an unset
        ' string is restored.
        _TmpClipSearchString = GetClipSearchString()
        SetClipSearchString("")
        MyBase.AfterOpen()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.CommandBars.Item("Clip Art").Visible = False
        SetClipSearchString(_TmpClipSearchString)
        MyBase.BeforeClose()
    End Sub

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            Dim tableOfContents As Word.TablesOfContents = _Word.App.ActiveDocument.TablesOfContents
            'ページ番号を右揃えにしない
            Result.AddResult(Not tableOfContents.Item(1).RightAlignPageNumbers)

            ' Styles are matched by their Japanese local names for contents levels 1 to 3; a style
            ' missing under that name adds no check at all.
            For Each Style As Word.Style In _Word.App.ActiveDocument.Styles
                Select Case Style.NameLocal
                    Case "目次 1"
                        Result.AddResult(Not Style.Font.Color = -738131969)
                    Case "目次 2"
                        Result.AddResult(Style.Font.Color = -738131969)
                    Case "目次 3"
                        Result.AddResult(Not Style.Font.Color = -738131969)
                End Select
            Next

        Catch Ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function


End Class
