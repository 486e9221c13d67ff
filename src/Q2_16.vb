''' <summary>
''' Mark2 passes when the active window uses a full-page zoom, and it checks every pane when the
''' window is split.
''' </summary>
Public Class Q2_16
    Inherits clsWordQuest

    Protected Overrides Function Mark2() As Boolean
        Dim oResult As clsResult = New clsResult
        Try
            With _Word.App.ActiveWindow
                ' A split window first records a pass, then adds one failure at the first pane
                ' that is not set to full-page fit. A window that is not split is judged by its
                ' own view.
                If .Split And .Panes.Count > 1 Then
                    oResult.AddResult(True)
                    For Each oPane As Microsoft.Office.Interop.Word.Pane In .Panes
                        If oPane.View.Zoom.PageFit <> Microsoft.Office.Interop.Word.WdPageFit.wdPageFitFullPage Then
                            oResult.AddResult(False)
                            Exit For
                        End If
                    Next
                Else
                    oResult.AddResult(.View.Zoom.PageFit = Microsoft.Office.Interop.Word.WdPageFit.wdPageFitFullPage)
                End If
            End With
        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function

End Class
