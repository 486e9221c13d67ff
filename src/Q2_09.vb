''' <summary>
''' Adjusts Word's window while grading and puts it back afterwards. AfterLoad records the view
''' type, revisions mode and ruler display, then switches to balloon revisions and hides the rulers.
''' BeforeClose writes the recorded values back, so the two must run in that order on the same
''' window. Mark1 checks indents on a block of paragraphs, and Mark2 checks the first comment.
''' </summary>
Public Class Q2_09
    Inherits clsWordQuest

    ''' <summary>
    ''' AfterLoad only saves the view type and never changes it, so any view change made in between
    ''' is undone on close.
    ''' </summary>
    Private _TmpViewType As Microsoft.Office.Interop.Word.WdViewType
    Private _TmpRevisionsMode As Microsoft.Office.Interop.Word.WdRevisionsMode
    Private _TmpDisplayRulers As Boolean

    ''' <summary>
    ''' Saves the view type, revisions mode and ruler display so that BeforeClose can put them back before the base
    ''' class closes.
    ''' </summary>
    Public Overrides Sub AfterLoad()
        _TmpViewType = _Word.App.ActiveWindow.View.Type
        _TmpRevisionsMode = _Word.App.ActiveWindow.View.RevisionsMode
        _Word.App.ActiveWindow.View.RevisionsMode = Microsoft.Office.Interop.Word.WdRevisionsMode.wdBalloonRevisions
        _TmpDisplayRulers = _Word.App.ActiveWindow.DisplayRulers
        _Word.App.ActiveWindow.DisplayRulers = False

        MyBase.AfterLoad()

    End Sub

    Public Overrides Sub BeforeClose()

        _Word.App.ActiveWindow.DisplayRulers = _TmpDisplayRulers
        _Word.App.ActiveWindow.View.Type = _TmpViewType
        _Word.App.ActiveWindow.View.RevisionsMode = _TmpRevisionsMode
        MyBase.BeforeClose()

    End Sub


    Protected Overrides Function Mark1() As Boolean
        Dim oResult As clsResult = New clsResult
        Try
            Dim oParas As Microsoft.Office.Interop.Word.Paragraphs = _Word.App.ActiveDocument.Paragraphs
            ' Paragraphs 7 to 9 need a 10.5-point first-line indent with no left indent.
            ' Paragraphs 6 and 10 around them must have neither, so the indent cannot spill past
            ' the block.
            For i As Integer = 7 To 9
                oResult.AddResult(oParas(i).FirstLineIndent = 10.5F)
                oResult.AddResult(oParas(i).LeftIndent = 0)
            Next
            oResult.AddResult(oParas(6).FirstLineIndent = 0)
            oResult.AddResult(oParas(6).LeftIndent = 0)
            oResult.AddResult(oParas(10).FirstLineIndent = 0)
            oResult.AddResult(oParas(10).LeftIndent = 0)
        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim oResult As clsResult = New clsResult
        Try
            With _Word.App.ActiveDocument
                If .Comments.Count >= 1 Then
                    ' Scope is the document text the comment is attached to, and Range is the
                    ' comment's own text.
                    With .Comments(1)
                        oResult.AddResult(CompStr(.Scope.Text, "社内試食会"))
                        oResult.AddResult(CompStr(.Range.Text, "社内試食会の日程を調整すること"))
                    End With
                End If
            End With
        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function
End Class
