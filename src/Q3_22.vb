''' <summary>
''' Opens the exercise with a freshly added blank Word document, closing Office both before opening
''' and after closing; TimerTick only defers to the base class.
''' </summary>
Public Class Q3_22
    Inherits clsWordQuest

    Public Overrides Sub BeforeOpen()
        _Word.CloseOffice()
        MyBase.BeforeOpen()
    End Sub

    Public Overrides Sub AfterLoad()
        _Word.App.Documents.Add()
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub TimerTick()
        MyBase.TimerTick()
    End Sub

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub
End Class
