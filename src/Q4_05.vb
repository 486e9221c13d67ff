' Grades one task on the open Word document by checking the text and font of fixed paragraphs.
' Mark2 builds a reference font, then requires paragraphs 8 and 12 to hold the expected headings.
' Paragraph 8 must match the reference font and paragraph 12 must match paragraph 8, while
' neighbouring paragraphs 11 and 13 must differ from it. Each check becomes one entry in a
' clsResult, whose IsRight is returned.
Imports Microsoft.Office.Interop

Public Class Q4_05
    Inherits clsWordQuest


    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult

        Try
            ' Serves only as a reference object handed to IsSameFont, so each property set here
            ' takes part in the comparison with paragraph 8.
            Dim correctFont As New Word.Font
            With correctFont
                .Bold = True
                .Emboss = False
                .Italic = False
                .Kerning = 1
                .Name = "HGP明朝E"
                .Outline = False
                .Shadow = False
                .Size = 12
                .StrikeThrough = False
                .TextColor.RGB = -721354753
                .Underline = Word.WdUnderline.wdUnderlineSingle
            End With

            With _Word.App.ActiveDocument.Paragraphs
                r.AddResult(clsOfficeQuest.CompStr(.Item(8).Range.Text, "■レストラン『桃花房』"))
                r.AddResult(clsOfficeQuest.CompStr(.Item(12).Range.Text, "■フレンチカジュアル『シェ・イナオ』"))
                r.AddResult(clsWordQuest.IsSameFont(.Item(8).Range.Font, correctFont))
                r.AddResult(clsWordQuest.IsSameFont(.Item(12).Range.Font, .Item(8).Range.Font))
                ' The negative checks fail if the heading formatting also spread onto the
                ' paragraphs next to the headings.
                r.AddResult(Not clsWordQuest.IsSameFont(.Item(11).Range.Font, .Item(8).Range.Font))
                r.AddResult(Not clsWordQuest.IsSameFont(.Item(13).Range.Font, .Item(8).Range.Font))
            End With
        Catch ex As Exception
            ' Any COM error, such as a document with fewer than 13 paragraphs, records a False
            ' entry instead of letting the exception escape.
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function
End Class
