' Stand-in for Word's object model: the Office types (namespace Microsoft.Office.Core) that the program names.
Namespace Microsoft.Office.Core

    ''' <summary>
    ''' Word's command bars. It holds the two bars the program names, "Clip Art" and "Apply Styles"
    ''' (hidden); CommandBars("name") finds a bar by its Name and throws when there is none.
    ''' </summary>
    Public Class CommandBars
        Inherits Global.Microsoft.Office.Interop.Word.WordCollection(Of CommandBar)

        Public Sub New()
            For Each name As String In New String() {"Clip Art", "Apply Styles"}
                Dim bar As New CommandBar
                bar.Name = name
                List.Add(bar)
            Next
        End Sub

        Default Public Overrides ReadOnly Property Item(ByVal Index As Object) As CommandBar
            Get
                If TypeOf Index Is String Then
                    Dim bar As CommandBar = List.Find(Function(b) b.Name = CStr(Index))
                    If bar Is Nothing Then
                        Throw New ArgumentException("No command bar named " & CStr(Index) & ".")
                    End If
                    Return bar
                End If
                Return MyBase.Item(Index)
            End Get
        End Property
    End Class

    Public Class CommandBar
        Public Property Name As String = ""
        Public Property Visible As Boolean
    End Class

    Public Enum MsoFillType
        msoFillTextured = 4
    End Enum

    Public Enum MsoPresetTexture
        msoTextureNewsprint = 13
        msoTextureParchment = 15
    End Enum

    Public Enum MsoTextureType
        msoTexturePreset = 1
    End Enum

    Public Enum MsoTriState
        msoTrue = -1
    End Enum

End Namespace
