' Marks the shape of a table in a separately opened file, which is found by name among the open
' documents. It checks the cell, row and column counts and the heights of the first two rows.
' AfterClose shuts Office down.
Imports Word = Microsoft.Office.Interop.Word

Public Class Q5_24
    Inherits clsWordQuest

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()

        MyBase.AfterClose()
    End Sub

    ' 表の行数・列数と1行目、2行目の高さ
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

                table = wordDoc.Tables(1)

                ' 68 cells against a full 10 by 7 grid of 70 means two cells fewer, for example
                ' through merging.
                aryResult.AddResult(table.Range.Cells.Count = 68)
                aryResult.AddResult(table.Rows.Count = 10)
                aryResult.AddResult(table.Columns.Count = 7)

                ' Row heights are Single, so the F-suffixed literals keep the comparison in
                ' Single.
                aryResult.AddResult(table.Rows(1).Height = 22.7F)
                aryResult.AddResult(table.Rows(2).Height = 14.25F)

            End If

        Catch ex As Exception
            aryResult.AddResult(False)
        End Try


        Return aryResult.IsRight

    End Function
End Class
