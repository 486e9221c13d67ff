''' <summary>
''' Shuts Office down through the shared wrapper when the exercise closes.
''' </summary>
Public Class Q5_21
    Inherits clsWordQuest


    Public Overrides Sub AfterClose()
        _Word.CloseOffice()

        MyBase.AfterClose()
    End Sub

End Class
