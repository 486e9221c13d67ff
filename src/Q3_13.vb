' Grades a Word exercise on a bulleted list and page margins in the active document. BeforeOpen
' calls Escape on _TmpCustomMargin before the base hook, and AfterClose calls Restore after the
' document closes, so the two hooks work as a pair. Mark1 checks that paragraphs 12 to 18 hold the
' expected lines as bullets with the expected bullet character, and that the paragraphs just above
' and below are plain. Mark2 compares the four page margins with fixed point values.
Imports Microsoft.Office.Interop

Public Class Q3_13
    Inherits clsWordQuest

    Private _TmpCustomMargin As New clsWordQuest.CustomMargin

    Public Overrides Sub BeforeOpen()
        _TmpCustomMargin.Escape(True)
        MyBase.BeforeOpen()
    End Sub

    Public Overrides Sub AfterClose()
        _TmpCustomMargin.Restore()
        MyBase.AfterClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            ' Expected text of paragraphs 12 to 18 in order; index i maps to paragraph i + 12, so
            ' adding or removing a paragraph above the list shifts every comparison.
            Dim listItem() As String = {"日時：平成24年1月14日（土）～15日（日）", _
                                        "集合：1月14日（土）7時30分　本社ビル入り口前", _
                                        "交通：貸し切りバス（XXX観光株式会社）", _
                                        "行き先：犬崎温泉郷", _
                                        "宿泊先：犬崎温泉　ゆとりの宿「桔梗」", _
                                        "スキー場：犬崎みはらしスキー場", _
                                        "観光：明治文化村・ワールドランド"}

            For i As Integer = 0 To listItem.Length - 1
                Dim paragraph = _Word.App.ActiveDocument.Paragraphs(i + 12).Range
                Result.AddResult(CompStr(paragraph.Text, listItem(i)))
                Result.AddResult(paragraph.ListFormat.ListType = Word.WdListType.wdListBullet)

                ' The bullet string is encoded as UTF-16 little-endian, so bytes 0 and 1 are the
                ' low and high byte of its first character; an empty string gives fewer than two
                ' bytes and records a failing check.
                Dim bytes As Byte() = System.Text.Encoding.Unicode.GetBytes(paragraph.ListFormat.ListString)
                If bytes.Length >= 2 Then
                    'u
                    Result.AddResult(bytes(0) = 117)
                    Result.AddResult(bytes(1) = 240)
                Else
                    Result.AddResult(False)
                End If
            Next

            Dim paragraph11 = _Word.App.ActiveDocument.Paragraphs(11).Range
            Result.AddResult(paragraph11.ListFormat.ListType = Word.WdListType.wdListNoNumbering)

            ' Paragraph 19, just below the list, must stay unbulleted too.
            Dim paragraph19 = _Word.App.ActiveDocument.Paragraphs(19).Range
            Result.AddResult(paragraph19.ListFormat.ListType = Word.WdListType.wdListNoNumbering)

        Catch Ex As Exception
            ' Any exception, such as a missing paragraph, records a False check instead of
            ' escaping the method.
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            Dim pageSetup = _Word.App.ActiveDocument.Sections.PageSetup
            ' Margins are in points and compared exactly, so a value that differs even slightly
            ' from the literal fails.
            Result.AddResult(pageSetup.TopMargin = 85.05F)
            '72pt＝2.54cm
            Result.AddResult(pageSetup.BottomMargin = 72.0F)
            Result.AddResult(pageSetup.LeftMargin = 53.85F)
            Result.AddResult(pageSetup.RightMargin = 53.85F)

        Catch Ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

End Class
