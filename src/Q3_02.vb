' Marks a Word exercise on paragraph spacing. Mark1 searches all open documents for the one whose
' Name equals _ExamQuest.FileName instead of using the active document. AfterClose shuts Office
' down through _Word.CloseOffice.
Imports Microsoft.Office.Interop

Public Class Q3_02
    Inherits clsWordQuest

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

#Region "正解チェック"
    ''' <summary>
    ''' 問題１の正解チェック
    ''' </summary>
    ''' <returns>正解ならTrue</returns>
    ''' <remarks></remarks>
    Protected Overrides Function Mark1() As Boolean

        Dim ret As New clsResult
        Try
            Dim tmpDoc As Word.Document = Nothing
            For Each doc As Word.Document In _Word.App.Documents
                If doc.Name = _ExamQuest.FileName Then
                    tmpDoc = doc
                    Exit For
                End If
            Next

            ' Checks are added only when the exam document is found.
            If Not IsNothing(tmpDoc) Then
                ' Paragraph 7 needs 0.5 lines of spacing after it and exact 20-point line spacing.
                ' Paragraphs 6 and 8 must differ on each of these, so formatting that spreads to
                ' the neighbours fails.
                ret.AddResult(tmpDoc.Paragraphs.Item(7).LineUnitAfter = 0.5)
                ret.AddResult(tmpDoc.Paragraphs.Item(6).LineUnitAfter <> 0.5)
                ret.AddResult(tmpDoc.Paragraphs.Item(8).LineUnitAfter <> 0.5)

                ret.AddResult(tmpDoc.Paragraphs.Item(7).LineSpacing = 20)
                ret.AddResult(tmpDoc.Paragraphs.Item(7).LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly)

                ret.AddResult(tmpDoc.Paragraphs.Item(6).LineSpacing <> 20)
                ret.AddResult(tmpDoc.Paragraphs.Item(6).LineSpacingRule <> Word.WdLineSpacing.wdLineSpaceExactly)

                ret.AddResult(tmpDoc.Paragraphs.Item(8).LineSpacing <> 20)
                ret.AddResult(tmpDoc.Paragraphs.Item(8).LineSpacingRule <> Word.WdLineSpacing.wdLineSpaceExactly)
            End If

        Catch ex As Exception
            ret.AddResult(False)
        End Try

        Return ret.IsRight

    End Function

#End Region

End Class
