Imports System.Drawing
Imports System.Runtime.ExceptionServices

''' <summary>
''' What the results, history, answer and print tests share: a marked round, the reading of a bar
''' graph, and acting on a dialog that the program shows modally.
''' </summary>
Friend Module ResultFlow
    ''' <summary>The bar graph's background on the results screen.</summary>
    Public ReadOnly ResultBack As Color = Color.FromArgb(224, 224, 224)

    ''' <summary>The start of the attempt that MarkedRound1 gives.</summary>
    Public ReadOnly AttemptDate As New Date(2001, 2, 3, 4, 5, 6)

    ''' <summary>Round 1 marked: its 10 cases of standard 2 missed, its other 31 right (76%).</summary>
    Public Function MarkedRound1() As clsExam
        Dim exam As New clsExam
        Assert.True(exam.SetQuest(1))
        exam.StartDate = AttemptDate
        For Each q In exam.QuestList
            For Each c In q.CaseList
                c.Result = If(c.Standard = 2, clsResult.ResultTypes.Miss, clsResult.ResultTypes.Right)
            Next
        Next
        Return exam
    End Function

    ''' <summary>Opens the results screen of MarkedRound1 as the start menu does. Call on the UI thread.</summary>
    Public Function ShowMarkedResults() As frmResult
        Dim menu As frmStartMenu = Ui.DefaultForm(Of frmStartMenu)()
        menu.Exam = MarkedRound1()
        menu.ChangeForm(menu, GetType(frmResult))
        Return Ui.DefaultForm(Of frmResult)()
    End Function

    ''' <summary>The percentage a bar graph shows: where its bar ends on the top row of pixels.</summary>
    Public Function BarRate(ByVal pic As PictureBox, ByVal background As Color) As Integer
        Dim bmp As Bitmap = CType(pic.Image, Bitmap)
        Dim x As Integer = bmp.Width - 2
        While x > 0 AndAlso bmp.GetPixel(x, 1).ToArgb() = background.ToArgb()
            x -= 1
        End While
        Return CInt(Math.Round(Math.Max(0, x - 1) * 100 / (bmp.Width - 2)))
    End Function

    ''' <summary>The control of that name inside owner.</summary>
    Public Function Find(Of T As Control)(ByVal owner As Control, ByVal name As String) As T
        Return CType(owner.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Runs open (which shows a T modally), runs act on that T once it shows, then closes it and
    ''' rethrows what act threw. Call on the UI thread.
    ''' </summary>
    Public Sub WhileShown(Of T As Form)(ByVal open As Action, ByVal act As Action(Of T))
        Dim err As ExceptionDispatchInfo = Nothing
        Dim seen As Boolean = False
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dlg As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                   If dlg Is Nothing Then Return
                                   timer.Stop()
                                   seen = True
                                   Try
                                       act(dlg)
                                   Catch ex As Exception
                                       err = ExceptionDispatchInfo.Capture(ex)
                                   End Try
                                   dlg.Close()
                               End Sub
        timer.Start()
        open()
        timer.Dispose()
        If err IsNot Nothing Then err.Throw()
        Assert.True(seen, GetType(T).Name & " did not show")
    End Sub
End Module

''' <summary>
''' The results screen of a marked exam (rate, standards list, case buttons) and the history
''' screen (list, open, delete), reached behind the start menu's disc check.
''' </summary>
Public Class ResultScreenTests
    Implements IDisposable

    Private ReadOnly _HistoryFile As String = Path.Combine(clsMosBase.GetHistoyFolderPath(), "examhistory.xml")
    Private ReadOnly _HadHistory As Boolean = File.Exists(_HistoryFile)

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Reset()
        clsHistory.DeleteExamXml(AttemptDate.ToString("yyyy/MM/dd HH:mm:ss"))
        If Not _HadHistory AndAlso Not File.ReadAllText(_HistoryFile).Contains("<exam") Then File.Delete(_HistoryFile)
    End Sub

    <Fact>
    Public Sub ResultsShowTheRateAndARowPerStandard()
        Ui.Run(Sub()
                   Dim menu As frmStartMenu = Ui.DefaultForm(Of frmStartMenu)()
                   Dim result As frmResult = ShowMarkedResults()
                   Assert.True(result.Visible)
                   ' The program runs on: a failing Load would end it, closing the start menu.
                   Assert.False(menu.IsDisposed)
                   Assert.Equal(76, BarRate(Find(Of PictureBox)(result, "picRate"), ResultBack))

                   Dim list As Panel = Find(Of Panel)(result, "pnlStandardList")
                   Dim header As ucResultStandardHeader = list.Controls.OfType(Of ucResultStandardHeader)().Single()
                   Dim rows As List(Of ucResultStandard) = list.Controls.OfType(Of ucResultStandard)().OrderBy(Function(r) r.Top).ToList()
                   Assert.Equal(clsMos.StandardList.Length, rows.Count)
                   Assert.True(header.Visible)
                   Assert.True(header.Bottom <= rows(0).Top)
                   For i As Integer = 0 To rows.Count - 1
                       Assert.Equal(clsMos.StandardList(i), Find(Of Label)(rows(i), "lblTitle").Text)
                       Assert.Equal(If(i = 1, 0, 100), BarRate(Find(Of PictureBox)(rows(i), "picRate"), ResultBack))
                   Next
                   Assert.Equal("　９設問中　９問正答", Find(Of Label)(rows(0), "lblResult").Text)
                   Assert.Equal("１０設問中　０問正答", Find(Of Label)(rows(1), "lblResult").Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub CaseButtonOpensThatCasesAnswer()
        Ui.Run(Sub()
                   Dim result As frmResult = ShowMarkedResults()

                   ' Question 2's second case.
                   Dim quest As ucResultQuest = Find(Of Panel)(result, "pnlQuestList1").Controls.OfType(Of ucResultQuest)().Single(Function(q) q.QuestIndex = 1)
                   Dim button As ucPictureButtonPanel = Find(Of ucPictureButtonPanel)(quest, "pbpResult2")
                   WhileShown(Of dlgAnswer)(Sub() Ui.CallPrivate(button, "pnlButton_Click", button, EventArgs.Empty),
                                            Sub(dlg)
                                                Dim answer As ucAnswer = Find(Of ucAnswer)(dlg, "ucAnswer")
                                                Assert.Equal(2S, CShort(Ui.GetPrivate(answer, "_QuestNo")))
                                                Assert.Equal(2S, CShort(Ui.GetPrivate(answer, "_CaseNo")))
                                                Assert.NotNull(Find(Of PictureBox)(answer, "picAnswer").Image)
                                                Assert.StartsWith("第1回模擬試験 問題2", Find(Of RichTextBox)(dlg, "rtbQuest").Text)
                                            End Sub)
                   Assert.True(result.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub HistoryListsAnAttemptOpensItAndDeletesItAfterYes()
        Dim exam As clsExam = MarkedRound1()
        clsHistory.WriteDataXml(exam)
        Ui.Run(Sub()
                   Dim menu As frmStartMenu = Ui.DefaultForm(Of frmStartMenu)()
                   Ui.CallPrivate(menu, "pbpHistory_Click", menu, EventArgs.Empty)

                   ' The attempt is round 1's oldest: the row that names the round, as its first time.
                   Dim history As frmHistory = Ui.DefaultForm(Of frmHistory)()
                   Assert.True(history.Visible)
                   Dim row As ucResultExam = Attempt(history, exam.StartDate)
                   Assert.Equal("第1回模擬試験", Find(Of Label)(row, "lblExamNo").Text)
                   Assert.True(Find(Of Label)(row, "lblExamNo").Visible)
                   Assert.Equal("１回目", Find(Of Label)(row, "lblCount").Text)
                   Assert.Equal("2001.02.03", Find(Of Label)(row, "lblStartDate").Text)
                   Assert.Equal(76, BarRate(Find(Of PictureBox)(row, "picRate"), Color.FromArgb(255, 222, 171)))

                   Ui.CallPrivate(row, "pbpResult_Click", row, EventArgs.Empty)
                   Dim result As frmResult = Ui.DefaultForm(Of frmResult)()
                   Assert.True(result.Visible)
                   Assert.False(history.Visible)
                   Assert.Equal(exam.StartDate, menu.Exam.StartDate)
                   Assert.Equal("2001.02.03", Find(Of Label)(result, "lblStartDate").Text)
                   Assert.Equal(76, BarRate(Find(Of PictureBox)(result, "picRate"), ResultBack))

                   ' Back to the history through the results screen, and delete the attempt.
                   Ui.CallPrivate(result, "pbpHistory_Click", result, EventArgs.Empty)
                   history = Ui.DefaultForm(Of frmHistory)()
                   Assert.True(history.Visible)
                   row = Attempt(history, exam.StartDate)
                   Ui.Answer(DialogResult.Yes)
                   Ui.CallPrivate(row, "pbpDelete_Click", row, EventArgs.Empty)
                   Assert.Equal({"この試験履歴を削除しますか？" & vbCrLf & "一旦削除すると、復元することはできません。"}, Ui.Messages)
                   Assert.Empty(Rows(history).Where(Function(r) CDate(r.XmlIndex) = exam.StartDate))
               End Sub)
        Dim saved As New clsHistory
        Assert.True(saved.ReadListXml())
        Assert.DoesNotContain(saved.ExamList.Items.Values.SelectMany(Function(d) d.Values), Function(d) CDate(d.StartDate) = exam.StartDate)
    End Sub

    <Fact>
    Public Sub HistoryReadsAttemptsOfTwoRoundsThatShareAStartDate()
        Dim round2 As New clsExam
        Assert.True(round2.SetQuest(2))
        round2.StartDate = AttemptDate
        clsHistory.WriteDataXml(MarkedRound1())
        clsHistory.WriteDataXml(round2)
        Dim key As String = AttemptDate.ToString("yyyy/MM/dd HH:mm:ss")
        Try
            Dim saved As New clsHistory
            Assert.True(saved.ReadListXml())
            Assert.True(saved.ExamList.Items("01").ContainsKey(key))
            Assert.True(saved.ExamList.Items("02").ContainsKey(key))
        Finally
            clsHistory.DeleteExamXml(key)
        End Try
    End Sub

    Private Shared Function Rows(ByVal history As frmHistory) As IEnumerable(Of ucResultExam)
        Return Find(Of Panel)(history, "pnlResultList").Controls.OfType(Of ucResultExam)()
    End Function

    Private Shared Function Attempt(ByVal history As frmHistory, ByVal startDate As Date) As ucResultExam
        Return Rows(history).Single(Function(r) CDate(r.XmlIndex) = startDate)
    End Function
End Class
