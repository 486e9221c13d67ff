' Only shuts Word down after close, then runs the base AfterClose.
Imports Microsoft.Office.Interop

Public Class Q2_05
    Inherits clsWordQuest

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

End Class
