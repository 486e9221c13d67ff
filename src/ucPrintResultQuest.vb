''' <summary>
''' Fills one printed result row for a question. It shades the row by index parity, writes a ○/×
''' mark and a full-width standard value for each case into up to three label pairs, and shows the
''' exam and question numbers only when isRandom is set.
''' </summary>
Public Class ucPrintResultQuest

    Public Sub SetData(ByVal viewIndex As Integer, ByRef examQuest As clsExamQuest, ByVal isRandom As Boolean)

        lblQuestName.Text = String.Format("問題{0}", viewIndex)

        Dim rowColor As Color
        ' Even indices get the light blue tint and odd ones white, so consecutive rows alternate;
        ' e.g. 問題2 is tinted and 問題3 is white.
        If viewIndex Mod 2 = 0 Then
            rowColor = Color.FromArgb(218, 227, 244)
        Else
            rowColor = Color.White
        End If
        Me.BackColor = rowColor
        lblQuestName.BackColor = rowColor
        lblResult1.BackColor = rowColor
        lblResult2.BackColor = rowColor
        lblResult3.BackColor = rowColor
        lblStandard1.BackColor = rowColor
        lblStandard2.BackColor = rowColor
        lblStandard3.BackColor = rowColor
        lblExamQuestName.BackColor = rowColor

        Dim lblResult As Label
        Dim lblStandard As Label

        For i As Integer = 0 To examQuest.CaseList.Count - 1
            ' Index 0 and any index from 3 up fall to Case Else, so a fourth case would overwrite
            ' the first label pair.
            Select Case i
                Case 1 : lblResult = lblResult2 : lblStandard = lblStandard2
                Case 2 : lblResult = lblResult3 : lblStandard = lblStandard3
                Case Else : lblResult = lblResult1 : lblStandard = lblStandard1
            End Select
            ' A review result of Right or Miss takes precedence over the answered Result and is
            ' always drawn gray.
            If examQuest.CaseList(i).ReviewResult = clsResult.ResultTypes.Right Then
                lblResult.Text = "○"
                lblResult.ForeColor = Color.DarkGray
            ElseIf examQuest.CaseList(i).ReviewResult = clsResult.ResultTypes.Miss Then
                lblResult.Text = "×"
                lblResult.ForeColor = Color.DarkGray
            Else
                ' Any Result other than Right shows ×; a timed-out question is drawn gray instead
                ' of black.
                If examQuest.CaseList(i).Result = clsResult.ResultTypes.Right Then
                    lblResult.Text = "○"
                Else
                    lblResult.Text = "×"
                End If
                If examQuest.IsTimeOut Then
                    lblResult.ForeColor = Color.DarkGray
                Else
                    lblResult.ForeColor = Color.Black
                End If
            End If
            lblResult.Visible = True
            ' Standard is turned into a string and widened, so 12 prints as １２.
            lblStandard.Text = StrConv(CStr(examQuest.CaseList(i).Standard), VbStrConv.Wide)
            lblStandard.Visible = True
        Next

        'ランダムの場合
        If isRandom Then
            lblExamQuestName.Text = String.Format("第{0}回 問題{1}", examQuest.ExamNo, examQuest.QuestNo)
            lblExamQuestName.Visible = True
            lblLine4.Visible = True
        Else
            lblExamQuestName.Visible = False
            lblLine4.Visible = False
        End If

    End Sub
End Class
