' Declares a Word task that overrides nothing and relies wholly on clsWordQuest.
Imports officeCore = Microsoft.Office.Core

Public Class Q1_15
    Inherits clsWordQuest
End Class
