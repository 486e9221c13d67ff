''' <summary>
''' Checks that the active Word document is in Word 2010 compatibility mode, recording a failure
''' instead of throwing when Word cannot be queried.
''' </summary>
Public Class Q1_12
    Inherits clsWordQuest
#Region "Mark1"
    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            ' Any older mode fails.
            Result.AddResult(_Word.App.ActiveDocument.CompatibilityMode = Microsoft.Office.Interop.Word.WdCompatibilityMode.wdWord2010)
        Catch ex As Exception
            Result.AddResult(False)
        End Try
        Return Result.IsRight
    End Function

#End Region
End Class
