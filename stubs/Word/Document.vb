' Stand-in for Word's object model: the open documents. Open and Add make a document and make it
' the active one; Close raises DocumentBeforeClose and honours its Cancel. A document's text and
' parts are plain state that a test sets (see Document).
Namespace Microsoft.Office.Interop.Word

    Public Class Documents
        Inherits WordCollection(Of Document)

        Private ReadOnly _App As Application
        Friend Active As Document

        Friend Sub New(ByVal app As Application)
            _App = app
        End Sub

        Public Function Open(ByVal FileName As Object, Optional ByVal ConfirmConversions As Object = Nothing, Optional ByVal [ReadOnly] As Object = Nothing) As Document
            Dim fullName As String = System.IO.Path.GetFullPath(CStr(FileName))
            Return _Add(New Document(_App, System.IO.Path.GetFileName(fullName), System.IO.Path.GetDirectoryName(fullName)))
        End Function

        Public Function Add(Optional ByVal Template As Object = Nothing, Optional ByVal NewTemplate As Object = Nothing, Optional ByVal DocumentType As Object = Nothing, Optional ByVal Visible As Object = Nothing) As Document
            Return _Add(New Document(_App, "文書" & (List.Count + 1), ""))
        End Function

        Private Function _Add(ByVal doc As Document) As Document
            List.Add(doc)
            Dim w As New Window
            w.Document = doc
            _App.Windows.List.Add(w)
            Active = doc
            Return doc
        End Function

        Friend Sub Remove(ByVal doc As Document)
            List.Remove(doc)
            _App.Windows.List.RemoveAll(Function(w) w.Document Is doc)
            If Active Is doc Then
                Active = If(List.Count > 0, List(List.Count - 1), Nothing)
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A document. Its main story is Range() (set its Text, Start, End); Paragraphs, Tables and
    ''' InlineShapes are that range's. Range(start, end) gives the same Range object for the same
    ''' two positions each time (so a test can set its Bold, Font or Sections first); until its
    ''' own Text is set it reads the main story's Text from Start to End. PageSetup is
    ''' Sections.PageSetup. A document starts with one Section. WordOpenXML is Word's flat XML
    ''' package as a String, which a test sets.
    ''' </summary>
    Public Class Document
        Private ReadOnly _App As Application
        Private ReadOnly _Content As New Range
        Private ReadOnly _Ranges As New Dictionary(Of String, Range)

        Public Name As String
        Public Path As String

        Public Property WordOpenXML As String = ""
        Public Property CompatibilityMode As Integer
        Public Property Final As Boolean
        Public Property AutoHyphenation As Boolean
        Public Property EnforceStyle As Boolean
        Public Property ProtectionType As WdProtectionType = WdProtectionType.wdNoProtection
        Public Property Sections As New Sections
        Public Property TablesOfContents As New TablesOfContents
        Public Property Styles As New Styles
        Public Property Comments As New Comments
        Public Property Footnotes As New Footnotes
        Public Property Endnotes As New Endnotes
        Public Property Subdocuments As New Subdocuments
        Public Property MailMerge As New MailMerge
        Public Property Background As New Shape

        Friend Sub New(ByVal app As Application, ByVal name As String, ByVal path As String)
            _App = app
            Me.Name = name
            Me.Path = path
            Sections.List.Add(New Section)
        End Sub

        Public ReadOnly Property Paragraphs() As Paragraphs
            Get
                Return _Content.Paragraphs
            End Get
        End Property

        Public ReadOnly Property Tables() As Tables
            Get
                Return _Content.Tables
            End Get
        End Property

        Public ReadOnly Property PageSetup() As PageSetup
            Get
                Return Sections.PageSetup
            End Get
        End Property

        Public Function Range(Optional ByVal Start As Object = Nothing, Optional ByVal [End] As Object = Nothing) As Range
            If Start Is Nothing AndAlso [End] Is Nothing Then
                Return _Content
            End If
            Dim s As Integer = If(Start Is Nothing, 0, CInt(Start))
            Dim e As Integer = If([End] Is Nothing, _Content.End, CInt([End]))
            Dim key As String = s & ":" & e
            Dim r As Range = Nothing
            If Not _Ranges.TryGetValue(key, r) Then
                r = New Range
                r.Start = s
                r.End = e
                r._Story = _Content
                _Ranges(key) = r
            End If
            Return r
        End Function

        ''' <summary>Sets ProtectionType to Type and, when given, EnforceStyle to EnforceStyleLock. The password is not kept.</summary>
        Public Sub Protect(ByVal Type As WdProtectionType, Optional ByVal NoReset As Object = Nothing, Optional ByVal Password As Object = Nothing, Optional ByVal UseIRM As Object = Nothing, Optional ByVal EnforceStyleLock As Object = Nothing)
            ProtectionType = Type
            If EnforceStyleLock IsNot Nothing Then
                EnforceStyle = CBool(EnforceStyleLock)
            End If
        End Sub

        ''' <summary>Makes this document the active one.</summary>
        Public Sub Activate()
            _App.Documents.Active = Me
        End Sub

        ''' <summary>Sets ProtectionType to wdNoProtection; EnforceStyle stays.</summary>
        Public Sub Unprotect(Optional ByVal Password As Object = Nothing)
            ProtectionType = WdProtectionType.wdNoProtection
        End Sub

        Public ReadOnly Property FullName() As String
            Get
                If Path = "" Then
                    Return Name
                End If
                Return System.IO.Path.Combine(Path, Name)
            End Get
        End Property

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal OriginalFormat As Object = Nothing, Optional ByVal RouteDocument As Object = Nothing)
            If _App.RaiseBeforeClose(Me) Then
                Throw New System.Runtime.InteropServices.COMException("The command failed: the close was cancelled.")
            End If
            _App.Documents.Remove(Me)
        End Sub
    End Class

End Namespace
