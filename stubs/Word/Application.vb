' Stand-in for Word's object model: Word's Application. CreateObject("Word.Application") makes it
' through its ProgId. Visible puts Word's main window into the Windows DLL stand-in's window table.
Imports System.Runtime.InteropServices

Namespace Microsoft.Office.Interop.Word

    Public Delegate Sub ApplicationEvents4_DocumentBeforeCloseEventHandler(ByVal Doc As Document, ByRef Cancel As Boolean)

    <ProgId("Word.Application"), ComVisible(True)>
    Public Class Application
        <DllImport("user32.dll", CharSet:=CharSet.Unicode, ExactSpelling:=True)>
        Private Shared Function CreateWindowExW(ByVal exStyle As Integer, ByVal className As String, ByVal windowName As String, ByVal style As Integer, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal parent As IntPtr, ByVal menu As IntPtr, ByVal instance As IntPtr, ByVal param As IntPtr) As IntPtr
        End Function
        Private Declare Function DestroyWindow Lib "user32.dll" (ByVal hWnd As IntPtr) As Integer
        Private Declare Function ShowWindow Lib "user32.dll" (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Integer

        Private _Hwnd As IntPtr = IntPtr.Zero
        Private _Visible As Boolean

        Public ReadOnly Documents As Documents
        Public ReadOnly Options As New Options
        Public ReadOnly Windows As New Windows
        Public ReadOnly Selection As New Selection
        Public ReadOnly AutoCorrect As New AutoCorrect
        Public ReadOnly Browser As New Browser
        Public ReadOnly CommandBars As New Microsoft.Office.Core.CommandBars
        Public ReadOnly TaskPanes As New TaskPanes
        Public DefaultTableSeparator As String = ""

        Public Event DocumentBeforeClose As ApplicationEvents4_DocumentBeforeCloseEventHandler

        Public Sub New()
            Documents = New Documents(Me)
        End Sub

        Public Property Visible() As Boolean
            Get
                Return _Visible
            End Get
            Set(ByVal value As Boolean)
                _Visible = value
                If value AndAlso _Hwnd = IntPtr.Zero Then
                    _Hwnd = CreateWindowExW(0, "OpusApp", "文書1 - Microsoft Word", 0, 0, 0, 800, 600, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero)
                End If
                If _Hwnd <> IntPtr.Zero Then
                    ShowWindow(_Hwnd, If(value, 5, 0))
                End If
            End Set
        End Property

        Public ReadOnly Property ActiveDocument() As Document
            Get
                If Documents.Count = 0 Then
                    Throw New COMException("This command is not available because no document is open.")
                End If
                Return Documents.Active
            End Get
        End Property

        ''' <summary>The window of the active document.</summary>
        Public ReadOnly Property ActiveWindow() As Window
            Get
                Dim doc As Document = ActiveDocument
                Return Windows.List.Find(Function(w) w.Document Is doc)
            End Get
        End Property

        ''' <summary>Closes the documents without asking and takes Word's window out.</summary>
        Public Sub Quit(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal OriginalFormat As Object = Nothing, Optional ByVal RouteDocument As Object = Nothing)
            ' SaveChanges and the other arguments are ignored, and DocumentBeforeClose is not
            ' raised for the documents dropped here; Word saves, discards or prompts for unsaved
            ' documents as SaveChanges says.
            Documents.List.Clear()
            Windows.List.Clear()
            If _Hwnd <> IntPtr.Zero Then
                DestroyWindow(_Hwnd)
                _Hwnd = IntPtr.Zero
            End If
            _Visible = False
        End Sub

        Friend Function RaiseBeforeClose(ByVal doc As Document) As Boolean
            Dim cancel As Boolean = False
            RaiseEvent DocumentBeforeClose(doc, cancel)
            Return cancel
        End Function
    End Class

    Public Class Options
        Public UseCharacterUnit As Boolean = True
        Public Property AutoFormatAsYouTypeFormatListItemBeginning As Boolean = True
        Public Property AutoFormatAsYouTypeMatchParentheses As Boolean = True
        Public Property CheckGrammarAsYouType As Boolean = True
        Public Property ContextualSpeller As Boolean = True
        Public Property TabIndentKey As Boolean = True
        Public Property SaveInterval As Integer = 10

        Private ReadOnly _DefaultFilePath As New Dictionary(Of WdDefaultFilePath, String)

        ''' <summary>The folder set for each kind; "" for a kind never set.</summary>
        Public Property DefaultFilePath(ByVal Path As WdDefaultFilePath) As String
            Get
                Dim value As String = Nothing
                If _DefaultFilePath.TryGetValue(Path, value) Then
                    Return value
                End If
                ' Word itself gives the folder configured for that kind rather than an empty
                ' string.
                Return ""
            End Get
            Set(ByVal value As String)
                _DefaultFilePath(Path) = value
            End Set
        End Property
    End Class

    ''' <summary>A document's window. It starts unsplit with one pane, whose View is the window's View.</summary>
    Public Class Window
        Public Document As Document
        Public Property Split As Boolean
        Public Property DisplayRulers As Boolean
        Public Property View As New View
        Public Property Panes As New Panes

        Public Sub New()
            Dim p As New Pane
            p.View = View
            Panes.List.Add(p)
        End Sub
    End Class

    Public Class Windows
        Inherits WordCollection(Of Window)
    End Class

End Namespace
