Imports officeCore = Microsoft.Office.Core
Imports word = Microsoft.Office.Interop.Word

Public Class Q1_09
    Inherits clsWordQuest
#Region "Property"
    Private _TmpTices As New List(Of String)

#End Region
#Region "Method"

#End Region
#Region "Mark1"
    ''' <summary>
    ''' Passes when an other-corrections exception named "midori" exists.
    ''' </summary>
    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            Dim CorrectionExceptionExists As Boolean = False
            ' Walks the AutoCorrect exception list held by the Word application, so the result
            ' depends on that Word instance rather than on the active document.
            For Each TmpOtherCorrectionsException As word.OtherCorrectionsException In _
                                _Word.App.AutoCorrect.OtherCorrectionsExceptions
                If TmpOtherCorrectionsException.Name = "midori" Then
                    CorrectionExceptionExists = True
                    ' Stops at the first match, so duplicate entries don't change the result.
                    Exit For
                End If
            Next
            Result.AddResult(CorrectionExceptionExists)

        Catch ex As Exception
            ' A COM error, such as Word being unreachable, is recorded as a failure instead of
            ' being propagated.
            Result.AddResult(False)
        End Try
        Return Result.IsRight
    End Function

#End Region
#Region "Mark2"
    ''' <summary>
    ''' Paragraph 2 must have 1 point of character spacing and paragraphs 1 and 3 must not, so
    ''' spacing applied to all three fails.
    ''' </summary>
    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            With _Word.App.ActiveDocument.Paragraphs
                ' A range with mixed spacing returns wdUndefined, so it fails this check.
                Result.AddResult(.Item(2).Range.Font.Spacing = 1)
                ' Any value other than 1 passes, including mixed spacing.
                Result.AddResult(.Item(1).Range.Font.Spacing <> 1)
                Result.AddResult(.Item(3).Range.Font.Spacing <> 1)
            End With
        Catch ex As Exception
            ' With fewer than three paragraphs, Item throws, and this false is added after any
            ' results already recorded.
            Result.AddResult(False)
        End Try
        Return Result.IsRight
    End Function
#End Region

End Class
