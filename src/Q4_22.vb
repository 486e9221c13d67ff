''' <summary>
''' Checks a find-and-bold task and a zoom task. The load and close hooks call
''' clsWordQuest.ClearFindOption on the Word application before the base handling, so Mark1 reads
''' whatever Selection.Find state exists after that call.
''' </summary>
Public Class Q4_22
    Inherits clsWordQuest

    Public Overrides Sub AfterLoad()
        clsWordQuest.ClearFindOption(_Word.App)
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub BeforeClose()
        clsWordQuest.ClearFindOption(_Word.App)
        MyBase.BeforeClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim res As New clsResult

        Try
            With _Word.App.Selection
                res.AddResult(CompStr(.Find.Text, "会員様限定"))
                res.AddResult(CompStr(.Find.Replacement.Text, "会員様限定") Or
                    CompStr(.Find.Replacement.Text, ""))
            End With
            With _Word.App.ActiveDocument
                ' Bold returns -1 when the whole range is bold and 0 when none of it is. So
                ' characters 39–44 and 139–144 must be bold, while the single characters on either
                ' side and the gap 44–139 stay plain.
                res.AddResult(.Range(39, 44).Bold = -1)
                res.AddResult(.Range(139, 144).Bold = -1)
                res.AddResult(.Range(38, 39).Bold = 0)
                res.AddResult(.Range(44, 139).Bold = 0)
                res.AddResult(.Range(144, 145).Bold = 0)
            End With
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim res As New clsResult

        Try
            res.AddResult(_Word.App.ActiveWindow.View.Zoom.Percentage = 85)
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function
End Class
