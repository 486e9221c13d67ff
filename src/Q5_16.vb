' Marks the page setup of the document's second section and turns off user-defined margins while
' the exercise runs. BeforeOpen escapes the custom margins before the base class opens the
' document, and AfterClose restores them after it closes, so these two hooks must stay paired.
Imports Word = Microsoft.Office.Interop.Word

Public Class Q5_16
    Inherits clsWordQuest

    Private _TmpCustomMargin As New clsWordQuest.CustomMargin

    ' ユーザ設定のマージンをオフにする
    Public Overrides Sub BeforeOpen()
        _TmpCustomMargin.Escape(True)

        MyBase.BeforeOpen()
    End Sub

    ' 元に戻す
    Public Overrides Sub AfterClose()
        _TmpCustomMargin.Restore()

        MyBase.AfterClose()
    End Sub

    ' 2つ目のセクション(2ページ目)からの余白は上下左右72 72 113.4 53.85
    Protected Overrides Function Mark1() As Boolean
        Dim aryResult As New clsResult

        Try
            ' A document with one section has no second section to inspect, so a single False is
            ' recorded.
            If _Word.App.ActiveDocument.Sections.Count >= 2 Then
                Dim section As Word.Section

                section = _Word.App.ActiveDocument.Sections(2)
                aryResult.AddResult(section.Range.Start = 158)
                aryResult.AddResult(section.Range.Text.StartsWith("ビタミンA"))
                aryResult.AddResult(section.PageSetup.SectionStart = Word.WdSectionStart.wdSectionContinuous)
                aryResult.AddResult(section.PageSetup.TopMargin = 72)
                aryResult.AddResult(section.PageSetup.BottomMargin = 72)
                ' PageSetup margins are Single. The F suffix keeps the comparison in Single,
                ' because widening the value to Double would not equal the Double literal 113.4.
                aryResult.AddResult(section.PageSetup.LeftMargin = 113.4F)
                aryResult.AddResult(section.PageSetup.RightMargin = 53.85F)
            Else
                aryResult.AddResult(False)
            End If
        Catch ex As Exception
            aryResult.AddResult(False)
        End Try

        Return aryResult.IsRight
    End Function

End Class
