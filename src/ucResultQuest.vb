''' <summary>
''' Shows one question's row on the result screen. SetData fills the row from a clsExamQuest, and
''' SetBlank hides its contents for an empty row; both first tint the row by the parity of its
''' index. Each answer case gets a picture button, chosen from its review result, the time-out state
''' and its original result, plus a label with its standard text. A click on a result button is
''' passed on as UserResultClick. A click on the question name shows the question text in the shared
''' tooltip, and the review checkbox writes straight back into the held clsExamQuest.
''' </summary>
Public Class ucResultQuest
    Public QuestIndex As Integer
    Private _ExamQuest As clsExamQuest
    Private _IsRandom As Boolean

    ''' <summary>
    ''' Supplied only by SetData. The question label's click and mouse-leave handlers use it, so
    ''' SetData must run before those events.
    ''' </summary>
    Private _HelpToolTip As ToolTip = Nothing

    ''' <summary>コンストラクタ</summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' この呼び出しはデザイナで必要です。
        InitializeComponent()
        lblLeftLine.BackColor = Color.FromArgb(System.Convert.ToInt32("FF90B2F2", 16))
        lblRightLine.BackColor = Color.FromArgb(System.Convert.ToInt32("FF90B2F2", 16))
        lblFooterLine.BackColor = Color.FromArgb(System.Convert.ToInt32("FF90B2F2", 16))
    End Sub

    ''' <summary> データセット </summary>
    ''' <remarks></remarks>
    Public Sub SetData(ByVal viewIndex As Integer, ByVal questIndex As Integer, ByRef examQuest As clsExamQuest, ByVal isRandom As Boolean, ByVal helpToolTip As ToolTip)
        _SetBackColor(viewIndex)

        ' Stored before cbReview.Checked is set below, because that assignment can raise
        ' CheckedChanged, and that handler writes into _ExamQuest.
        _ExamQuest = examQuest
        _HelpToolTip = helpToolTip
        Me.QuestIndex = questIndex
        _IsRandom = isRandom

        ' questIndex is zero-based, so index 0 is shown as 問題1.
        lblQuestName.Text = String.Format("問題{0}", questIndex + 1)

        Dim objPbp As ucPictureButtonPanel
        Dim objLbl As Label

        ' There are only three slots. Index 1 maps to the second slot and index 2 to the third;
        ' index 0, or any index above 2, maps to the first.
        For caseIndex As Integer = 0 To _ExamQuest.CaseList.Count - 1
            Select Case caseIndex
                Case 1
                    objPbp = pbpResult2
                    objLbl = lblStandard2
                Case 2
                    objPbp = pbpResult3
                    objLbl = lblStandard3
                Case Else
                    objPbp = pbpResult1
                    objLbl = lblStandard1
            End Select

            'イメージの設定(チェック関連で負け系列になっていたら元の解答を優先 / Onはぼやけないイメージ を設定)
            Dim imageOff As String
            Dim imageOn As String
            'リセットボタン等で、前画面で解答したものを消したとき用に、レビューで負けのものを優先
            If _ExamQuest.CaseList(caseIndex).ReviewResult = clsResult.ResultTypes.Right Then
                imageOff = "btn_result_case_right_review.png"
                imageOn = "btn_result_case_right_review_on.png"
                objPbp.SetImageFiles(imageOff, imageOn, False)
            ElseIf _ExamQuest.CaseList(caseIndex).ReviewResult = clsResult.ResultTypes.Miss Then
                imageOn = "btn_result_case_miss_review.png"
                imageOff = "btn_result_case_miss_review_on.png"
                objPbp.SetImageFiles(imageOn, imageOff, False)

            ElseIf _ExamQuest.IsTimeOut Then
                'レビュー(OX設定)されてない場合、ダメな状態で終わっていてよかったなと思ってもらうため、 元の解答(OX)が普通に正解系列なモノは、正解イメージを表示する
                If _ExamQuest.CaseList(caseIndex).Result = clsResult.ResultTypes.Right Then
                    imageOn = "btn_result_case_right_review.png"
                    imageOff = "btn_result_case_right_review_on.png"
                    objPbp.SetImageFiles(imageOn, imageOff, False)
                Else
                    imageOn = "btn_result_case_miss_review.png"
                    imageOff = "btn_result_case_miss_review_on.png"
                    objPbp.SetImageFiles(imageOn, imageOff, False)
                End If
            Else
                'レビュー(OX設定)されてたり、されて以内でも回答にCHECKがついている場合
                If _ExamQuest.CaseList(caseIndex).Result = clsResult.ResultTypes.Right Then
                    imageOn = "btn_result_case_right.png"
                    imageOff = "btn_result_case_right_on.png"
                    objPbp.SetImageFiles(imageOn, imageOff, False)
                Else
                    imageOn = "btn_result_case_miss.png"
                    imageOff = "btn_result_case_miss_on.png"
                    objPbp.SetImageFiles(imageOn, imageOff, False)
                End If
            End If

            objPbp.Visible = True

            ' StrConv with VbStrConv.Wide turns narrow characters into full-width ones, so a
            ' standard of "A1" shows as "Ａ１".
            objLbl.Text = StrConv(_ExamQuest.CaseList(caseIndex).Standard, VbStrConv.Wide)
            objLbl.Visible = True

        Next

        ' Setting Checked raises CheckedChanged when the value changes, and the handler writes the
        ' same value back to _ExamQuest.Check.
        cbReview.Checked = _ExamQuest.Check
        If _ExamQuest.BookMark = True Then
            picBookMark.Image = clsCommon.GetImageFromFile("img_bookmark.png")
        Else
            picBookMark.Visible = False
        End If

    End Sub

    ''' <summary> 空白設定 </summary>
    ''' <remarks></remarks>
    Public Sub SetBlank(ByVal viewIndex As Integer)
        ' An empty row is tinted the same way as a filled row, so it keeps the alternating
        ' pattern.
        _SetBackColor(viewIndex)

        lblQuestName.Visible = False
        pbpResult1.Visible = False : lblStandard1.Visible = False
        pbpResult2.Visible = False : lblStandard2.Visible = False
        pbpResult3.Visible = False : lblStandard3.Visible = False
        cbReview.Visible = False
        picBookMark.Visible = False
    End Sub

    Private Sub _SetBackColor(ByVal viewIndex As Integer)
        Dim rowBackColor As Color
        ' Even view indexes get one fixed colour and odd indexes get another, so rows 0, 1 and 2
        ' come out as A, B, A.
        If viewIndex Mod 2 = 0 Then
            rowBackColor = Color.FromArgb(System.Convert.ToInt32("FFDAE3F4", 16))
        Else
            rowBackColor = Color.FromArgb(System.Convert.ToInt32("FFEAF1FB", 16))
        End If

        Me.BackColor = rowBackColor
        lblQuestName.BackColor = rowBackColor
        pbpResult1.BackColor = rowBackColor : pbpResult2.BackColor = rowBackColor : pbpResult3.BackColor = rowBackColor
        lblStandard1.BackColor = rowBackColor : lblStandard2.BackColor = rowBackColor : lblStandard3.BackColor = rowBackColor
    End Sub

    Private Sub _ViewHelp(ByVal message As String)
        ' Mouse coordinates are on the screen, so the form's Left and Top are subtracted to make
        ' them relative to the parent form. The tooltip appears 24 pixels right of the pointer and
        ' stays for 60000 ms unless the mouse-leave handler hides it first.
        _HelpToolTip.Show(message, Me.ParentForm, MousePosition.X - Me.ParentForm.Left + 24, MousePosition.Y - Me.ParentForm.Top, 60000)
    End Sub


#Region "EVENT定義（独自イベント）"
    ''' <summary>ユーザーの結果クリックイベント</summary>
    ''' <remarks></remarks>
    Public Event UserResultClick As System.EventHandler

#End Region

#Region "イベント"
    Private Sub pbpResult_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles pbpResult1.Click, _
                             pbpResult2.Click, pbpResult3.Click
        ' The clicked button is passed on as sender, so a listener can tell which of the three
        ' cases was clicked.
        RaiseEvent UserResultClick(sender, e)
    End Sub

    Private Sub lblQuestName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblQuestName.Click
        Dim strShowText As String = ""
        If _IsRandom Then
            ' Only in random order are the exam and question numbers put in front of the text from
            ' clsMosBase.GetQuestText.
            strShowText &= String.Format("第{0}回模擬試験　問題{1}" & vbCrLf, _ExamQuest.ExamNo, _ExamQuest.QuestNo)
        End If
        strShowText &= clsMosBase.GetQuestText(_ExamQuest)

        _ViewHelp(strShowText)
    End Sub

    Private Sub lblQuestName_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblQuestName.MouseEnter
        Dim oldFont As Font = lblQuestName.Font
        ' The arguments are read from the current font before the assignment, so Bold is added to
        ' its existing style. The old font is disposed only after the label already holds the new
        ' one.
        lblQuestName.Font = New Font(lblQuestName.Font.FontFamily, lblQuestName.Font.Size, lblQuestName.Font.Style Or FontStyle.Bold)
        oldFont.Dispose()
    End Sub

    Private Sub lblQuestName_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblQuestName.MouseLeave
        Dim oldFont As Font = lblQuestName.Font
        ' The And Not clears only the Bold bit and keeps any other style flags.
        lblQuestName.Font = New Font(lblQuestName.Font.FontFamily, lblQuestName.Font.Size, lblQuestName.Font.Style And Not FontStyle.Bold)
        oldFont.Dispose()
        _HelpToolTip.Hide(Me.ParentForm)
    End Sub

    Private Sub ucResultQuest_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' This spreads the leftover width into four equal gaps. For example, with pnlBookMark.Left
        ' 500, lblQuestName.Right 100 and panel widths 80, 60 and 60, the gap is 50. The panels
        ' then start at 150, 280 and 390, and the last one ends 50 pixels before the bookmark.
        Dim baseWidth As Integer = (pnlBookMark.Left - lblQuestName.Right - pnlResult.Width - pnlStandard.Width - pnlReview.Width) / 4

        pnlResult.Left = lblQuestName.Right + baseWidth
        pnlStandard.Left = pnlResult.Right + baseWidth
        pnlReview.Left = pnlStandard.Right + baseWidth
    End Sub

    Private Sub cbReview_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbReview.CheckedChanged
        ' Keeps the question's Check flag in step with the box, both for user clicks and for the
        ' assignment in SetData.
        _ExamQuest.Check = cbReview.Checked
    End Sub
#End Region

End Class
