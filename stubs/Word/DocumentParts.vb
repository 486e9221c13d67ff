' Stand-in for Word's object model: a document's comments, notes, tables of contents, styles, subdocuments and background.
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.Word

    Public Class Comments
        Inherits WordCollection(Of Comment)
    End Class

    ''' <summary>Scope is the commented text, Range the comment's own text.</summary>
    Public Class Comment
        Public Property Author As String = ""
        Public Property Scope As New Range
        Public Property Range As New Range
    End Class

    Public Class Footnotes
        Inherits WordCollection(Of Footnote)
    End Class

    ''' <summary>Reference is the note mark in the text, Range the note's own text.</summary>
    Public Class Footnote
        Public Property Reference As New Range
        Public Property Range As New Range
    End Class

    Public Class Endnotes
        Inherits WordCollection(Of Endnote)
    End Class

    Public Class Endnote
    End Class

    Public Class TablesOfContents
        Inherits WordCollection(Of TableOfContents)

        Public Property Format As WdTocFormat
    End Class

    Public Class TableOfContents
        Public Property Range As New Range
        Public Property UpperHeadingLevel As Integer
        Public Property LowerHeadingLevel As Integer
        Public Property TabLeader As WdTabLeader
        Public Property IncludePageNumbers As Boolean
        Public Property RightAlignPageNumbers As Boolean
        Public Property UseFields As Boolean
        Public Property UseHeadingStyles As Boolean
        Public Property UseHyperlinks As Boolean
    End Class

    Public Class Styles
        Inherits WordCollection(Of Style)
    End Class

    Public Class Style
        Public Property NameLocal As String = ""
        Public Property Description As String = ""
        Public Property Font As New Font
    End Class

    Public Class Subdocuments
        Inherits WordCollection(Of Subdocument)
    End Class

    Public Class Subdocument
        Public Property Range As New Range
        Public Property HasFile As Boolean
    End Class

    ''' <summary>The document's background (Document.Background); only its Fill is read.</summary>
    Public Class Shape
        Public Property Fill As New FillFormat
    End Class

    Public Class FillFormat
        Public Property Type As MsoFillType
        Public Property Visible As MsoTriState
        Public Property ForeColor As New ColorFormat
        Public Property PresetTexture As MsoPresetTexture
        Public Property TextureType As MsoTextureType
        Public Property TextureName As String = ""
    End Class

End Namespace
