' Stand-in for Windows Media Player's ActiveX control, with the members that ucAnswer calls. It
' plays no sound: with autoStart, setting URL to a file that exists runs it to its end at once
' (on the next message loop turn) and raises PlayStateChange with the status 完了; stop leaves 停止.
Imports System.Windows.Forms

Namespace AxWMPLib

    ''' <summary>
    ''' Has no newState field, unlike the real event class, so handlers here can only read status.
    ''' </summary>
    Public Class _WMPOCXEvents_PlayStateChangeEvent
    End Class

    Public Delegate Sub _WMPOCXEvents_PlayStateChangeEventHandler(ByVal sender As Object, ByVal e As _WMPOCXEvents_PlayStateChangeEvent)

    Public Class Settings
        Public autoStart As Boolean
    End Class

    Public Class Controls
        Private ReadOnly _Player As AxWindowsMediaPlayer
        Friend Sub New(ByVal player As AxWindowsMediaPlayer)
            _Player = player
        End Sub
        Public Sub [stop]()
            _Player.SetState("停止")
        End Sub
    End Class

    Public Class AxWindowsMediaPlayer
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Private _URL As String = ""
        Private _Status As String = ""
        Private WithEvents _EndTimer As New Timer
        Public ReadOnly settings As New Settings
        Public ReadOnly Ctlcontrols As Controls

        Public Event PlayStateChange As _WMPOCXEvents_PlayStateChangeEventHandler

        Public Sub New()
            Ctlcontrols = New Controls(Me)
            _EndTimer.Interval = 1
        End Sub

        Public Property OcxState() As AxHost.State

        Public ReadOnly Property status() As String
            Get
                Return _Status
            End Get
        End Property

        Public Property URL() As String
            Get
                Return _URL
            End Get
            Set(ByVal value As String)
                _URL = value
                ' Only an existing local file starts play here; the real control also opens web
                ' addresses and other media it can reach.
                If settings.autoStart AndAlso System.IO.File.Exists(value) Then
                    SetState("再生中")
                    _EndTimer.Start()
                End If
            End Set
        End Property

        Public Sub close()
            _EndTimer.Stop()
            _URL = ""
            _Status = ""
        End Sub

        Friend Sub SetState(ByVal status As String)
            _EndTimer.Stop()
            _Status = status
            RaiseEvent PlayStateChange(Me, New _WMPOCXEvents_PlayStateChangeEvent)
        End Sub

        Private Sub _EndTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _EndTimer.Tick
            SetState("完了")
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
