' Marks a Word exercise on window splitting and grammar checking. AfterOpen saves the
' application's check-grammar-as-you-type option and switches it on, so Mark2 passes only once the
' user turns it off. BeforeClose restores the saved value.
Imports Microsoft.Office.Interop


Public Class Q2_21
    Inherits clsWordQuest

    Private _TmpCheckGrammarAsYouType As Boolean

    Public Overrides Sub AfterOpen()
        _TmpCheckGrammarAsYouType = _Word.App.Options.CheckGrammarAsYouType
        _Word.App.Options.CheckGrammarAsYouType = True
        MyBase.AfterOpen()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.Options.CheckGrammarAsYouType = _TmpCheckGrammarAsYouType
        MyBase.BeforeClose()
    End Sub

#Region "正解チェック"
    ''' <summary>
    ''' 問題１の正解チェック
    ''' </summary>
    ''' <returns>正解ならTrue</returns>
    ''' <remarks></remarks>
    Protected Overrides Function Mark1() As Boolean

        Dim ret As New clsResult
        Try
            Dim window As Word.Window = _Word.App.ActiveWindow

            ' Both the Split flag and a pane count of exactly two are required.
            ret.AddResult(window.Split)
            If window.Panes.Count = 2 Then
                ret.AddResult(True)
            Else
                ret.AddResult(False)
            End If

        Catch ex As Exception
            ret.AddResult(False)
        End Try

        Return ret.IsRight

    End Function


    ''' <summary>
    ''' 問題２の正解チェック
    ''' </summary>
    ''' <returns>正解ならTrue</returns>
    ''' <remarks></remarks>
    Protected Overrides Function Mark2() As Boolean

        Dim ret As New clsResult
        Try
            ' Reads the application-wide option, not a setting of the document.
            ret.AddResult(Not _Word.App.Options.CheckGrammarAsYouType)

        Catch ex As Exception
            ret.AddResult(False)
        End Try

        Return ret.IsRight

    End Function

#End Region

End Class
