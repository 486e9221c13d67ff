Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' The base of every question class: Word through the clsWordWindow handed to Initialize, and the
''' helpers and Word settings that the questions share.
''' </summary>
Public Class clsWordQuest
    Inherits clsOfficeQuest

    Private Shared ReadOnly _OptionRegKey As String = "Software\Microsoft\Office\14.0\Word\Options"

    Protected ReadOnly Property _Word() As clsWordWindow
        Get
            Return CType(_OfficeWindow, clsWordWindow)
        End Get
    End Property

    Protected ReadOnly Property App() As Word.Application
        Get
            Return _Word.App
        End Get
    End Property

    ''' <summary>
    ''' A case with no check of its own is not read from Word's state and counts as done.
    ''' </summary>
    Protected Overrides Function Mark1() As Boolean
        Return True
    End Function
    Protected Overrides Function Mark2() As Boolean
        Return True
    End Function
    Protected Overrides Function Mark3() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' 検索と置換の条件をクリアする (前回の検索が採点に残らないように)
    ''' </summary>
    Public Shared Sub ClearFindOption(ByVal app As Word.Application)
        With app.Selection.Find
            .ClearFormatting()
            .Text = ""
            .Replacement.ClearFormatting()
            .Replacement.Text = ""
        End With
    End Sub

    Public Shared Function IsSameFont(ByVal font1 As Word.Font, ByVal font2 As Word.Font) As Boolean
        Return font1.Bold = font2.Bold AndAlso _
               font1.Emboss = font2.Emboss AndAlso _
               font1.Italic = font2.Italic AndAlso _
               font1.Kerning = font2.Kerning AndAlso _
               font1.Name = font2.Name AndAlso _
               font1.Outline = font2.Outline AndAlso _
               font1.Shadow = font2.Shadow AndAlso _
               font1.Size = font2.Size AndAlso _
               font1.StrikeThrough = font2.StrikeThrough AndAlso _
               font1.TextColor.RGB = font2.TextColor.RGB AndAlso _
               font1.Underline = font2.Underline
    End Function

    ''' <summary>
    ''' Keeps one value under Word's options key and puts it back (deleting it if there was none).
    ''' </summary>
    Public MustInherit Class WordOptionSetting
        Private _Value As Object = Nothing
        Protected MustOverride ReadOnly Property Name() As String

        Protected Sub _Keep()
            _Value = clsCommon.GetRegValue(_OptionRegKey, Name)
        End Sub

        Protected Sub _Write(ByVal value As Boolean)
            clsCommon.SetRegValue(_OptionRegKey, Name, If(value, 1, 0), Microsoft.Win32.RegistryValueKind.DWord)
        End Sub

        Public Sub Restore()
            If IsNothing(_Value) Then
                clsCommon.DeleteRegValue(_OptionRegKey, Name)
            Else
                clsCommon.SetRegValue(_OptionRegKey, Name, _Value, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' ユーザー設定の余白: with isClear the trainee's own setting is taken out, so Word starts with
    ''' its standard margins.
    ''' </summary>
    Public Class CustomMargin
        Inherits WordOptionSetting
        Protected Overrides ReadOnly Property Name() As String
            Get
                Return "CustomMargin"
            End Get
        End Property

        Public Sub Escape(ByVal isClear As Boolean)
            _Keep()
            If isClear Then
                clsCommon.DeleteRegValue(_OptionRegKey, Name)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' 保存しないで終了する場合、最後に自動保存されたバージョンを残す: set to value for the question.
    ''' </summary>
    Public Class KeepUnsavedChanges
        Inherits WordOptionSetting
        Protected Overrides ReadOnly Property Name() As String
            Get
                Return "KeepUnsavedChanges"
            End Get
        End Property

        Public Sub Escape(ByVal value As Boolean)
            _Keep()
            _Write(value)
        End Sub
    End Class

End Class
