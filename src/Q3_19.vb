' Grades a table exercise and a find-and-replace exercise on the active document. Find options are
' cleared after loading and again before closing, so Mark2 sees only the search settings the user
' left in Selection.Find. Mark1 checks the table's size and the text of its last two rows. Mark2
' checks that four fixed two-character ranges are bold red and the text around them is not.
Imports Microsoft.Office.Interop

Public Class Q3_19
    Inherits clsWordQuest

    Public Overrides Sub AfterLoad()
        ' Settings left from an earlier search would otherwise satisfy or spoil the Find checks in
        ' Mark2.
        clsWordQuest.ClearFindOption(_Word.App)
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub BeforeClose()
        clsWordQuest.ClearFindOption(_Word.App)
        MyBase.BeforeClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            Dim table = _Word.App.ActiveDocument.Tables(1)

            ' 75 cells is the 15 rows times 5 columns checked next.
            Result.AddResult(table.Range.Cells.Count = 75)
            Result.AddResult(table.Rows.Count = 15)
            Result.AddResult(table.Columns.Count = 5)

            ' Row 14 is one item line: price 126,000 times quantity 7 gives the amount 882,000.
            Result.AddResult(CompStr(table.Columns(1).Cells(14).Range.Text, "ビデオカメラ"))
            Result.AddResult(CompStr(table.Columns(2).Cells(14).Range.Text, "ピノ HDD60G"))
            Result.AddResult(CompStr(table.Columns(3).Cells(14).Range.Text, "126,000"))
            Result.AddResult(CompStr(table.Columns(4).Cells(14).Range.Text, "7"))
            Result.AddResult(CompStr(table.Columns(5).Cells(14).Range.Text, "882,000"))
            ' Row 15 is the totals row: its second and third cells must be empty, with the
            ' quantity total 153 and the amount total 23,675,200.
            Result.AddResult(CompStr(table.Columns(1).Cells(15).Range.Text, "合計"))
            Result.AddResult(CompStr(table.Columns(2).Cells(15).Range.Text, ""))
            Result.AddResult(CompStr(table.Columns(3).Cells(15).Range.Text, ""))
            Result.AddResult(CompStr(table.Columns(4).Cells(15).Range.Text, "153"))
            Result.AddResult(CompStr(table.Columns(5).Cells(15).Range.Text, "23,675,200"))

        Catch Ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            Dim selection = _Word.App.Selection
            Dim doc As Word.Document
            ' Selection.Find keeps the last search the user ran, so the find text must be the
            ' search word; the replacement may repeat it or be empty.
            Result.AddResult(CompStr(selection.Find.Text, "液晶"))
            Result.AddResult(CompStr(selection.Find.Replacement.Text, "液晶") _
                             Or CompStr(selection.Find.Replacement.Text, ""))

            doc = _Word.App.ActiveDocument
            ' Character positions of the four occurrences, 37 apart (157, 194, 231, 268). Bold
            ' reads True only when the whole range is bold, so partly formatted text fails. Any
            ' edit before position 157 shifts every offset.
            Result.AddResult(doc.Range(157, 159).Bold = True)
            Result.AddResult(doc.Range(194, 196).Bold = True)
            Result.AddResult(doc.Range(231, 233).Bold = True)
            Result.AddResult(doc.Range(268, 270).Bold = True)
            Result.AddResult(doc.Range(157, 159).Font.ColorIndex = Word.WdColorIndex.wdRed)
            Result.AddResult(doc.Range(194, 196).Font.ColorIndex = Word.WdColorIndex.wdRed)
            Result.AddResult(doc.Range(231, 233).Font.ColorIndex = Word.WdColorIndex.wdRed)
            Result.AddResult(doc.Range(268, 270).Font.ColorIndex = Word.WdColorIndex.wdRed)

            ' Bold = False holds only when no character in the range is bold; these stretches lie
            ' between and around the four occurrences and must also not be red.
            Result.AddResult(doc.Range(155, 156).Bold = False)
            Result.AddResult(doc.Range(160, 193).Bold = False)
            Result.AddResult(doc.Range(197, 230).Bold = False)
            Result.AddResult(doc.Range(234, 267).Bold = False)
            Result.AddResult(doc.Range(271, 272).Bold = False)
            Result.AddResult(doc.Range(155, 156).Font.ColorIndex <> Word.WdColorIndex.wdRed)
            Result.AddResult(doc.Range(160, 193).Font.ColorIndex <> Word.WdColorIndex.wdRed)
            Result.AddResult(doc.Range(197, 230).Font.ColorIndex <> Word.WdColorIndex.wdRed)
            Result.AddResult(doc.Range(234, 267).Font.ColorIndex <> Word.WdColorIndex.wdRed)
            Result.AddResult(doc.Range(271, 272).Font.ColorIndex <> Word.WdColorIndex.wdRed)

        Catch Ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

End Class
