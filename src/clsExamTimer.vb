' Times an exam with a Stopwatch plus a whole-second offset, shown as elapsed time when counting
' up or as time left before a limit when counting down. Every reading goes through
' _GetPassedSecond, so Pause, Restart and the UseTime offset affect all outputs alike. Start
' clears the offset, so a saved time must be set through UseTime after Start, not before.
Option Strict On
Option Explicit On

''' <summary>
''' 試験時間管理クラス
''' </summary>
Public Class clsExamTimer
    ''' <summary>
    ''' Limit and display cap are in seconds: 3000 is 50:00 and 5999 is 99:59.
    ''' </summary>
    Private _LimitTime As Long = 3000
    Private _MaxViewTime As Long = 5999
    Private _IsCountUp As Boolean = True
    Private _StartTime As Long
    Private _Timer As New Stopwatch

    Public ReadOnly Property IsOverMaxViewTime() As Boolean
        Get
            Return _MaxViewTime < _GetPassedSecond()
        End Get
    End Property

    Public ReadOnly Property IsTimeOver() As Boolean
        Get
            If _IsCountUp = True Then Return False
            Return _LimitTime <= _GetPassedSecond()
        End Get
    End Property

    Public Sub New(Optional ByVal countUp As Boolean = True)
        _IsCountUp = countUp
    End Sub

    ''' <summary>
    ''' 経過時間を指定できることとDateTimeを返すことは、TimeSpanの時分秒が一定の尺になっていなかったり、
    ''' TimeSpanの表示ができないことに起因している。
    ''' </summary>
    Public Property UseTime() As DateTime
        Get
            If IsOverMaxViewTime = False Then
                Return New DateTime(_GetPassedSecond() * 1000 * 1000 * 10)
            Else
                Return New DateTime(_MaxViewTime * 1000 * 1000 * 10)
            End If
        End Get
        Set(ByVal usedTime As DateTime)
            ' For a value under one day, such as the getter returns, ToOADate gives the fraction
            ' of a day, so times 86400 gives seconds; e.g. 00:01:30 becomes 90.
            _StartTime = CType(usedTime.ToOADate * 86400, Long)
        End Set
    End Property

    Public Sub Start()
        _StartTime = 0
        _Timer.Reset()
        _Timer.Start()
    End Sub

    Public Sub [Pause]()
        _Timer.Stop()
    End Sub

    Public Sub Restart()
        _Timer.Start()
    End Sub

    Public Function GetTimeString() As String
        Dim timeSec As Long = _GetPassedSecond()
        If _IsCountUp = False Then
            If _MaxViewTime < timeSec Then
                ' Past the display cap a countdown shows a fixed overrun: (5999 - 3000) * -1 =
                ' -2999 s, shown as -49:59.
                timeSec = (_MaxViewTime - _LimitTime) * -1
            Else
                '制限時間指定タイプは残り秒数を数える
                timeSec = _LimitTime - timeSec
            End If
        ElseIf _MaxViewTime < timeSec Then
            timeSec = _MaxViewTime
        End If

        Dim minutes As Long = CType(Fix(Math.Abs(timeSec) / 60), Long)
        Dim seconds As Long = Math.Abs(timeSec) Mod 60
        Dim rc As String
        ' Negatives get a minus and others a space, so both have the same width; e.g. 3065 s
        ' elapsed on a countdown gives -65, shown as -01:05.
        If 0 <= timeSec Or (minutes = 0 And seconds = 0) Then
            rc = String.Format(" {0:00}:{1:00} ", minutes, seconds)
        Else
            rc = String.Format("-{0:00}:{1:00} ", minutes, seconds)
        End If
        Return rc
    End Function

    Public Function GetResultTimeString() As String
        Dim timeSec As Long = _GetPassedSecond()
        If _MaxViewTime < timeSec Then
            timeSec = _MaxViewTime
        End If
        Dim minutes As Long = CType(Fix(timeSec / 60), Long)
        Dim seconds As Long = timeSec Mod 60
        Return String.Format("{0:00}:{1:00}", minutes, seconds)
    End Function

    Private Function _GetPassedSecond() As Long
        ' Converting the Double rounds to the nearest second rather than truncating, e.g. 1.6 s
        ' reads as 2.
        Return CType((_Timer.ElapsedMilliseconds / 1000) + _StartTime, Long)
    End Function

End Class
