' Grades a page break and a table of contents. Mark1 finds the heading paragraph, checks the three
' paragraphs before it, and checks that the document still has one section. Mark2 reads the first
' table of contents' options and the document's TOC format, then checks the texts of paragraphs 8
' and 9.
Imports Microsoft.Office.Interop.Word
Imports Word = Microsoft.Office.Interop.Word


Public Class Q3_10
    Inherits clsWordQuest

#Region "マーク1"
    Protected Overrides Function Mark1() As Boolean

        Dim res As New clsResult
        Dim tDoc As Word.Document
        Dim i As Integer
        Dim headingIndex As Integer
        Try

            tDoc = _Word.App.ActiveDocument
            headingIndex = 0

            ' Finds the first paragraph matching the heading. headingIndex stays 0 when the heading
            ' is absent.
            For i = 1 To tDoc.Paragraphs.Count
                If CompStr(tDoc.Paragraphs(i).Range.Text, "◆受信した電子メール") Then
                    headingIndex = i
                    Exit For
                End If
            Next

            ' The headingIndex - 3 lookup needs an index of at least 4. A value below 32 fails
            ' without reading those paragraphs.
            If headingIndex >= 32 Then
                '改ページの確認
                Dim tmp() As Byte
                res.AddResult(CompStr(tDoc.Paragraphs(headingIndex - 3).Range.Text, "メールソフトによっては、HTML形式のメッセージが送受信できるものとそうでないものがあります。HTML形式の電子メールを送信する場合は、相手に確認をとってから送信しましょう。"))
                res.AddResult(CompStr(tDoc.Paragraphs(headingIndex - 2).Range.Text, " "))

                ' Unicode here is UTF-16 little-endian, so a paragraph of one character plus its
                ' paragraph mark gives 4 bytes, and tmp(0) is the low byte of that first
                ' character.
                tmp = System.Text.Encoding.Unicode.GetBytes(tDoc.Paragraphs(headingIndex - 1).Range.Text)
                ' Any other length, such as extra characters in that paragraph, fails this check.
                If tmp.Length = 4 Then
                    res.AddResult(tmp(0) = 12)
                Else
                    res.AddResult(False)
                End If

                res.AddResult(CompStr(tDoc.Paragraphs(headingIndex).Range.Text, "◆受信した電子メール"))

                ' A section break before the heading would raise the count above 1 and fail here.
                res.AddResult(tDoc.Sections.Count = 1)
            Else
                res.AddResult(False)
            End If

        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function
#End Region

#Region "マーク2"
    Protected Overrides Function Mark2() As Boolean
        Dim res As New clsResult

        Try
            Dim toc As TablesOfContents
            Dim ps As Word.Paragraphs
            '目次の設定
            toc = _Word.App.ActiveDocument.TablesOfContents
            res.AddResult(toc.Item(1).IncludePageNumbers)
            ' Together with the next line, this requires the table to cover heading levels 1
            ' through 3 exactly.
            res.AddResult(toc.Item(1).LowerHeadingLevel = 3)
            res.AddResult(toc.Item(1).UpperHeadingLevel = 1)
            res.AddResult(toc.Item(1).TabLeader = WdTabLeader.wdTabLeaderLines)
            res.AddResult(Not toc.Item(1).UseFields)
            res.AddResult(toc.Item(1).UseHeadingStyles)
            res.AddResult(toc.Item(1).UseHyperlinks)
            '目次の書式
            res.AddResult(toc.Format = WdTocFormat.wdTOCDistinctive)

            ' The paragraph numbers are fixed, so anything inserted or removed before the table of
            ' contents moves these paragraphs and fails the checks.
            ps = _Word.App.ActiveDocument.Paragraphs
            '目次　目次スタイル　文字取得
            res.AddResult(CompStr(ps.Item(8).Range.Text, "目次"))
            '改頁
            res.AddResult(CompStr(ps.Item(9).Range.Text, "◆送信する電子メール 2"))
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight

    End Function

#End Region

End Class
