' Stand-in for Word's object model: Borders and Border (page, paragraph, table and cell borders).
Namespace Microsoft.Office.Interop.Word

    ''' <summary>
    ''' Holds four borders: Borders(wdBorderTop) is the 1st, wdBorderLeft the 2nd, wdBorderBottom
    ''' the 3rd, wdBorderRight the 4th (Word's values -1 to -4 map to positions 1 to 4).
    ''' </summary>
    Public Class Borders
        Inherits WordCollection(Of Border)

        Public Property DistanceFrom As WdBorderDistanceFrom
        Public Property DistanceFromTop As Integer
        Public Property DistanceFromLeft As Integer
        Public Property DistanceFromBottom As Integer
        Public Property DistanceFromRight As Integer
        Public Property EnableFirstPageInSection As Boolean
        Public Property InsideLineStyle As WdLineStyle
        Public Property OutsideLineStyle As WdLineStyle
        Public Property OutsideColor As WdColor = WdColor.wdColorAutomatic

        Public Sub New()
            For i As Integer = 1 To 4
                List.Add(New Border)
            Next
        End Sub

        Default Public Overrides ReadOnly Property Item(ByVal Index As Object) As Border
            Get
                Return MyBase.Item(Math.Abs(CInt(Index)))
            End Get
        End Property
    End Class

    Public Class Border
        Public Property ArtStyle As WdPageBorderArt
        Public Property ArtWidth As Integer
        Public Property Color As WdColor = WdColor.wdColorAutomatic
        Public Property ColorIndex As WdColorIndex = WdColorIndex.wdAuto
        Public Property LineStyle As WdLineStyle = WdLineStyle.wdLineStyleNone
        Public Property LineWidth As WdLineWidth = WdLineWidth.wdLineWidth050pt
        Public Property Visible As Boolean
    End Class

End Namespace
