''' <summary>
''' Adds no members, so all behaviour is inherited from clsWordQuest.
''' </summary>
Public Class Q1_04
    Inherits clsWordQuest
End Class
