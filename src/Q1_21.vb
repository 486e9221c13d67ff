' Marks a picture-bullet task. Paragraphs 8 to 12 must each carry a picture bullet, while
' paragraphs 7 and 13, just outside that block, must not be in a list. Word itself is shut after
' the document closes.
Imports Microsoft.Office.Interop

Public Class Q1_21
    Inherits clsWordQuest

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            Dim oParas As Word.Paragraphs = _Word.App.ActiveDocument.Paragraphs
            For i As Integer = 8 To 12
                Result.AddResult(oParas(i).Range.ListFormat.ListPictureBullet.IsPictureBullet)
            Next i

            Result.AddResult(oParas(7).Range.ListParagraphs.Count = 0)
            Result.AddResult(oParas(13).Range.ListParagraphs.Count = 0)

        Catch ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

End Class
