''' <summary>
''' Marks an indent and replace exercise. AfterLoad saves the ruler setting and runs
''' ClearFindOption, and BeforeClose restores the rulers and runs it again. Between these calls,
''' Mark1 reads paragraph indents and Mark2 reads the Selection's Find state plus the text and bold
''' formatting at fixed character ranges.
''' </summary>
Public Class Q1_07
    Inherits clsWordQuest
    Dim _TmpDisplayRulers As Boolean
    Public Overrides Sub AfterLoad()
        _TmpDisplayRulers = _Word.App.ActiveWindow.DisplayRulers
        clsWordQuest.ClearFindOption(_Word.App)
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.ActiveWindow.DisplayRulers = _TmpDisplayRulers
        clsWordQuest.ClearFindOption(_Word.App)
        MyBase.BeforeClose()
    End Sub
    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult
        Try
            With _Word.App.ActiveDocument.Paragraphs
                ' Paragraphs 3 and 4 need a 10.5-point first-line indent with no left indent, and
                ' paragraph 2 must stay unindented.
                r.AddResult(.Item(3).FirstLineIndent = 10.5F)
                r.AddResult(.Item(3).LeftIndent = 0)
                r.AddResult(.Item(2).FirstLineIndent = 0)
                r.AddResult(.Item(2).LeftIndent = 0)
                r.AddResult(.Item(4).FirstLineIndent = 10.5F)
                r.AddResult(.Item(4).LeftIndent = 0)
            End With
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function
    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult
        Try
            Dim s As Microsoft.Office.Interop.Word.Selection = _Word.App.Selection
            ' The Find and Replace strings left on the Selection after the trainee's replace are
            ' read back here.
            r.AddResult(CompStr(s.Find.Text, "メニュー"))
            r.AddResult(CompStr(s.Find.Replacement.Text, "コース"))
            Dim d As Microsoft.Office.Interop.Word.Document = _Word.App.ActiveDocument

            ' Each range spans three characters; for example, Range(226, 229) covers positions 226
            ' to 228, matching the three-character コース.
            r.AddResult(CompStr(d.Range(226, 229).Text, "コース"))
            r.AddResult(CompStr(d.Range(276, 279).Text, "コース"))
            r.AddResult(CompStr(d.Range(326, 329).Text, "コース"))
            r.AddResult(CompStr(d.Range(375, 378).Text, "コース"))
            r.AddResult(CompStr(d.Range(419, 422).Text, "コース"))
            ' Range.Bold is an Integer, so a partly bold word returns wdUndefined and fails the
            ' comparison with True.
            r.AddResult(d.Range(226, 229).Bold = True)
            r.AddResult(d.Range(276, 279).Bold = True)
            r.AddResult(d.Range(326, 329).Bold = True)
            r.AddResult(d.Range(375, 378).Bold = True)
            r.AddResult(d.Range(419, 422).Bold = True)
            ' The collapsed ranges on each side of every word, such as 225 and 230 around 226–229,
            ' must not report bold.
            r.AddResult(d.Range(225, 225).Bold = False)
            r.AddResult(d.Range(230, 230).Bold = False)
            r.AddResult(d.Range(275, 275).Bold = False)
            r.AddResult(d.Range(280, 280).Bold = False)
            r.AddResult(d.Range(325, 325).Bold = False)
            r.AddResult(d.Range(330, 330).Bold = False)
            r.AddResult(d.Range(374, 374).Bold = False)
            r.AddResult(d.Range(379, 379).Bold = False)
            r.AddResult(d.Range(418, 418).Bold = False)
            r.AddResult(d.Range(423, 423).Bold = False)
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function
End Class
