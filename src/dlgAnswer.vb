''' <summary>
''' Dialog that replays the answer animation for each case of each exam question, with the questions
''' shown as a grid of tiles. On load it builds one ucAnswerQuest tile per entry in
''' `_StartMenu.Exam.QuestList` and selects the starting question and case. The current selection is
''' the pair `_ActiveQuestIndex` and `_ActiveCaseIndex`. Tile clicks, Prev/Next buttons and shortcut
''' keys all end in `_questCaseMouseUp`, which unchecks the old tiles, records the new indices,
''' writes the question text and starts `ucAnswer`'s animation. In one-question mode the tile panel
''' is hidden and navigation stays inside the active question.
''' </summary>
Public Class dlgAnswer
    Private _StartMenu As frmStartMenu
    Protected _IsOneQuest As Boolean = False
    Protected _QuestList() As ucAnswerQuest
    Private _ActiveQuestIndex As Integer = 0
    Private _ActiveCaseIndex As Integer = 0
    ''' <summary>
    ''' Starts at question 0, case 0 by delegating to the full constructor, then sets the header
    ''' line colour.
    ''' </summary>
    Sub New(Optional ByVal isOneQuest As Boolean = False)
        MyClass.New(0, 0, isOneQuest)
        lblQuestHeaderLine.BackColor = Color.FromArgb(218, 226, 239)
    End Sub
    ''' <summary>
    ''' The indices are only stored here; they are applied in `_MakeQuest` on Load, because the
    ''' tiles they refer to do not exist yet.
    ''' </summary>
    Sub New(ByVal questIndex As Integer, ByVal caseIndex As Integer, Optional ByVal isOneQuest As Boolean = False)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _ActiveQuestIndex = questIndex
        _ActiveCaseIndex = caseIndex
        _IsOneQuest = isOneQuest
        ' All exam data is read through this default form instance, so it must hold a loaded
        ' `Exam` before this dialog is shown.
        _StartMenu = My.Forms.frmStartMenu

        Me.Text = clsMos.AppConstName
        pnlFooter.BackgroundImage = clsCommon.GetImageFromFile("bg_footer.png")
        pnlQuestList.BackgroundImage = clsCommon.GetImageFromFile("bg_answer_exam.jpg")
        pcpSound.SetImageFiles("btn_anim_sound.png", "btn_anim_sound_none.png", "btn_anim_sound_on.png", "btn_anim_sound_none_on.png")
        pcpAuto.SetImageFiles("btn_anim_auto.png", "btn_anim_auto_none.png", "btn_anim_auto_on.png", "btn_anim_auto_none_on.png")
        pbpPrev.SetImageFiles("btn_anim_prev.png", "btn_anim_prev_on.png", "btn_anim_prev_on.png", "btn_anim_prev_on.png", False)
        pbpNext.SetImageFiles("btn_anim_next.png", "btn_anim_next_on.png", "btn_anim_next_on.png", "btn_anim_next_on.png", False)
        pbpClose.SetImageFiles("btn_close.png", "btn_close_on.png", "btn_close_on.png", "btn_close_on.png", False)

        ' The tiles are still built in one-question mode; only their panel is hidden.
        If _IsOneQuest Then
            pnlQuestList.Visible = False
        End If
    End Sub

    Private Sub dlgAnswer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _MakeQuest()
    End Sub

    Private Sub _MakeQuest()
        Dim i As Integer
        ' One slot per question; an empty `QuestList` gives an empty array and the loop below does
        ' not run.
        ReDim _QuestList(_StartMenu.Exam.QuestList.Count - 1)
        Dim t As Integer = 2
        Dim l As Integer = 6
        Dim count As Integer = _QuestList.Length - 1

        For i = 0 To count
            _QuestList(i) = New ucAnswerQuest
            _QuestList(i).Location = New Point(l, t)
            _QuestList(i).SetData(i, _StartMenu.Exam.QuestList(i))

            ' Tiles start at (6,2) and each moves right by width+5; after every fifth tile (i = 4,
            ' 9, …) the row drops by height+3 and left resets, so i = 5 starts the second row at x
            ' = 6.
            If i Mod 5 = 4 Then
                t += _QuestList(i).Height + 3
                l = 6
            Else
                l += _QuestList(i).Width + 5
            End If
            ' Clicking a case on a tile raises `UserCaseMouseUp` with the case panel as sender.
            AddHandler _QuestList(i).UserCaseMouseUp, AddressOf Me.ucQuestCase_MouseUp
        Next

        pnlQuestList.Controls.AddRange(_QuestList)
        ' Selects the constructor's question and case once all tiles are in the panel.
        _SetActiveCase(_ActiveQuestIndex, _ActiveCaseIndex, True)
    End Sub


    Private Function _GetActiveQuest() As ucAnswerQuest
        Return _GetActiveQuest(_ActiveQuestIndex)
    End Function

    Private Function _GetActiveQuest(ByVal questIndex As Integer) As ucAnswerQuest
        ' Out-of-range indices yield Nothing, which every caller checks before use.
        If questIndex >= 0 And questIndex < _QuestList.Length Then
            Return _QuestList(questIndex)
        End If

        Return Nothing
    End Function

    Private Function _GetActiveCase() As ucPictureCheckboxPanel
        Return _GetActiveCase(_ActiveQuestIndex, _ActiveCaseIndex)
    End Function

    Private Function _GetActiveCase(ByVal questIndex As Integer, ByVal caseIndex As Integer) As ucPictureCheckboxPanel
        Dim q As ucAnswerQuest = _GetActiveQuest(questIndex)
        If IsNothing(q) = False Then
            ' Only case indices 0 to 2 map to a panel; any other index yields Nothing, so
            ' `_SetActiveCase` then does nothing.
            Select Case caseIndex
                Case 0
                    Return q.pcpCase1
                Case 1
                    Return q.pcpCase2
                Case 2
                    Return q.pcpCase3
            End Select
        End If

        Return Nothing
    End Function

    Private Sub _SetActiveCase(ByVal questIndex As Integer, ByVal caseIndex As Integer, ByVal isTop As Boolean)
        Dim c As ucPictureCheckboxPanel = _GetActiveCase(questIndex, caseIndex)

        If IsNothing(c) = False Then
            ' A case panel's Parent is taken to be its question tile.
            Dim q As ucAnswerQuest = c.Parent
            q.QuestNoChecked = True
            c.Checked = True
            ' Reuses the click path, which reads the still-old active indices to uncheck the
            ' previous tiles before recording the new ones.
            _questCaseMouseUp(c, isTop)
        End If
    End Sub

    Private Sub _RefreshButton()
        If _IsOneQuest = False Then
            ' Prev is hidden only when at the first case of the first question and `ucAnswer` has
            ' no earlier step.
            pbpPrev.Visible = _ActiveQuestIndex > 0 Or _ActiveCaseIndex > 0 Or ucAnswer.CanPrev
            pbpNext.Visible = _ActiveQuestIndex < _StartMenu.Exam.QuestList.Count - 1 Or _
                              _ActiveCaseIndex < _StartMenu.Exam.QuestList(_StartMenu.Exam.QuestList.Count - 1).CaseList.Count - 1 Or ucAnswer.CanNext
        Else
            pbpPrev.Visible = _ActiveCaseIndex > 0 Or ucAnswer.CanPrev
            ' In one-question mode both limits are the bounds of the active question's case list.
            pbpNext.Visible = _ActiveCaseIndex < _StartMenu.Exam.QuestList(_ActiveQuestIndex).CaseList.Count - 1 Or ucAnswer.CanNext
        End If
    End Sub

    Public Sub ucAnswer_ChangeStep(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ucAnswer.ChangeStep
        _RefreshButton()
    End Sub

    Public Sub ucAnswer_PlayFinish(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ucAnswer.PlayFinish
        ' When an animation finishes, it is treated as a Next click, which gives auto-advance.
        pbpNext_Click(pbpNext, EventArgs.Empty)
    End Sub

    Public Sub ucQuestCase_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs)
        _questCaseMouseUp(sender, True)
    End Sub

    Private Sub _questCaseMouseUp(ByVal sender As System.Object, ByVal isTop As Boolean)
        Dim oldCase As ucPictureCheckboxPanel
        ' The sender must be a case panel whose Parent is a ucAnswerQuest; the casts fail
        ' otherwise.
        Dim thisCase As ucPictureCheckboxPanel = sender
        Dim thisQuest As ucAnswerQuest = thisCase.Parent
        Dim oldQuest As ucAnswerQuest

        ' Fetched before the indices change so the previous selection can be unchecked.
        oldQuest = _GetActiveQuest()
        oldCase = _GetActiveCase()

        ' Selecting the already active case keeps it checked instead of toggling it off.
        If Not (IsNothing(oldCase)) Then
            If thisCase.Equals(oldCase) = False Then
                oldCase.Checked = False
            Else
                oldCase.Checked = True
            End If
        End If
        If Not (IsNothing(thisQuest)) Then
            ' The case index comes from comparing the sender with the tile's three panels;
            ' anything not matching case 2 or 3 counts as case 0.
            If thisCase.Equals(thisQuest.pcpCase2) Then
                _ActiveCaseIndex = 1
            ElseIf thisCase.Equals(thisQuest.pcpCase3) Then
                _ActiveCaseIndex = 2
            Else
                _ActiveCaseIndex = 0
            End If
        End If


        If Not (IsNothing(oldQuest)) Then
            If thisQuest.Equals(oldQuest) = False Then
                oldQuest.QuestNoChecked = False
            Else
                oldQuest.QuestNoChecked = True
            End If
        End If

        ' QuestIndex is the position given to `SetData` in `_MakeQuest`, so it indexes `QuestList`
        ' directly.
        _ActiveQuestIndex = thisQuest.QuestIndex

        clsMosBase.WriteQuestText(rtbQuest, _StartMenu.Exam.QuestList(thisQuest.QuestIndex), _StartMenu.Exam.IsRandom)
        ' The case number is passed 1-based; isTop is True for clicks and forward moves, False
        ' when stepping back.
        ucAnswer.PlayAnimation(_StartMenu.Exam.QuestList(thisQuest.QuestIndex).ExamNo, _StartMenu.Exam.QuestList(thisQuest.QuestIndex).QuestNo, CShort(_ActiveCaseIndex + 1), isTop)

        _RefreshButton()
    End Sub

    Private Sub pcpSound_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pcpSound.MouseUp
        ucAnswer.IsSound = pcpSound.Checked
    End Sub

    Private Sub pcpAuto_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pcpAuto.MouseUp
        ucAnswer.IsAutoPlay = pcpAuto.Checked
    End Sub

    Private Sub pbpPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbpPrev.Click

        ' `PrevStep` returns False when there is no earlier step within the current animation;
        ' only then does the selection move.
        If ucAnswer.PrevStep() = False Then
            Dim q, c As Integer
            Dim isHit As Boolean = False

            q = _ActiveQuestIndex
            c = _ActiveCaseIndex

            ' Example: at q=2, c=0 with question 1 having 3 cases, this moves to q=1, c=2. In
            ' one-question mode it stops at c=0.
            If c > 0 Then
                c -= 1
                isHit = True
            ElseIf q > 0 And _IsOneQuest = False Then
                q -= 1    '減らして
                c = _StartMenu.Exam.QuestList(q).CaseList.Count - 1
                isHit = True
            End If

            If isHit Then
                _SetActiveCase(q, c, False)
            End If
        End If

        _RefreshButton()
    End Sub

    Private Sub pbpNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbpNext.Click

        If ucAnswer.NextStep() = False Then
            Dim q, c As Integer
            Dim isHit As Boolean = False

            q = _ActiveQuestIndex
            c = _ActiveCaseIndex

            ' Example: at q=1, c=2 with 3 cases, this moves to q=2, c=0; at the last case of the
            ' last question nothing changes.
            If c < _StartMenu.Exam.QuestList(q).CaseList.Count - 1 Then
                c += 1
                isHit = True
            ElseIf q < _StartMenu.Exam.QuestList.Count - 1 And _IsOneQuest = False Then
                q += 1    '増やして
                c = 0
                isHit = True
            End If

            If isHit Then
                _SetActiveCase(q, c, True)
            End If
        End If

        _RefreshButton()
    End Sub

    Private Sub pbpClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbpClose.Click
        Me.Close()
    End Sub

    Private Sub rtbQuest_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtbQuest.Enter
        ' Focus is moved off the question text box, so the text cannot be edited or hold the caret
        ' and key events stay with the form.
        pnlFooter.Focus()
    End Sub
    Private Sub dlgAnswer_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases `ucAnswer`'s sound when the dialog closes.
        ucAnswer.CloseSound()
    End Sub

#Region " ショートカットキー "
    Private Sub dlgAnswer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Backspace and Enter act as Prev and Next only while the matching button is visible, so
        ' keys obey the same limits as the buttons.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Back) Then
            If pbpPrev.Visible Then
                pbpPrev_Click(pbpPrev, EventArgs.Empty)
            End If
        ElseIf e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            If pbpNext.Visible Then
                pbpNext_Click(pbpNext, EventArgs.Empty)
            End If
        End If
    End Sub

    Private Sub dlgAnswer_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' The Left and Right arrows do the same on key release.
        If e.KeyCode = Keys.Left Then
            If pbpPrev.Visible Then
                pbpPrev_Click(pbpPrev, EventArgs.Empty)
            End If
        ElseIf e.KeyCode = Keys.Right Then
            If pbpNext.Visible Then
                pbpNext_Click(pbpNext, EventArgs.Empty)
            End If
        End If
    End Sub
#End Region

End Class
