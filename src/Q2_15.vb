''' <summary>
''' AfterLoad switches the active window to inline revisions. BeforeClose restores the saved view
''' type and revisions mode before the base handler runs. Mark2 checks the header and footer
''' distances in the active document's page setup.
''' </summary>
Public Class Q2_15
    Inherits clsWordQuest

    Private _TmpViewType As Microsoft.Office.Interop.Word.WdViewType
    Private _TmpRevisionsMode As Microsoft.Office.Interop.Word.WdRevisionsMode

    Public Overrides Sub AfterLoad()

        _TmpViewType = _Word.App.ActiveWindow.View.Type
        ' The view type and the revisions mode are saved here and put back in BeforeClose.
        _TmpRevisionsMode = _Word.App.ActiveWindow.View.RevisionsMode
        _Word.App.ActiveWindow.View.RevisionsMode = Microsoft.Office.Interop.Word.WdRevisionsMode.wdInLineRevisions

        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub BeforeClose()

        _Word.App.ActiveWindow.View.Type = _TmpViewType
        _Word.App.ActiveWindow.View.RevisionsMode = _TmpRevisionsMode

        MyBase.BeforeClose()
    End Sub

    Protected Overrides Function Mark2() As Boolean
        Dim oResult As clsResult = New clsResult
        Try
            With _Word.App.ActiveDocument
                ' Header distance is accepted in the closed range 70.85 to 70.9 points, so a
                ' stored 70.87 passes. The footer distance must equal 49.6 exactly.
                oResult.AddResult(.PageSetup.HeaderDistance >= 70.85F)
                oResult.AddResult(.PageSetup.HeaderDistance <= 70.9F)
                oResult.AddResult(.PageSetup.FooterDistance = 49.6F)
            End With
        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function

End Class
