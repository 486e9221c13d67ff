''' <summary>
''' The answer animation of a round, opened from the start menu: each case's step image, Next and
''' Prev through the cases and questions, and auto-play on the media player's stand-in.
''' </summary>
Public Class AnswerDialogTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Reset()
    End Sub

    ''' <summary>Picks round 1 on the start menu and opens its answer animation with act run on it.</summary>
    Private Shared Sub WithRound1Answer(ByVal act As Action(Of dlgAnswer))
        Ui.Run(Sub()
                   Dim menu As frmStartMenu = Ui.DefaultForm(Of frmStartMenu)()
                   Dim button As ucPictureCheckboxPanel = CType(Ui.GetPrivate(menu, "pcpExam01"), ucPictureCheckboxPanel)
                   button.Checked = True
                   Ui.CallPrivate(menu, "pcpExam_MouseUp", button, Nothing)
                   WhileShown(Sub() Ui.CallPrivate(menu, "pbpAnswer_Click", menu, EventArgs.Empty), act)
               End Sub)
    End Sub

    ''' <summary>The question and case whose step the dialog shows, as "question-case", once its image is shown.</summary>
    Private Shared Function Showing(ByVal dlg As dlgAnswer) As String
        Dim answer As ucAnswer = Find(Of ucAnswer)(dlg, "ucAnswer")
        Assert.NotNull(Find(Of PictureBox)(answer, "picAnswer").Image)
        Dim quest As Short = CShort(Ui.GetPrivate(answer, "_QuestNo"))
        Assert.StartsWith("第1回模擬試験 問題" & quest, Find(Of RichTextBox)(dlg, "rtbQuest").Text)
        Return quest & "-" & CShort(Ui.GetPrivate(answer, "_CaseNo"))
    End Function

    Private Shared Sub Press(ByVal dlg As dlgAnswer, ByVal button As String)
        Dim pbp As ucPictureButtonPanel = Find(Of ucPictureButtonPanel)(dlg, button)
        Assert.True(pbp.Visible)
        Ui.CallPrivate(dlg, button & "_Click", pbp, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub RoundAnswerShowsTheFirstStepAndMovesWithNextAndPrev()
        WithRound1Answer(Sub(dlg)
                             Assert.Equal("1-1", Showing(dlg))
                             Assert.False(Find(Of ucPictureButtonPanel)(dlg, "pbpPrev").Visible)
                             Press(dlg, "pbpNext")
                             Assert.Equal("2-1", Showing(dlg))
                             Press(dlg, "pbpNext")
                             Assert.Equal("2-2", Showing(dlg))
                             Press(dlg, "pbpNext")
                             Assert.Equal("3-1", Showing(dlg))
                             Press(dlg, "pbpPrev")
                             Assert.Equal("2-2", Showing(dlg))
                             Press(dlg, "pbpPrev")
                             Press(dlg, "pbpPrev")
                             Assert.Equal("1-1", Showing(dlg))
                             Assert.False(Find(Of ucPictureButtonPanel)(dlg, "pbpPrev").Visible)
                         End Sub)
    End Sub

    <Fact>
    Public Sub AutoPlayRunsOnToTheNextCaseWhenTheNarrationEnds()
        ' The shipped narration of each step runs to its end on the media player's stand-in, and
        ' the next step follows a second later.
        WithRound1Answer(Sub(dlg)
                             Assert.Equal("1-1", Showing(dlg))
                             Ui.Pump(1500)
                             Assert.Equal("2-1", Showing(dlg))
                             Ui.Pump(1000)
                             Assert.Equal("2-2", Showing(dlg))
                         End Sub)
    End Sub

    <Fact>
    Public Sub AutoPlayRunsOnPastAStepWithNoNarration()
        ' Narration is optional: a step without its file stays as long as a silent step, 4 s.
        Dim sound As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "1", "answerfiles", "sounds", "1-01-1-99.mp3")
        File.Move(sound, sound & ".away")
        Try
            WithRound1Answer(Sub(dlg)
                                 Assert.Equal("1-1", Showing(dlg))
                                 Ui.Pump(4500)
                                 Assert.Equal("2-1", Showing(dlg))
                             End Sub)
        Finally
            File.Move(sound & ".away", sound)
        End Try
    End Sub
End Class
