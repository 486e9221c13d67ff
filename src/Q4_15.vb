' Grades a change to a bulleted list. AfterLoad saves the window's ruler setting in
' _TmpDisplayRulers and hides the rulers, and BeforeClose puts the saved setting back, so the two
' must run as a pair. Mark1 checks paragraph 9's bullet character, list type, value and level, and
' the list values and levels of paragraphs 8 and 10 around it.
Imports Microsoft.Office.Interop

Public Class Q4_15
    Inherits clsWordQuest
    Dim _TmpDisplayRulers As Boolean

    Public Overrides Sub AfterLoad()
        _TmpDisplayRulers = _Word.App.ActiveWindow.DisplayRulers
        _Word.App.ActiveWindow.DisplayRulers = False
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.ActiveWindow.DisplayRulers = _TmpDisplayRulers
        MyBase.BeforeClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult

        Try
            With _Word.App.ActiveDocument.Paragraphs
                ' UTF-16 uses 2 bytes per character, so a length of 2 means ListString is exactly
                ' one character, whose low and high bytes must be 108 and 240.
                Dim d() As Byte = Text.Encoding.Unicode.GetBytes(.Item(9).Range.ListFormat.ListString)
                If d.Length = 2 Then
                    r.AddResult(d(0) = 108)
                    r.AddResult(d(1) = 240)
                Else
                    r.AddResult(False)
                End If
                r.AddResult((.Item(9).Range.ListFormat.ListType = Word.WdListType.wdListBullet))
                r.AddResult((.Item(9).Range.ListFormat.ListValue = 2))
                ' SingleList and SingleListTemplate must both be True, so the paragraph must lie
                ' in one list that uses one template.
                r.AddResult((.Item(9).Range.ListFormat.SingleList))
                r.AddResult((.Item(9).Range.ListFormat.SingleListTemplate))
                r.AddResult((.Item(9).Range.ListFormat.ListLevelNumber = 1))

                ' The neighbouring paragraphs must stay at level 2, with paragraph 8 numbered 2
                ' and paragraph 10 numbered 1 after the level-1 item.
                r.AddResult((.Item(8).Range.ListFormat.ListValue = 2))
                r.AddResult((.Item(8).Range.ListFormat.ListLevelNumber = 2))
                r.AddResult((.Item(10).Range.ListFormat.ListValue = 1))
                r.AddResult((.Item(10).Range.ListFormat.ListLevelNumber = 2))
            End With


        Catch ex As Exception
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function
End Class
