' Marks a date field in the first section's primary header, then removes a page break that appears
' after marking. The header must be right-aligned, and its first field must be a TIME field with
' the expected format switch.
Imports Word = Microsoft.Office.Interop.Word

Public Class Q5_18
    Inherits clsWordQuest

    ' ヘッダーに日付の挿入 小さいフィールドコ　ドを挿入
    Protected Overrides Function Mark1() As Boolean
        Dim aryResult As New clsResult


        Try
            Dim sectObj As Word.Section

            sectObj = _Word.App.ActiveDocument.Sections(1)
            aryResult.AddResult(sectObj.Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight)

            aryResult.AddResult(sectObj.Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Fields.Item(1).Type = Word.WdFieldType.wdFieldTime)
            ' The doubled quotes are VB escapes, so the compared code reads TIME \@ "ggge年M月d日".
            aryResult.AddResult(clsOfficeQuest.CompStr(sectObj.Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Fields.Item(1).Code.Text, "TIME \@ ""ggge年M月d日"""))

        Catch ex As Exception
            aryResult.AddResult(False)
        End Try

        ' 採点後に挿入された改ページを削除
        Try
            With _Word.App.ActiveDocument.Sections(1).Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Paragraphs
                .Add()
                .Item(.Count).Range.Delete()
            End With
        Catch ex As Exception

        End Try

        Return aryResult.IsRight
    End Function
End Class
