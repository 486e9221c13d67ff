''' <summary>
''' Grades two tasks. Mark1 requires each of six tab-separated label and value lines to appear
''' somewhere in the document text. Mark2 requires character spacing of 5 on paragraph 6 but not on
''' paragraphs 5 and 7. Each method collects checks in a clsResult and records False on any
''' exception.
''' </summary>
Public Class Q4_07
    Inherits clsWordQuest

    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult

        Try
            Dim words() As String = New String() {"使用製品" & vbTab & "浄水器「ナチュラルクリリン」", _
                                    "使用期間" & vbTab & "平成23年12月10日～平成24年1月10日", _
                                    "応募方法" & vbTab & "応募用紙にてお申し込みください", _
                                    "応募期間" & vbTab & "平成23年11月5日～11月30日", _
                                    "応募条件" & vbTab & "毎週水曜日にアンケートを提出していただける方", _
                                    "謝　　礼" & vbTab & "実機および千円分の商品券"}

            ' A substring search over the whole text means the order and the surrounding text do
            ' not matter; only the presence of every line, including its tab, counts.
            Dim s As String = _Word.App.ActiveDocument.Range.Text
            Dim c As Integer = 0

            For Each word As String In words
                If s.IndexOf(word) >= 0 Then
                    c += 1
                End If
            Next

            ' Produces one combined entry: for example, finding 5 of the 6 lines gives c = 5
            ' against a length of 6, which adds False.
            r.AddResult((words.Length = c))

        Catch ex As Exception
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult

        Try
            With _Word.App.ActiveDocument.Paragraphs
                ' Spacing is read for the whole paragraph range, so the paragraph must carry the
                ' value 5 throughout for this to pass.
                r.AddResult((.Item(6).Range.Font.Spacing = 5))
                r.AddResult(Not (.Item(5).Range.Font.Spacing = 5))
                r.AddResult(Not (.Item(7).Range.Font.Spacing = 5))
            End With
        Catch ex As Exception
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function
End Class
