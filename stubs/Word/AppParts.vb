' Stand-in for Word's object model: the application's selection and find, AutoCorrect, browser, task panes, and a window's view and panes.
Namespace Microsoft.Office.Interop.Word

    Public Class Selection
        Public Property Find As New Find

        ''' <summary>Moves nothing: no position is held. Returns an empty Range.</summary>
        Public Function [GoTo](Optional ByVal What As Object = Nothing, Optional ByVal Which As Object = Nothing, Optional ByVal Count As Object = Nothing, Optional ByVal Name As Object = Nothing) As Range
            Return New Range
        End Function
    End Class

    ''' <summary>The last find-and-replace's texts. No formatting is held, so ClearFormatting does nothing.</summary>
    Public Class Find
        Public Property Text As String = ""
        Public Property Replacement As New Replacement

        Public Sub ClearFormatting()
        End Sub
    End Class

    Public Class Replacement
        Public Property Text As String = ""

        ''' <summary>
        ''' Does nothing here, as no formatting is held; in Word it clears the formatting set for
        ''' the replacement text.
        ''' </summary>
        Public Sub ClearFormatting()
        End Sub
    End Class

    Public Class AutoCorrect
        Public Property ReplaceText As Boolean = True
        Public Property ReplaceTextFromSpellingChecker As Boolean = True
        Public Property CorrectSentenceCaps As Boolean = True
        Public Property OtherCorrectionsExceptions As New OtherCorrectionsExceptions
        Public Property TwoInitialCapsExceptions As New TwoInitialCapsExceptions
    End Class

    Public Class OtherCorrectionsExceptions
        Inherits WordCollection(Of OtherCorrectionsException)
    End Class

    Public Class OtherCorrectionsException
        Public Property Name As String = ""
    End Class

    Public Class TwoInitialCapsExceptions
        Inherits WordCollection(Of TwoInitialCapsException)
    End Class

    Public Class TwoInitialCapsException
        Public Property Name As String = ""
    End Class

    Public Class Browser
        Public Property Target As WdBrowseTarget
    End Class

    ''' <summary>
    ''' TaskPanes(wdTaskPaneX) is the pane of that kind (not a position); it is made hidden on first use.
    ''' </summary>
    Public Class TaskPanes
        Inherits WordCollection(Of TaskPane)

        Private ReadOnly _ByKind As New Dictionary(Of Integer, TaskPane)

        Default Public Overrides ReadOnly Property Item(ByVal Index As Object) As TaskPane
            Get
                Dim kind As Integer = CInt(Index)
                Dim pane As TaskPane = Nothing
                If Not _ByKind.TryGetValue(kind, pane) Then
                    pane = New TaskPane
                    _ByKind(kind) = pane
                    List.Add(pane)
                End If
                Return pane
            End Get
        End Property
    End Class

    Public Class TaskPane
        Public Property Visible As Boolean
    End Class

    Public Class View
        Public Property Type As WdViewType = WdViewType.wdPrintView
        Public Property RevisionsMode As WdRevisionsMode = WdRevisionsMode.wdBalloonRevisions
        Public Property TableGridlines As Boolean = True
        Public Property Zoom As New Zoom
    End Class

    Public Class Zoom
        Public Property PageFit As WdPageFit
        Public Property Percentage As Integer = 100
    End Class

    Public Class Panes
        Inherits WordCollection(Of Pane)
    End Class

    Public Class Pane
        Public Property View As New View
    End Class

End Namespace
