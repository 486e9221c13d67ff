''' <summary>
''' Mark2 passes only when the active window is in normal (draft) view. An error reading the view
''' counts as a failure.
''' </summary>
Public Class Q2_13
    Inherits clsWordQuest

    Protected Overrides Function Mark2() As Boolean
        Dim oResult As clsResult = New clsResult
        Try
            oResult.AddResult(_Word.App.ActiveWindow.View.Type = Microsoft.Office.Interop.Word.WdViewType.wdNormalView)
        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function

End Class
