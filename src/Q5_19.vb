' Marks a table built in a separately opened Word file. That document may not be the active one,
' so it is looked up by name among the open documents. Its counts and a sample of cells are then
' compared with the expected text. AfterClose shuts Office down through the shared wrapper before
' the base class runs.
Imports Word = Microsoft.Office.Interop.Word

Public Class Q5_19
    Inherits clsWordQuest


    Public Overrides Sub AfterClose()
        _Word.CloseOffice()

        MyBase.AfterClose()
    End Sub


    ' ファイル「Q5-19SeijiWed.docx」を開き各支店の自動車維持費の表を作成し、「住宅ローン」ファイルの上に挿入する
    ' 合計を求めることはできないため、単純な表の作成のみ
    Protected Overrides Function Mark1() As Boolean
        Dim aryResult As New clsResult

        Try
            Dim wordDoc As Word.Document = Nothing
            Dim table As Word.Table

            ' Wordファイルが開いたままの状態であればドキュメントを取得
            For Each oneDoc As Word.Document In _Word.App.Documents
                If oneDoc.Name = _ExamQuest.FileName Then
                    wordDoc = oneDoc
                    Exit For
                End If
            Next


            If Not (IsNothing(wordDoc)) Then

                ' Only the first table in that document is examined.
                table = wordDoc.Tables(1)

                ' A full 10 by 7 grid would hold 70 cells, so 63 means some rows hold fewer cells,
                ' for example through merging.
                aryResult.AddResult(table.Range.Cells.Count = 63)
                aryResult.AddResult(table.Rows.Count = 10)
                aryResult.AddResult(table.Columns.Count = 7)

                ' Samples one cell per row, mostly along the diagonal, instead of reading every
                ' cell.
                aryResult.AddResult(clsOfficeQuest.CompStr(table.Cell(1, 1).Range.Text, "地区"))
                aryResult.AddResult(clsOfficeQuest.CompStr(table.Cell(2, 2).Range.Text, "横浜支店"))
                aryResult.AddResult(clsOfficeQuest.CompStr(table.Cell(3, 3).Range.Text, "1,740,000"))
                aryResult.AddResult(clsOfficeQuest.CompStr(table.Cell(4, 4).Range.Text, "530,000"))
                aryResult.AddResult(clsOfficeQuest.CompStr(table.Cell(5, 5).Range.Text, "890,000"))
                aryResult.AddResult(clsOfficeQuest.CompStr(table.Cell(6, 6).Range.Text, "200,000"))
                aryResult.AddResult(clsOfficeQuest.CompStr(table.Cell(7, 7).Range.Text, "4,960,000"))
                aryResult.AddResult(clsOfficeQuest.CompStr(table.Cell(8, 2).Range.Text, "神戸支店"))
                aryResult.AddResult(clsOfficeQuest.CompStr(table.Cell(9, 3).Range.Text, "5,660,000"))
                aryResult.AddResult(clsOfficeQuest.CompStr(table.Cell(10, 4).Range.Text, "1,238,571"))

            End If

        Catch ex As Exception
            aryResult.AddResult(False)
        End Try


        Return aryResult.IsRight

    End Function
End Class
