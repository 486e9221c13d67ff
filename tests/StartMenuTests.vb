Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' The start checks that run behind the disc check, and the start menu's round choice and Start.
''' </summary>
Public Class StartMenuTests
    Implements IDisposable

    ''' <summary>
    ''' Runs after each test. Ui.Reset hides and disposes every open form on the UI thread and
    ''' clears Messages and any queued answers, so default forms and recorded message texts never
    ''' carry over into the next test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Reset()
        clsBackup.DeleteBackupXml()
    End Sub

    <Fact>
    Public Sub DiscCheckRefusesWithoutTheDisc()
        ' The target is a Type, so CallPrivate invokes the static member it finds by name and
        ' argument count. A result of 0 is what the test machine gives when no disc with this
        ' volume label is present.
        Dim res As Object = Ui.CallPrivate(GetType(clsVALVITIXUtil), "VALVITIXUtilIsCDROMInsert", Nothing, clsMos.CdRomVolumeLabel)
        Assert.Equal(0, CInt(res))
    End Sub

    <Fact>
    Public Sub ScreenChecksPassHere()
        ' The test machine must run at the required DPI on both axes, and the other-application
        ' check must return 1 there.
        Dim dpi As clsCommon.Dpi = clsCommon.GetDpi()
        Assert.Equal(CSng(clsMosBase.RequirementDpi), dpi.x)
        Assert.Equal(CSng(clsMosBase.RequirementDpi), dpi.y)
        Assert.Equal(1, CInt(Ui.CallPrivate(GetType(clsVALVITIXUtil), "VALVITIXUtilIsOtherAppRun")))
    End Sub

    <Fact>
    Public Sub StartWithoutRoundSaysSo()
        ' Ui.Run runs the body on the UI thread. While the modal message box is up, the 50 ms
        ' timer records its text and answers it with OK, because no answers are queued.
        Ui.Run(Sub()
                   Dim menu As frmStartMenu = Ui.DefaultForm(Of frmStartMenu)()
                   Ui.CallPrivate(menu, "pbpStartOff_Click", menu, EventArgs.Empty)
               End Sub)
        ' There is exactly one message, because Start was clicked with no round chosen.
        Assert.Equal({"試験回を選択してください。"}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub PickedRoundStartsTheExamInWord()
        Ui.Run(Sub()
                   Dim menu As frmStartMenu = Ui.DefaultForm(Of frmStartMenu)()
                   Assert.True(menu.StudyFolder.Open())
                   ' The round 2 button is checked first because the MouseUp handler is passed no
                   ' event args, and _ExamNo must then hold 2 as a Short.
                   Dim button As ucPictureCheckboxPanel = CType(Ui.GetPrivate(menu, "pcpExam02"), ucPictureCheckboxPanel)
                   button.Checked = True
                   Ui.CallPrivate(menu, "pcpExam_MouseUp", button, Nothing)
                   Assert.Equal(2S, CShort(Ui.GetPrivate(menu, "_ExamNo")))

                   Ui.CallPrivate(menu, "pbpStart_Click", menu, EventArgs.Empty)

                   Dim exam As frmExam = Ui.DefaultForm(Of frmExam)()
                   Assert.True(exam.Visible)
                   ' Round 2 has 25 questions. Its first file is named from the round and question
                   ' number, so it is "2-01.docx".
                   Assert.Equal(25, menu.Exam.QuestList.Count)
                   Dim ofc As clsWordWindow = CType(Ui.GetPrivate(exam, "_OfcApp"), clsWordWindow)
                   Assert.Equal("2-01.docx", ofc.App.ActiveDocument.Name)
                   ' Word and the study folder are both closed inside the body, so nothing is left
                   ' open for Ui.Reset.
                   ofc.CloseOffice()
                   menu.StudyFolder.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ExitAsksThenRestoresTheTraineesStudyFolder()
        ' The trainee's own file, mine.txt, is placed in the folder beforehand. It must be moved
        ' out while the study folder is open and be back once the menu has closed.
        Dim own As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), clsMos._StudyFolderName)
        Directory.CreateDirectory(own)
        File.WriteAllText(Path.Combine(own, "mine.txt"), "mine")
        Try
            Ui.Run(Sub()
                       Dim menu As frmStartMenu = Ui.DefaultForm(Of frmStartMenu)()
                       Assert.True(menu.StudyFolder.Open())
                       Assert.False(File.Exists(Path.Combine(own, "mine.txt")))
                       ' This file is made during the session, so it must not survive the restore.
                       File.WriteAllText(Path.Combine(own, "1-01.docx"), "")

                       ' The first closing is answered No, which must cancel it. The second is
                       ' answered Yes, which must let it proceed; FormClosed then runs the
                       ' restore.
                       Ui.Answer(DialogResult.No)
                       Dim closing As New FormClosingEventArgs(CloseReason.UserClosing, False)
                       Ui.CallPrivate(menu, "frmStartMenu_FormClosing", menu, closing)
                       Assert.True(closing.Cancel)

                       Ui.Answer(DialogResult.Yes)
                       closing = New FormClosingEventArgs(CloseReason.UserClosing, False)
                       Ui.CallPrivate(menu, "frmStartMenu_FormClosing", menu, closing)
                       Assert.False(closing.Cancel)
                       Ui.CallPrivate(menu, "frmStartMenu_FormClosed", menu, New FormClosedEventArgs(CloseReason.UserClosing))
                   End Sub)
            ' There are two messages, one for each closing confirmation.
            Assert.Equal(2, Ui.Messages.Count)
            Assert.True(File.Exists(Path.Combine(own, "mine.txt")))
            Assert.False(File.Exists(Path.Combine(own, "1-01.docx")))
            Assert.False(Directory.Exists(own & "_BACKUP"))
        Finally
            ' The folder the test made is deleted whether or not the assertions passed.
            Directory.Delete(own, True)
        End Try
    End Sub
End Class
