' Word exercise class that overrides nothing from clsWordQuest.
Imports Microsoft.Office.Interop

Public Class Q2_24
    Inherits clsWordQuest

#Region "正解チェック"
#End Region


End Class
