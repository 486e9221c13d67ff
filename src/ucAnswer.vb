' Plays a step-by-step answer for one exam, question and case, showing one PNG per step in
' picAnswer and narrating it through wmpAnswer. PlayAnimation counts the step images and picks the
' first or last step. PrevStep, NextStep and the timer ticks move _AnswerStep and call _Play,
' which stops the player, raises ChangeStep, swaps the image and starts either narration or a
' 4-second silent timer. After narration ends, timPlay waits one second, and any timer tick
' advances under auto-play or raises PlayFinish at the last step.
Imports System.IO

Public Class ucAnswer

#Region "変数・プロパティ・初期化"

    ''' <summary>
    ''' _AnswerStepQuantity is the number of step images found; _AnswerStep is the zero-based step
    ''' shown, kept between 0 and quantity - 1 by CanPrev and CanNext.
    ''' </summary>
    Private _AnswerStepQuantity, _AnswerStep As Short '数量,表示
    Private _IsSound As Boolean = True
    Private _IsAutoPlay As Boolean = True
    Private _ExamNo As Short
    Private _QuestNo As Short
    Private _CaseNo As Short
    ''' <summary>
    ''' Set by PlayAnimation and cleared by CloseSound; the IsSound and IsAutoPlay setters replay
    ''' the step only while it is True.
    ''' </summary>
    Private _IsOpenAnimation As Boolean = False 'イベント発行

    Public Event PlayFinish As EventHandler
    Public Event ChangeStep As EventHandler

    Public Property IsSound() As Boolean
        Get
            Return _IsSound
        End Get
        Set(ByVal value As Boolean)
            _IsSound = value
            ' Toggling sound during auto-play restarts the current step so it switches between
            ' narration and the silent timer; pending timers are cancelled first so a stale tick
            ' cannot advance the step.
            If Me._IsOpenAnimation And Me._IsAutoPlay Then
                If Not Me._IsSound Then
                    wmpAnswer.Ctlcontrols.stop()
                End If
                timPlay.Enabled = False
                timSoundOff.Enabled = False
                Me._Play()
            End If
        End Set
    End Property

    Public Property IsAutoPlay() As Boolean
        Get
            Return _IsAutoPlay
        End Get
        Set(ByVal value As Boolean)
            _IsAutoPlay = value
            ' The status strings are the player's localized state text; the step is replayed only
            ' when the player is idle, so enabling auto-play mid-narration leaves the current
            ' playback running.
            If Me._IsOpenAnimation And Me._IsAutoPlay And _
                (wmpAnswer.status = "停止" Or _
                wmpAnswer.status = "準備完了" Or _
                wmpAnswer.status = "") Then
                timPlay.Enabled = False
                timSoundOff.Enabled = False
                Me._Play()
            End If
        End Set
    End Property

    Public ReadOnly Property CanPrev() As Boolean
        Get
            Return _AnswerStep > 0
        End Get
    End Property

    Public ReadOnly Property CanNext() As Boolean
        Get
            Return _AnswerStep < _AnswerStepQuantity - 1
        End Get
    End Property


    Public Sub New()
        InitializeComponent()

        ' With autoStart on, assigning wmpAnswer.URL in _Play starts the narration at once.
        wmpAnswer.settings.autoStart = True
    End Sub

    Public Sub PlayAnimation(ByVal examNo As Short, _
                                ByVal questNo As Short, _
                                ByVal caseNo As Short, _
                                ByVal isTop As Boolean)
        _ExamNo = examNo
        _QuestNo = questNo
        _CaseNo = caseNo
        _AnswerStepQuantity = Me._GetImageFileQuantity
        If isTop Then
            _AnswerStep = 0
        Else
            _AnswerStep = _AnswerStepQuantity - 1
        End If
        _IsOpenAnimation = True

        timPlay.Enabled = False
        timSoundOff.Enabled = False
        Me._Play()
    End Sub

    Public Function PrevStep() As Boolean
        If CanPrev() Then
            timPlay.Enabled = False
            _AnswerStep -= 1
            Me._Play()
            Return True
        End If
        Return False
    End Function

    Public Function NextStep() As Boolean
        If CanNext() Then
            ' While auto-play's timPlay counts the pause after narration, the manual step is skipped
            ' but True is still returned, since the tick advances anyway.
            If Not timPlay.Enabled Or Not _IsAutoPlay Then
                _AnswerStep += 1
                Me._Play()
            End If
            Return True
        End If
        Return False
    End Function


    Public Sub CloseSound()
        timPlay.Enabled = False
        timSoundOff.Enabled = False
        wmpAnswer.Ctlcontrols.stop()
        ' Clearing the flag stops the property setters from restarting playback after the control
        ' is closed.
        wmpAnswer.close()
        _IsOpenAnimation = False
    End Sub

#End Region

#Region "プライベートメソッド"

    Private Function _Play() As Boolean
        Dim rtn As Boolean = False
        Dim imgFilePath As String
        Dim sndFilePath As String

        wmpAnswer.Ctlcontrols.stop()
        ' ChangeStep is raised before the image loads, so handlers already see the new step
        ' through CanPrev and CanNext.
        RaiseEvent ChangeStep(Me, EventArgs.Empty)

        If _AnswerStepQuantity > 0 Then
            If _AnswerStepQuantity > _AnswerStep Then
                imgFilePath = Me._GetImageFilePath
                If System.IO.File.Exists(imgFilePath) Then
                    ' The previous image is disposed only after picAnswer holds the new one, so
                    ' the control never paints a disposed image, and the file kept open by
                    ' Image.FromFile is released.
                    Dim oldImage As Image = picAnswer.Image
                    picAnswer.Image = Image.FromFile(imgFilePath)
                    If Not IsNothing(oldImage) Then oldImage.Dispose()

                    If IsSound Then
                        If _AnswerStepQuantity > 0 Then
                            sndFilePath = Me._GetSoundFilePath
                            If System.IO.File.Exists(sndFilePath) Then
                                wmpAnswer.URL = sndFilePath
                            Else
                                ' A step with no narration stays as long as a silent one.
                                timSoundOff.Enabled = False
                                timSoundOff.Interval = 4000
                                timSoundOff.Enabled = True
                            End If
                        End If
                    Else
                        ' With sound off, every step uses the same 4000 ms timer; disabling it
                        ' first restarts the countdown if it was already running.
                        timSoundOff.Enabled = False
                        timSoundOff.Interval = 4000
                        timSoundOff.Enabled = True
                    End If

                    ' Returns True only when the step image exists; with a missing image, the
                    ' previous picture stays and no narration or timer is started for that step.
                    rtn = True
                End If
            End If
        Else
            picAnswer.Image = Nothing
        End If
        Return rtn
    End Function

    Private Function _GetImageFileQuantity() As Short
        Dim rtn As Short = 0
        Dim dir As String
        Dim filedir As String
        Dim filePattern As String

        dir = Path.Combine(Me._GetAnswerFilesPath, "images")
        ' Example: exam 1, question 2, case 3 gives the pattern "1-02-3-??.png", where each ?
        ' matches one character, so files 1-02-3-01.png to 1-02-3-04.png count as 4 steps.
        filePattern = String.Format("{0:0}-{1:00}-{2:0}-??.png", Me._ExamNo, Me._QuestNo, Me._CaseNo)
        If Directory.Exists(dir) Then
            For Each filedir In Directory.GetFiles(dir, filePattern, SearchOption.AllDirectories)
                rtn += 1
            Next
        End If

        Return rtn
    End Function

    Private Function _GetImageFilePath() As String
        Dim dir As String
        Dim imgfile As String = ""
        Dim imgStep As Short = _AnswerStep + 1

        ' Step files are numbered from 1, but the last step uses clsMosBase.FinalAnswerNo instead;
        ' with 4 images, step 2 loads file 03, while step 3 (imgStep 4) uses FinalAnswerNo.
        If imgStep >= _AnswerStepQuantity Then imgStep = clsMosBase.FinalAnswerNo

        dir = Path.Combine(Me._GetAnswerFilesPath, "images")
        imgfile = String.Format("{0:0}-{1:00}-{2:0}-{3:00}.png", _ExamNo, _QuestNo, _CaseNo, imgStep)
        Return Path.Combine(dir, imgfile)
    End Function

    Private Function _GetSoundFilePath() As String
        Dim dir As String
        Dim sndfile As String = ""
        Dim sndstep As Short = _AnswerStep + 1

        ' Uses the same numbering as _GetImageFilePath, so each step's narration has the image's
        ' file name with an .mp3 extension.
        If sndstep >= _AnswerStepQuantity Then sndstep = clsMosBase.FinalAnswerNo
        dir = Path.Combine(Me._GetAnswerFilesPath, "sounds")
        sndfile = String.Format("{0:0}-{1:00}-{2:0}-{3:00}.mp3", _ExamNo, _QuestNo, _CaseNo, sndstep)
        Return Path.Combine(dir, sndfile)
    End Function

    Private Function _GetAnswerFilesPath() As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", String.Format("{0:0}", _ExamNo), "answerfiles")
    End Function

#End Region

#Region "イベントハンドラー"


    Private Sub wmpAnswer_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles wmpAnswer.PlayStateChange
        ' "完了" marks the end of narration; the one-second timPlay delay gives a pause before the
        ' next step.
        If wmpAnswer.status = "完了" Then
            timPlay.Enabled = False
            timPlay.Interval = 1000
            timPlay.Enabled = True
        End If
    End Sub

    Private Sub timPlay_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timPlay.Tick, timSoundOff.Tick
        ' Both timers share this handler; disabling both ensures a single advance per step even if
        ' both were running.
        timSoundOff.Enabled = False
        timPlay.Enabled = False
        If _IsAutoPlay Then
            If CanNext() Then
                Me._AnswerStep += 1
                Me._Play()
            Else
                RaiseEvent PlayFinish(Me, EventArgs.Empty)
            End If
        End If
    End Sub

#End Region
End Class
