Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' The exam screen (frmExam) run as the start menu and the results screen start it, with Word's
''' stand-in: Next, Skip, Reset and Exit, the backup and its resume, review mode, and Word's area.
''' </summary>
Public Class ExamScreenTests
    Implements IDisposable

    Private _Menu As frmStartMenu
    Private ReadOnly _Screens As New List(Of frmExam)
    ''' <summary>
    ''' The history file's path is read from a fresh clsHistory. _HadHistory is taken before any
    ''' test writes to it, and Dispose uses it to choose between deleting the whole file and
    ''' removing only the exams listed in _HistoryDates.
    ''' </summary>
    Private ReadOnly _HistoryFile As String = CStr(Ui.GetPrivate(New clsHistory, "_FilePath"))
    Private ReadOnly _HadHistory As Boolean = File.Exists(_HistoryFile)
    Private ReadOnly _HistoryDates As New List(Of String)

    ''' <summary>
    ''' Any old backup is deleted first so that no test resumes a saved exam. The study folder is
    ''' opened and round 1 is loaded on the menu's exam, on the UI thread, before each test.
    ''' </summary>
    Public Sub New()
        clsBackup.DeleteBackupXml()
        Ui.Run(Sub()
                   _Menu = Ui.DefaultForm(Of frmStartMenu)()
                   Assert.True(_Menu.StudyFolder.Open())
                   _Menu.Exam = New clsExam
                   Assert.True(_Menu.Exam.SetQuest(1))
               End Sub)
    End Sub

    ''' <summary>
    ''' Word is closed through every screen that was shown, resumed ones included, before the study
    ''' folder is closed and the UI state is reset.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub()
                   For Each screen As frmExam In _Screens
                       _Word(screen).CloseOffice()
                   Next
                   _Menu.StudyFolder.Close()
               End Sub)
        Ui.Reset()
        clsBackup.DeleteBackupXml()
        If Not _HadHistory Then
            File.Delete(_HistoryFile)
        Else
            For Each startDate As String In _HistoryDates
                clsHistory.DeleteExamXml(startDate)
            Next
        End If
    End Sub

    ''' <summary>Shows the exam screen in that mode as the start menu and the results screen do.</summary>
    Private Function _Show(ByVal mode As frmExam.ReviewModes) As frmExam
        ' ReviewMode is set on the default frmExam before ChangeForm shows it. The screen is also
        ' kept in _Screens so that Dispose can close its Word window.
        Dim screen As frmExam = Ui.DefaultForm(Of frmExam)()
        _Screens.Add(screen)
        screen.ReviewMode = mode
        _Menu.ChangeForm(_Menu, GetType(frmExam))
        Assert.True(screen.Visible)
        Return screen
    End Function

    Private Shared Function _Word(ByVal screen As frmExam) As clsWordWindow
        Return CType(Ui.GetPrivate(screen, "_OfcApp"), clsWordWindow)
    End Function

    ''' <summary>
    ''' The screen's pending questions, in the order they come up; the head is the question on show.
    ''' </summary>
    Private Shared Function _Queue(ByVal screen As frmExam) As List(Of clsExamQuestContainer)
        Return CType(Ui.GetPrivate(screen, "_QuestContainerList"), List(Of clsExamQuestContainer))
    End Function

    Private Shared Sub _Click(ByVal screen As frmExam, ByVal button As String)
        Ui.CallPrivate(screen, button & "_Click", screen, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub ExitMarksTheCurrentQuestionCountsTheRestMissedWritesHistoryAndOpensTheResults()
        Ui.Run(Sub()
                   Dim exam As clsExam = _Menu.Exam
                   Dim screen As frmExam = _Show(frmExam.ReviewModes.None)
                   ' The start date is kept in the format the history keys by, so that Dispose can
                   ' delete this exam's entry.
                   _HistoryDates.Add(exam.StartDate.ToString("yyyy/MM/dd HH:mm:ss"))
                   _Click(screen, "pbpNext")

                   ' Question 2's second case: header 1 cm and footer 1.75 cm from the edge.
                   Dim doc As Word.Document = _Word(screen).App.ActiveDocument
                   Assert.Equal("1-02.docx", doc.Name)
                   ' 28.35 pt is 1 cm and 49.6 pt is about 1.75 cm (1.75 × 28.35 = 49.61),
                   ' matching what question 2's second case asks for.
                   doc.PageSetup.HeaderDistance = 28.35F
                   doc.PageSetup.FooterDistance = 49.6F
                   ' Queues Yes as the reply to the next message box, here the exit confirmation
                   ' whose text is checked below.
                   Ui.Answer(DialogResult.Yes)
                   _Click(screen, "pbpExit")

                   Assert.Equal({"試験を終了しますか？"}, Ui.Messages)
                   ' Question 1 was left with Next and no edits, so all of its cases are Miss.
                   Assert.All(exam.QuestList(0).CaseList, Sub(c) Assert.Equal(clsResult.ResultTypes.Miss, c.Result))
                   ' Exit marks the open question, question 2: its second case, which the edit
                   ' above fulfils, is Right and its first is Miss.
                   Assert.Equal(New clsResult.ResultTypes() {clsResult.ResultTypes.Miss, clsResult.ResultTypes.Right}, exam.QuestList(1).CaseList.Select(Function(c) c.Result).ToArray())
                   Assert.All(exam.QuestList.Skip(2).SelectMany(Function(q) q.CaseList), Sub(c) Assert.Equal(clsResult.ResultTypes.Miss, c.Result))

                   Dim history As New clsHistory
                   Assert.True(history.ReadListXml())
                   ' The history stores CInt of the answer rate under round key "01" and the
                   ' exam's start date.
                   Assert.Equal(CInt(exam.GetAnswerRate()), history.ExamList.Items("01")(_HistoryDates(0)).Rate)
                   Assert.False(clsBackup.IsExist())
                   Assert.True(screen.IsDisposed)
                   Assert.True(Ui.DefaultForm(Of frmResult)().Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub SkipSendsTheQuestionToTheEndCountingItOnceAndResetReopensIt()
        Ui.Run(Sub()
                   ' A review of two checked questions, so a skipped question soon comes round again.
                   Dim exam As clsExam = _Menu.Exam
                   ' Questions 4 and 10 are checked, so the CheckOn review queues just these two.
                   exam.QuestList(3).Check = True
                   exam.QuestList(9).Check = True
                   Dim screen As frmExam = _Show(frmExam.ReviewModes.CheckOn)
                   Dim queue As List(Of clsExamQuestContainer) = _Queue(screen)
                   Assert.Equal({exam.QuestList(3), exam.QuestList(9)}, queue.Select(Function(c) c.ExamQuest))

                   ' One Yes for each of the three Skip confirmations.
                   Ui.Answer(DialogResult.Yes, DialogResult.Yes, DialogResult.Yes)
                   _Click(screen, "pbpSkip")
                   ' A skip moves the head to the end: [4, 10] becomes [10, 4].
                   Assert.Equal({exam.QuestList(9), exam.QuestList(3)}, queue.Select(Function(c) c.ExamQuest))
                   _Click(screen, "pbpSkip")
                   _Click(screen, "pbpSkip")
                   ' Three presses skip question 4, then 10, then 4 again, which brings the order
                   ' back to [10, 4]. The label counts questions, not presses, so it shows 2.
                   Assert.Equal({exam.QuestList(9), exam.QuestList(3)}, queue.Select(Function(c) c.ExamQuest))
                   Assert.Equal("(スキップ数  2)", CType(Ui.GetPrivate(screen, "lblSkip"), Label).Text)

                   Dim word As Word.Application = _Word(screen).App
                   Dim doc As Word.Document = word.ActiveDocument
                   Assert.Equal("1-10.docx", doc.Name)
                   ' Replacing the whole document's text stands for the trainee's edits that Reset
                   ' must discard.
                   doc.Range().Text = "trainee's edits"
                   Ui.Answer(DialogResult.Yes)
                   _Click(screen, "pbpReset")

                   ' Reset leaves the queue as it is and reopens the same file as a new Document,
                   ' still the only one open. It also clears the question's review result.
                   Assert.Equal({exam.QuestList(9), exam.QuestList(3)}, queue.Select(Function(c) c.ExamQuest))
                   Assert.Equal(1, word.Documents.Count)
                   Assert.Equal("1-10.docx", word.ActiveDocument.Name)
                   Assert.NotSame(doc, word.ActiveDocument)
                   Assert.Equal(clsResult.ResultTypes.None, exam.QuestList(9).CaseList(0).ReviewResult)
               End Sub)
    End Sub

    <Fact>
    Public Sub AnExamResumedFromTheBackupGoesOnAtTheSavedQuestion()
        Ui.Run(Sub()
                   Dim screen As frmExam = _Show(frmExam.ReviewModes.None)
                   Dim startDate As String = _Menu.Exam.StartDate.ToString("yyyy/MM/dd HH:mm:ss")
                   ' Next leaves question 1 and Skip sends question 2 to the end. The backup then
                   ' holds 24 questions: 3 to 25, followed by 2 marked as skipped.
                   _Click(screen, "pbpNext")
                   Ui.Answer(DialogResult.Yes)
                   _Click(screen, "pbpSkip")
                   ' The program stops here without Exit: backup.xml stays.
                   _Word(screen).CloseOffice()
                   screen.Dispose()
                   Assert.True(clsBackup.IsExist())

                   ' As frmStartMenu_Shown does at the next start.
                   _Menu.Exam = New clsBackup().ReadBackupXml()
                   Dim resumed As frmExam = Ui.DefaultForm(Of frmExam)()
                   _Screens.Add(resumed)
                   resumed.Show()

                   Dim exam As clsExam = _Menu.Exam
                   Dim queue As List(Of clsExamQuestContainer) = _Queue(resumed)
                   Assert.False(resumed.IsReview)
                   Assert.Equal(24, queue.Count)
                   Assert.Same(exam.QuestList(2), queue(0).ExamQuest)
                   Assert.Same(exam.QuestList(1), queue.Last().ExamQuest)
                   Assert.True(queue.Last().IsSkip)
                   Assert.Equal("(スキップ数  1)", CType(Ui.GetPrivate(resumed, "lblSkip"), Label).Text)
                   Assert.Equal("1-03.docx", _Word(resumed).App.ActiveDocument.Name)
                   ' The resumed exam keeps the original start date, so its history entry stays
                   ' the same exam.
                   Assert.Equal(startDate, exam.StartDate.ToString("yyyy/MM/dd HH:mm:ss"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ReviewOfTheMissedQuestionsQueuesThemAndStoresReviewResults()
        Ui.Run(Sub()
                   Dim exam As clsExam = _Menu.Exam
                   ' Every case is set Right, then two cases are made Miss, so the Miss review
                   ' queues only questions 2 and 5, in list order.
                   For Each c As clsExamCase In exam.QuestList.SelectMany(Function(q) q.CaseList)
                       c.Result = clsResult.ResultTypes.Right
                   Next
                   exam.QuestList(1).CaseList(1).Result = clsResult.ResultTypes.Miss
                   exam.QuestList(4).CaseList(0).Result = clsResult.ResultTypes.Miss
                   Dim screen As frmExam = _Show(frmExam.ReviewModes.Miss)

                   Dim queue As List(Of clsExamQuestContainer) = _Queue(screen)
                   Assert.Equal({exam.QuestList(1), exam.QuestList(4)}, queue.Select(Function(c) c.ExamQuest))
                   ' Answer opens the exam's question at QuestIndex.
                   Assert.All(queue, Sub(c) Assert.Same(c.ExamQuest, exam.QuestList(c.QuestIndex)))

                   ' Question 2's second case now right, its first wrong.
                   Dim doc As Word.Document = _Word(screen).App.ActiveDocument
                   ' These distances make question 2's second case right. Its first case stays
                   ' wrong, as the code comment says.
                   doc.PageSetup.HeaderDistance = 28.35F
                   doc.PageSetup.FooterDistance = 49.6F
                   _Click(screen, "pbpNext")

                   ' Next marks question 2 and drops it from the queue, leaving question 5 at the
                   ' head.
                   Assert.Same(exam.QuestList(4), queue(0).ExamQuest)
                   ' The review writes only ReviewResult. The exam's own Result for question 2
                   ' keeps the values set above, {Right, Miss}.
                   Assert.Equal(New clsResult.ResultTypes() {clsResult.ResultTypes.Miss, clsResult.ResultTypes.Right}, exam.QuestList(1).CaseList.Select(Function(c) c.ReviewResult).ToArray())
                   Assert.Equal(New clsResult.ResultTypes() {clsResult.ResultTypes.Right, clsResult.ResultTypes.Miss}, exam.QuestList(1).CaseList.Select(Function(c) c.Result).ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub WordFillsTheScreenAboveTheStripAndIsPutBackWhenMaximized()
        Ui.Run(Sub()
                   Dim screen As frmExam = _Show(frmExam.ReviewModes.None)
                   Dim ofc As clsWordWindow = _Word(screen)
                   Dim area As Drawing.Rectangle = Windows.Forms.Screen.PrimaryScreen.WorkingArea
                   Assert.Equal(area.Bottom, screen.Bounds.Bottom)
                   Assert.Equal(area.Width, screen.Width)
                   ' The screen sits on the bottom of the working area at full width, and Word's
                   ' default rectangle fills the space above it. With the area's top at 0 and the
                   ' screen's top at 900, Word gets height 900.
                   Assert.Equal(New Drawing.Rectangle(area.Left, area.Top, area.Width, screen.Top - area.Top), ofc.DefRect)
                   ' _GetWindowSize reads Word's actual window rectangle by its handle, so this
                   ' checks where the window really is, not just DefRect.
                   Assert.Equal(ofc.DefRect, CType(Ui.CallPrivate(ofc, "_GetWindowSize", ofc.Hwnd), Drawing.Rectangle))

                   ofc.WindowState = FormWindowState.Maximized
                   ' After 1.2 s of pumping, the maximized Word window must be back to Normal at
                   ' DefRect.
                   Ui.Pump(1200)
                   Assert.Equal(FormWindowState.Normal, ofc.WindowState)
                   Assert.Equal(ofc.DefRect, CType(Ui.CallPrivate(ofc, "_GetWindowSize", ofc.Hwnd), Drawing.Rectangle))
               End Sub)
    End Sub

    <Fact>
    Public Sub ResultButtonMarksTheQuestionNowAndShowsEachCase()
        Ui.Run(Sub()
                   ' UseResult makes the Result button available for marking the open question on
                   ' demand.
                   _Menu.Exam.UseResult = True
                   Dim screen As frmExam = _Show(frmExam.ReviewModes.None)
                   _Click(screen, "pbpNext")
                   Dim doc As Word.Document = _Word(screen).App.ActiveDocument
                   doc.PageSetup.HeaderDistance = 28.35F
                   doc.PageSetup.FooterDistance = 49.6F
                   _Click(screen, "pbpResult")

                   Dim pnlResult As Panel = CType(Ui.GetPrivate(screen, "pnlResult"), Panel)
                   Assert.True(pnlResult.Visible)
                   ' The labels show one mark per case, × for the first case and ○ for the second.
                   ' Question 2 has only two cases, so lblResult3 is hidden.
                   Assert.Equal("（1）　×", CType(Ui.GetPrivate(screen, "lblResult1"), Label).Text)
                   Assert.Equal("（2）　○", CType(Ui.GetPrivate(screen, "lblResult2"), Label).Text)
                   Assert.False(CType(Ui.GetPrivate(screen, "lblResult3"), Label).Visible)
                   ' Pressing Result also stores the marks in the cases' Result straight away,
                   ' without Next or Exit.
                   Assert.Equal({clsResult.ResultTypes.Miss, clsResult.ResultTypes.Right}, _Menu.Exam.QuestList(1).CaseList.Select(Function(c) c.Result).ToArray())
               End Sub)
    End Sub
End Class
