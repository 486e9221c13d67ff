' Marks a Word exercise: Mark1 checks the formatting of the first two paragraphs and Mark2 checks
' the tab stops and text of a list block. AfterLoad saves the active window's ruler setting in
' _TmpDisplayRulers and then hides the rulers, and BeforeClose writes the saved setting back, so
' the two hooks work as a pair. Each check is recorded on a clsResult whose IsRight is returned,
' and an exception records False.
Imports Microsoft.Office.Interop

Public Class Q2_19
    Inherits clsWordQuest

    Private _TmpDisplayRulers As Boolean

    Public Overrides Sub AfterLoad()
        ' Saved before the next line overwrites it, so the user's own setting can be restored.
        _TmpDisplayRulers = _Word.App.ActiveWindow.DisplayRulers
        _Word.App.ActiveWindow.DisplayRulers = False
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.ActiveWindow.DisplayRulers = _TmpDisplayRulers
        MyBase.BeforeClose()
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
            Dim pragraphs As Word.Paragraphs = _Word.App.ActiveDocument.Paragraphs

            ' Paragraph 1 must have size 24 and colour &HF0B400, while paragraph 2 must differ in
            ' both, so formatting the whole document at once fails.
            ret.AddResult(pragraphs(1).Range.Font.Size = 24)
            ret.AddResult(pragraphs(1).Range.Font.TextColor.RGB = &HF0B400)

            ret.AddResult(pragraphs(2).Range.Font.Size <> 24)
            ret.AddResult(pragraphs(2).Range.Font.TextColor.RGB <> &HF0B400)

        Catch ex As Exception
            ret.AddResult(False)
        End Try

        Return ret.IsRight

    End Function


    ''' <summary>
    ''' 問題２の正解チェック
    ''' </summary>
    ''' <returns>正解ならTrue</returns>
    ''' <remarks></remarks>
    Protected Overrides Function Mark2() As Boolean

        Dim ret As New clsResult
        Try
            Dim pragraphs As Word.Paragraphs = _Word.App.ActiveDocument.Paragraphs

            ' Paragraphs 8 through 13, six in all, must each have exactly 10 tab stops.
            For i As Integer = 8 To 13
                ret.AddResult(pragraphs(i).Range.ParagraphFormat.TabStops.Count = 10)
            Next

            ' The expected texts include their trailing spaces as written.
            ret.AddResult(clsOfficeQuest.CompStr(pragraphs(7).Range.Text, "♪おみやげリスト♪ "))
            ret.AddResult(clsOfficeQuest.CompStr(pragraphs(8).Range.Text, "エッフェル塔クッキー 2,400円（税込）／3箱"))
            ret.AddResult(clsOfficeQuest.CompStr(pragraphs(9).Range.Text, "凱旋門チョコレート 4,000円（税込）／5箱 "))
            ret.AddResult(clsOfficeQuest.CompStr(pragraphs(10).Range.Text, "プロバンス風アーモンド菓子 2,000円（税込）／5箱 "))
            ret.AddResult(clsOfficeQuest.CompStr(pragraphs(11).Range.Text, "チーズの詰め合わせ 3,500円（税込）／1箱 "))
            ret.AddResult(clsOfficeQuest.CompStr(pragraphs(12).Range.Text, "オルセーワイン 1,500円（税込）／2本 "))
            ret.AddResult(clsOfficeQuest.CompStr(pragraphs(13).Range.Text, "オリーブ石鹸 2,000円（税込）／5個 "))
            ret.AddResult(clsOfficeQuest.CompStr(pragraphs(14).Range.Text, ""))

        Catch ex As Exception
            ret.AddResult(False)
        End Try

        Return ret.IsRight

    End Function
#End Region

End Class
