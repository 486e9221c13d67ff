' Grades a table edit and the document compatibility mode, each mark collecting its checks in a
' clsResult.
Imports Microsoft.Office.Interop

Public Class Q4_04
    Inherits clsWordQuest

    '[1]罫線スタイルの編集
    Protected Overrides Function Mark1() As Boolean
        Dim TmpResult As New clsResult

        Try
            ' With zero or several tables a single False is recorded, so the cell and width checks
            ' run only against a lone table.
            If _Word.App.ActiveDocument.Tables.Count = 1 Then
                Dim Table As Word.Table = _Word.App.ActiveDocument.Tables(1)
                TmpResult.AddResult(CompStr(Table.Cell(1, 1).Range.Text, "年　代"))
                TmpResult.AddResult(CompStr(Table.Cell(2, 2).Range.Text, "34"))
                TmpResult.AddResult(CompStr(Table.Cell(3, 3).Range.Text, "60"))
                TmpResult.AddResult(CompStr(Table.Cell(4, 4).Range.Text, "86"))
                TmpResult.AddResult(CompStr(Table.Cell(5, 1).Range.Text, "40代"))
                TmpResult.AddResult(CompStr(Table.Cell(6, 2).Range.Text, "59"))
                TmpResult.AddResult(CompStr(Table.Cell(7, 3).Range.Text, "330"))
                ' Widths are in points and compared with exact equality against Single literals,
                ' so a column differing by even a fraction of a point fails.
                TmpResult.AddResult(Table.Columns(1).Width = 56.65F)   '手順２：列幅を自動に設定する
                TmpResult.AddResult(Table.Columns(2).Width = 42.3F)    '手順２：列幅を自動に設定する
                TmpResult.AddResult(Table.Columns(3).Width = 94.8F)    '手順２：列幅を自動に設定する
                TmpResult.AddResult(Table.Columns(4).Width = 84.3F)    '手順２：列幅を自動に設定する
            Else
                TmpResult.AddResult(False)
            End If
        Catch ex As Exception
            TmpResult.AddResult(False)
        End Try

        Return TmpResult.IsRight
    End Function

    '[2]文書の互換モードの設定
    Protected Overrides Function Mark2() As Boolean
        Dim TmpResult As New clsResult

        Try
            ' Only the exact compatibility mode value matches; a document in any other mode,
            ' including newer ones, fails.
            TmpResult.AddResult(_Word.App.ActiveDocument.CompatibilityMode = Word.WdCompatibilityMode.wdWord2010)
        Catch ex As Exception
            TmpResult.AddResult(False)
        End Try

        Return TmpResult.IsRight
    End Function
End Class
