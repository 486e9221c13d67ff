''' <summary>
''' Inherits all behavior from clsWordQuest and overrides no checks or load and close hooks.
''' </summary>
Public Class Q4_17
    Inherits clsWordQuest

End Class
