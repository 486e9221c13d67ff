' Grades a Word task on page margins and the page background texture. _TmpCustomMargin has
' Escape(True) called before the document opens and Restore called after it closes, bracketing the
' session. Mark1 reads the margins and Mark2 reads the background fill.
Imports office = Microsoft.Office.Core

Public Class Q1_11
    Inherits clsWordQuest
#Region "Property"
    Private _TmpCustomMargin As New clsWordQuest.CustomMargin
#End Region
#Region "Event"
    Public Overrides Sub BeforeOpen()
        Me._TmpCustomMargin.Escape(True)
        MyBase.BeforeOpen()
    End Sub
    Public Overrides Sub AfterClose()
        Me._TmpCustomMargin.Restore()
        MyBase.AfterClose()
    End Sub
#End Region
#Region "Mark1"
    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            ' Sections.PageSetup covers every section at once, so if the sections differ Word
            ' reports an undefined value and these checks fail. Margins are in points and compared
            ' exactly, with no tolerance.
            With _Word.App.ActiveDocument.Sections.PageSetup
                Result.AddResult(.TopMargin = 56.7F)
                Result.AddResult(.BottomMargin = 72)
                Result.AddResult(.LeftMargin = 144)
                Result.AddResult(.RightMargin = 144)
            End With

        Catch ex As Exception
            Result.AddResult(False)
        End Try
        Return Result.IsRight
    End Function

#End Region
#Region "Mark2"
    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            ' All five fill properties must agree, so a hidden background, or a texture that is
            ' not the newsprint preset, fails.
            With _Word.App.ActiveDocument.Background.Fill
                Result.AddResult(.PresetTexture = office.MsoPresetTexture.msoTextureNewsprint)
                Result.AddResult(clsOfficeQuest.CompStr(.TextureName, "新聞紙"))
                Result.AddResult(.TextureType = office.MsoTextureType.msoTexturePreset)
                Result.AddResult(.Type = office.MsoFillType.msoFillTextured)
                Result.AddResult(.Visible = True)
            End With
        Catch ex As Exception
            Result.AddResult(False)
        End Try
        Return Result.IsRight
    End Function
#End Region

End Class
