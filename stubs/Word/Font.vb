' Stand-in for Word's object model: Font (and FontClass, which the code makes with New) and ColorFormat.
Namespace Microsoft.Office.Interop.Word

    ''' <summary>
    ''' Character formatting. Bold, Italic and the other switches are Word's Integers (-1 on, 0
    ''' off, 9999999 mixed); the colours start automatic.
    ''' </summary>
    Public Class Font
        Public Property Bold As Integer
        Public Property BoldBi As Integer
        Public Property Italic As Integer
        Public Property Emboss As Integer
        Public Property Outline As Integer
        Public Property Shadow As Integer
        Public Property StrikeThrough As Integer
        Public Property Kerning As Single
        Public Property Name As String = ""
        Public Property NameFarEast As String = ""
        Public Property Size As Single
        Public Property Spacing As Single
        Public Property Underline As WdUnderline
        Public Property Color As WdColor = WdColor.wdColorAutomatic
        Public Property ColorIndex As WdColorIndex = WdColorIndex.wdAuto
        Public Property TextColor As New ColorFormat With {.RGB = WdColor.wdColorAutomatic}
    End Class

    Public Class FontClass
        Inherits Font
    End Class

    Public Class ColorFormat
        Public Property RGB As Integer
        Public Property ObjectThemeColor As WdThemeColorIndex
        Public Property TintAndShade As Single
    End Class

End Namespace
