' Grades a footnote exercise by checking where the first footnote's reference sits and what text
' it holds.
Imports Microsoft.Office.Interop
Imports Word = Microsoft.Office.Interop.Word

Public Class Q3_24
    Inherits clsWordQuest

    '[1]脚注の設定
    Protected Overrides Function Mark1() As Boolean
        Dim TmpResult As New clsResult

        Try
            Dim TmpFN As Word.Footnote = _Word.App.ActiveDocument.Footnotes(1)

            Const TmpFootnoteText = "特定の環境だけで表示される文字"
            ' The reference must start one past the end of the word's first occurrence, e.g. a
            ' match at index 10 gives 10 + 6 + 1 = 17.
            Dim TmpStart = _Word.App.ActiveDocument.Range.Text.IndexOf("機種依存文字") + "機種依存文字".Length + 1

            TmpResult.AddResult(TmpFN.Reference.Start = TmpStart)   '脚注参照の位置
            TmpResult.AddResult(CompStr(TmpFN.Range.Text, TmpFootnoteText))    '脚注の内容<特定の環境だけで表示される文字>

        Catch ex As Exception
            TmpResult.AddResult(False)
        End Try

        Return TmpResult.IsRight
    End Function
End Class
