Public Class Q1_12
    Inherits clsWordQuest
#Region "Mark1"
    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            ' Compatibility mode 14 is Word 2010 mode, and any older mode fails.
            Result.AddResult(_Word.App.ActiveDocument.CompatibilityMode = 14)
        Catch ex As Exception
            Result.AddResult(False)
        End Try
        Return Result.IsRight
    End Function

#End Region
End Class
