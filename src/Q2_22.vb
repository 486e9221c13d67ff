' Marks a Word exercise: Mark1 looks for a line of text in paragraph 19, and Mark2 checks for an
' empty 10-by-6 table placed directly after a heading. Each check goes to a clsResult whose
' IsRight is returned. An exception, such as a missing paragraph or table, records False.
Imports Microsoft.Office.Interop

Public Class Q2_22
    Inherits clsWordQuest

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

            ' The expected text has a tab between the label and the sentence, and it may appear
            ' anywhere inside paragraph 19.
            ret.AddResult(pragraphs(19).Range.Text.IndexOf("4.その他" & vbTab & "社内試食会については後日連絡いたします。") >= 0)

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
            Dim table As Word.Table = _Word.App.ActiveDocument.Tables(1)
            Dim pos As Integer = 0
            Dim maxPragraphCount As Integer = _Word.App.ActiveDocument.Paragraphs.Count

            For i As Integer = 1 To maxPragraphCount
                ' The heading paragraph's End must equal the table's Start, so the table has to
                ' follow the heading directly. If no heading matches, pos stays 0.
                If CompStr(_Word.App.ActiveDocument.Paragraphs(i).Range.Text, "新商品名応募用紙") Then
                    pos = _Word.App.ActiveDocument.Paragraphs(i).Range.End
                    Exit For
                End If
            Next

            ret.AddResult(pos = table.Range.Start)
            ret.AddResult(table.Range.Cells.Count = 60)
            ret.AddResult(table.Rows.Count = 10)
            ret.AddResult(table.Columns.Count = 6)

            ' Stops at the first cell that fails CompStr and records a single False for it.
            For Each row As Word.Row In table.Rows
                For Each cell As Word.Cell In row.Cells
                    If Not CompStr(cell.Range.Text, "") Then
                        ret.AddResult(False)
                        Exit For
                    End If
                Next
                If Not ret.IsRight Then Exit For
            Next

        Catch ex As Exception
            ret.AddResult(False)
        End Try

        Return ret.IsRight

    End Function

#End Region

End Class
