' Marks keep-with-next formatting and a table of contents. Mark1 finds the first paragraph
' matching the 二年坂 heading and requires KeepWithNext on it but off on the paragraphs just before
' and after it. Mark2 takes the first table of contents in the document and checks its start
' position, heading levels 1 to 3 and dot leaders. It also checks the format of a 目次 title in
' paragraph 3 and the text of the entries.
Imports Microsoft.Office.Interop

Public Class Q2_04
    Inherits clsWordQuest

    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            Dim oDoc As Word.Document = _Word.App.ActiveDocument
            Dim i As Integer = 0
            Dim TargetIndex As Integer = 0
            For i = 1 To oDoc.Paragraphs.Count
                If clsOfficeQuest.CompStr(oDoc.Paragraphs(i).Range.Text, "二年坂から三年坂までそぞろ歩き") Then
                    TargetIndex = i
                    Exit For
                End If
            Next i

            ' When no paragraph matched, TargetIndex is still 0 and one False is recorded instead
            ' of reading the neighbouring paragraphs.
            If TargetIndex > 0 Then
                Result.AddResult(oDoc.Paragraphs(TargetIndex).KeepWithNext = True)
                Result.AddResult(oDoc.Paragraphs(TargetIndex - 1).KeepWithNext = False)
                Result.AddResult(oDoc.Paragraphs(TargetIndex + 1).KeepWithNext = False)
            Else
                Result.AddResult(False)
            End If
        Catch ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            Dim oDoc As Word.Document = _Word.App.ActiveDocument
            ' With no table of contents, one False is recorded. If there are several, only the
            ' first is checked.
            If oDoc.TablesOfContents.Count >= 1 Then
                Dim oTOC As Word.TableOfContents = oDoc.TablesOfContents(1)
                Result.AddResult(oTOC.Range.Start = 86)
                Result.AddResult(oTOC.LowerHeadingLevel = 3)
                Result.AddResult(oTOC.UpperHeadingLevel = 1)
                Result.AddResult(oTOC.TabLeader = Word.WdTabLeader.wdTabLeaderDots)
                ' The 目次 title is expected in paragraph 3, ahead of the table whose start position
                ' is checked above.
                Result.AddResult(clsOfficeQuest.CompStr(oDoc.Paragraphs(3).Range.Text, "目次"))
                Result.AddResult(clsOfficeQuest.CompStr(oDoc.Paragraphs(3).Range.Font.Name, "ＭＳ ゴシック"))
                Result.AddResult(oDoc.Paragraphs(3).Range.Font.Size = 14)
                Result.AddResult(oDoc.Paragraphs(3).Range.Font.TextColor.RGB = -738148353)
                ' The table of contents must span exactly 10 paragraphs. The first nine are
                ' matched with BeginWith against the expected headings, and the tenth is not
                ' compared.
                If oTOC.Range.Paragraphs.Count = 10 Then
                    Result.AddResult(clsOfficeQuest.BeginWith(oTOC.Range.Paragraphs(1).Range.Text, "1.きぬかけの路を歩く"))
                    Result.AddResult(clsOfficeQuest.BeginWith(oTOC.Range.Paragraphs(2).Range.Text, "金閣寺の金色に目がくらむ"))
                    Result.AddResult(clsOfficeQuest.BeginWith(oTOC.Range.Paragraphs(3).Range.Text, "龍安寺で物思いにふける"))
                    Result.AddResult(clsOfficeQuest.BeginWith(oTOC.Range.Paragraphs(4).Range.Text, "仁和寺で門を見上げる"))
                    Result.AddResult(clsOfficeQuest.BeginWith(oTOC.Range.Paragraphs(5).Range.Text, "天竜寺で四季の移り変わりを知る"))
                    Result.AddResult(clsOfficeQuest.BeginWith(oTOC.Range.Paragraphs(6).Range.Text, "2.東山の石畳を歩く"))
                    Result.AddResult(clsOfficeQuest.BeginWith(oTOC.Range.Paragraphs(7).Range.Text, "八坂神社で厄除け祈願"))
                    Result.AddResult(clsOfficeQuest.BeginWith(oTOC.Range.Paragraphs(8).Range.Text, "二年坂から三年坂までそぞろ歩き"))
                    Result.AddResult(clsOfficeQuest.BeginWith(oTOC.Range.Paragraphs(9).Range.Text, "清水寺で「清水の舞台」に立つ"))
                Else
                    Result.AddResult(False)
                End If
            Else
                Result.AddResult(False)
            End If
        Catch ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function
End Class
