' Marks a table of contents and a footnote. Find options are cleared after load and again before
' close, ahead of the base hooks. Mark2 reads the first table of contents plus the collection-wide
' format. Mark3 checks the browse target and the text around and inside the single footnote.
Imports Word = Microsoft.Office.Interop.Word

Public Class Q5_17
    Inherits clsWordQuest

    Public Overrides Sub AfterLoad()
        clsWordQuest.ClearFindOption(_Word.App)

        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub BeforeClose()
        clsWordQuest.ClearFindOption(_Word.App)

        MyBase.BeforeClose()
    End Sub


    ' 目次の設定 ページ番号は表示し右揃え、リーダーは実線、目次タブは挿入しない
    Protected Overrides Function Mark2() As Boolean
        Dim aryResult As New clsResult

        Try
            Dim toc As Word.TablesOfContents

            ' If there is no table of contents, Item(1) throws and the Catch records False.
            toc = _Word.App.ActiveDocument.TablesOfContents
            aryResult.AddResult(toc.Item(1).IncludePageNumbers)
            aryResult.AddResult(toc.Item(1).LowerHeadingLevel = 3)
            aryResult.AddResult(toc.Item(1).UpperHeadingLevel = 1)
            aryResult.AddResult(toc.Item(1).TabLeader = Word.WdTabLeader.wdTabLeaderLines)
            ' UseFields must be off, so entries come only from heading styles 1 to 3 and not from
            ' TC fields.
            aryResult.AddResult(Not toc.Item(1).UseFields)
            aryResult.AddResult(toc.Item(1).UseHeadingStyles)
            aryResult.AddResult(toc.Item(1).UseHyperlinks)
            aryResult.AddResult(toc.Format = Word.WdTocFormat.wdTOCDistinctive)
            aryResult.AddResult(toc.Item(1).Range.Start = 159)
        Catch ex As Exception
            aryResult.AddResult(False)
        End Try

        Return aryResult.IsRight
    End Function

    ' 脚注
    Protected Overrides Function Mark3() As Boolean
        Dim aryResult As New clsResult

        Try
            aryResult.AddResult(_Word.App.Browser.Target = Word.WdBrowseTarget.wdBrowseFootnote)

            ' Zero or several footnotes fail at once, so Footnotes(1) is always the only footnote.
            If _Word.App.ActiveDocument.Footnotes.Count = 1 Then
                Dim intFtnPnt As Integer

                intFtnPnt = _Word.App.ActiveDocument.Footnotes(1).Reference.Start
                ' Reads the three characters just before the reference mark. For example, a mark
                ' at 100 gives range 97 to 100, which must be the annotated word.
                aryResult.AddResult(clsOfficeQuest.CompStr(_Word.App.ActiveDocument.Range(intFtnPnt - 3, intFtnPnt).Text, "とり目"))
                aryResult.AddResult(clsOfficeQuest.CompStr(_Word.App.ActiveDocument.Footnotes(1).Range.Text, "網膜に異常が出て、暗い場所で物が見えにくくなる病気"))


            Else
                aryResult.AddResult(False)
            End If

        Catch ex As Exception
            aryResult.AddResult(False)
        End Try

        Return aryResult.IsRight
    End Function

End Class
