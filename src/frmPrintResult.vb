''' <summary>
''' Fills a printable exam-result form from the start menu's current Exam, with the app, text and
''' level names set in the constructor. Load first stores the start-menu form in _StartMenu, which
''' every later step reads. It then collects each standard's right rate for a radar chart and builds
''' the per-standard and per-question row lists. Finally it fills the exam summary and draws the
''' chart into picRadar.
''' </summary>
Public Class frmPrintResult

    Private _StartMenu As frmStartMenu

    Public Sub New()
        InitializeComponent()
        Me.Text = clsMos.AppConstName
        lblAppName.Text = clsMos.AppConstName
        lblTextName.Text = clsMos.TextName
        lblLevelName.Text = clsMos.LevelName

    End Sub
    Private Sub frmPrintResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must be set before the _Make calls below, because each of them reads the Exam through
        ' this field.
        _StartMenu = frmStartMenu

        'レーダーチャート
        Dim rc As clsRadarChart
        'データセット
        Dim arRc As Integer()
        Dim i As Integer
        Dim lstStandard As List(Of clsStandard)

        ' One chart value per standard, in list order, so the chart's axes follow
        ' GetStandardCountList.
        lstStandard = _StartMenu.Exam.GetStandardCountList
        ReDim arRc(lstStandard.Count - 1)
        For i = 0 To arRc.Length - 1
            arRc(i) = lstStandard(i).GetRightRate()
        Next

        _MakeStandard()
        _MakeQuest()
        _MakeExam()

        rc = New clsRadarChart(Me.picRadar)
        rc.IsLergeThumbnail = False
        rc.Radius = 90
        rc.WriteChart(arRc)

    End Sub

    Private Sub _MakeExam()
        Dim tmr As clsExamTimer

        '実施した模擬試験
        If _StartMenu.Exam.IsRandom Then
            Me.lblSelectExam.Text = "ランダム試験"
        Else
            Me.lblSelectExam.Text = String.Format("第{0}回模擬試験", _StartMenu.Exam.ExamNo)
        End If
        ' One timer object formats both times; UseTime is overwritten before each
        ' GetResultTimeString call.
        tmr = New clsExamTimer(True)
        '実施日
        Me.lblStartDate.Text = _StartMenu.Exam.StartDate.ToString("yyyy.MM.dd")
        '試験時間       '復習時間
        If _StartMenu.Exam.NoUseTimeCount = True Then
            Me.lblExamTime.Text = "--:--"
        Else
            tmr.UseTime = _StartMenu.Exam.ExamTime
            Me.lblExamTime.Text = tmr.GetResultTimeString()
        End If
        ' Review time shows "--:--" when timing was off or ReviewTime equals its type's default
        ' (Nothing).
        If _StartMenu.Exam.NoUseTimeCount = True _
            Or _StartMenu.Exam.ReviewTime = Nothing _
        Then
            Me.lblReviewTime.Text = "--:--"
        Else
            tmr.UseTime = _StartMenu.Exam.ReviewTime
            Me.lblReviewTime.Text = tmr.GetResultTimeString()
        End If
        '   結果
        Me.chkUseTimeCount.Checked = _StartMenu.Exam.NoUseTimeCount
        Me.chkUseResult.Checked = _StartMenu.Exam.UseResult
        Me.chkUseAnswer.Checked = _StartMenu.Exam.UseAnswer
        '   結果
        Me.lblExamRate.Text = CInt(_StartMenu.Exam.GetAnswerRate)


    End Sub
    Private Sub _MakeStandard()
        Dim arStandard() As ucPrintResultStandard
        Dim ix As Integer
        Dim intStartY As Integer
        Dim lstData As List(Of clsStandard)

        ' Row count comes from clsMos.StandardList, so lstData must have at least that many
        ' entries, because row ix reads lstData(ix).
        ReDim arStandard(clsMos.StandardList.Length - 1)
        intStartY = 0
        lstData = _StartMenu.Exam.GetStandardCountList()
        For ix = 0 To arStandard.Length - 1
            arStandard(ix) = New ucPrintResultStandard
            arStandard(ix).Location = New Point(0, intStartY)
            arStandard(ix).SetData(lstData(ix))

            ' Rows stack downward: heights of 30 give Y positions 0, 30, 60.
            intStartY += arStandard(ix).Height
        Next
        Me.pnlStandardList.Controls.AddRange(arStandard)

    End Sub
    Private Sub _MakeQuest()
        Dim arQuest() As ucPrintResultQuest
        Dim intStartY As Integer
        Dim ix As Integer

        If _StartMenu.Exam.IsRandom Then
            Me.lblExamQuest.Visible = True
            Me.lblLine4.Visible = True
        Else
            Me.lblExamQuest.Visible = False
            Me.lblLine4.Visible = False

            ' With the question column hidden, the memo label moves left by half its width, e.g.
            ' 40 px for a width of 80.
            Me.lblMemo.Left -= CInt(Me.lblExamQuest.Width / 2)
        End If
        ' An empty QuestList gives an empty array, so no rows are added and the panel height
        ' becomes 1.
        ReDim arQuest(_StartMenu.Exam.QuestList.Count - 1)
        intStartY = 0
        For ix = 0 To arQuest.Length - 1
            arQuest(ix) = New ucPrintResultQuest
            arQuest(ix).Location = New Point(0, intStartY)
            ' Question numbers shown are 1-based.
            arQuest(ix).SetData(ix + 1, _StartMenu.Exam.QuestList(ix), _StartMenu.Exam.IsRandom)
            intStartY += arQuest(ix).Height
        Next

        Me.pnlQuestList.Controls.AddRange(arQuest)
        Me.pnlQuestList.Height = intStartY + 1
    End Sub

End Class
