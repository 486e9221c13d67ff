''' <summary>
''' Checks two tasks on the active document: underline formatting of the first two paragraphs, and
''' the window's view type together with the outline levels of paragraphs 3 to 5.
''' </summary>
Public Class Q4_21
    Inherits clsWordQuest

    Protected Overrides Function Mark1() As Boolean
        Dim res As New clsResult

        Try
            With _Word.App.ActiveDocument.Paragraphs
                ' A paragraph range reports one underline style only when it is uniform, so a
                ' partly underlined first paragraph fails. Paragraph 2 must carry no underline at
                ' all.
                res.AddResult(.Item(1).Range.Underline = Microsoft.Office.Interop.Word.WdUnderline.wdUnderlineSingle)
                res.AddResult(.Item(2).Range.Underline = Microsoft.Office.Interop.Word.WdUnderline.wdUnderlineNone)
            End With
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim res As New clsResult
        Try
            res.AddResult(_Word.App.ActiveWindow.View.Type = Microsoft.Office.Interop.Word.WdViewType.wdOutlineView)

            With _Word.App.ActiveDocument.Paragraphs
                ' Only paragraph 4 may sit at level 2, while its neighbours on both sides must
                ' stay body text.
                res.AddResult(.Item(4).OutlineLevel = Microsoft.Office.Interop.Word.WdOutlineLevel.wdOutlineLevel2)
                res.AddResult(.Item(3).OutlineLevel = Microsoft.Office.Interop.Word.WdOutlineLevel.wdOutlineLevelBodyText)
                res.AddResult(.Item(5).OutlineLevel = Microsoft.Office.Interop.Word.WdOutlineLevel.wdOutlineLevelBodyText)
            End With
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function
End Class
