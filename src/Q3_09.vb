' Grades a hanging indent on a single paragraph. Mark2 requires paragraph 8 to have a first-line
' indent of -10.5 points and a left indent of 10.5 points, while paragraphs 7 and 9 differ in both
' values. AfterClose shuts Office down through _Word.
Imports Microsoft.Office.Interop.Word
Imports Word = Microsoft.Office.Interop.Word


Public Class Q3_09
    Inherits clsWordQuest

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

#Region "マーク2"

    Protected Overrides Function Mark2() As Boolean

        Dim res As New clsResult

        Try
            'インデント
            With _Word.App.ActiveDocument.Paragraphs
                res.AddResult(.Item(8).FirstLineIndent = -10.5)
                res.AddResult(.Item(8).LeftIndent = 10.5)

                ' Each neighbour must differ in both values, so one that shares only the left
                ' indent still fails. The values are compared exactly as floating-point numbers.
                res.AddResult(.Item(7).FirstLineIndent <> -10.5)
                res.AddResult(.Item(7).LeftIndent <> 10.5)

                res.AddResult(.Item(9).FirstLineIndent <> -10.5)
                res.AddResult(.Item(9).LeftIndent <> 10.5)
            End With

        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight


    End Function

#End Region

End Class
