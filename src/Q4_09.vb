' Grades a break placed before a heading and a header. Mark1 finds the paragraph whose text equals
' the expected heading and checks the paragraphs before it, accepting two layouts depending on the
' heading's index. Mark2 checks the text and right alignment of section 1's primary header, then
' adds and deletes a paragraph in that header. Results collect in a clsResult, and exceptions
' become a False entry.
Imports Microsoft.Office.Interop

Public Class Q4_09
    Inherits clsWordQuest


    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult

        Try
            With _Word.App.ActiveDocument.Paragraphs
                ' Stays 0 when no paragraph matches, which leads to the final Else branch and a
                ' False entry.
                Dim SPidx As Integer = 0
                Dim c As Integer = .Count

                For i As Integer = 1 To c
                    If clsOfficeQuest.CompStr(.Item(i).Range.Text, "1.ウイルス対策ソフトを使う") Then
                        SPidx = i
                        Exit For
                    End If
                Next

                ' When the heading's index is above 2, the paragraph two positions before it must
                ' be empty, the paragraph just before it must be two characters long, and the
                ' heading must start at character 3.
                If SPidx > 2 Then
                    r.AddResult(clsOfficeQuest.CompStr(.Item(SPidx - 2).Range.Text, ""))
                    'Empty直前に改つぁ無有

                    Dim d() As Byte = Text.Encoding.Unicode.GetBytes(.Item(SPidx - 1).Range.Text)
                    ' Unicode here is UTF-16 at two bytes per character, so 4 bytes means the text
                    ' is exactly two characters, one of which is the paragraph's ending mark; the
                    ' first byte must then be 12.
                    If d.Length = 4 Then
                        r.AddResult(d(0) = 12)
                    Else
                        r.AddResult(False)
                    End If
                    ' Requiring a single section means the check fails if a section break was
                    ' inserted instead.
                    r.AddResult((_Word.App.ActiveDocument.Sections.Count = 1))
                    r.AddResult((.Item(SPidx).Range.Start = 3))

                ElseIf SPidx = 2 Then
                    'Empty直前に改つぁ有

                    Dim d() As Byte = Text.Encoding.Unicode.GetBytes(.Item(SPidx - 1).Range.Text)
                    If d.Length = 4 Then
                        r.AddResult(d(0) = 12)
                    Else
                        r.AddResult(False)
                    End If
                    r.AddResult((_Word.App.ActiveDocument.Sections.Count = 1))
                    ' In this layout the heading is paragraph 2 and must start at character 2,
                    ' directly after the two-character first paragraph.
                    r.AddResult((.Item(SPidx).Range.Start = 2))
                    ' Only this layout also requires the preceding paragraph to carry no
                    ' underline.
                    r.AddResult((.Item(SPidx - 1).Range.Font.Underline = Word.WdUnderline.wdUnderlineNone))

                Else
                    r.AddResult(False)
                End If
            End With

        Catch ex As Exception
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult

        Try
            With _Word.App.ActiveDocument.Sections(1).Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range
                ' The text must match in both branches; right alignment is accepted either from
                ' the range's ParagraphFormat or from its first paragraph.
                r.AddResult((clsOfficeQuest.CompStr(.Text, "対策講座") And _
                            (.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight)) Or _
                            (clsOfficeQuest.CompStr(.Text, "対策講座") And _
                             (.Paragraphs.Item(1).Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight)))
            End With
        Catch ex As Exception
            r.AddResult(False)
        End Try

        ' Runs after the check whatever its outcome; errors here are swallowed and do not change
        ' the returned result.
        Try
            With _Word.App.ActiveDocument.Sections(1).Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Paragraphs
                .Add()
                .Item(.Count).Range.Delete()
            End With
        Catch ex As Exception
        End Try
        

        Return r.IsRight
    End Function
End Class
