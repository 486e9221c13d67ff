''' <summary>
''' Drives a Word instance through COM for the quest framework. _OpenOffice starts a visible Word
''' and records a window handle, and OpenFile and CloseFile open and close documents. The escape and
''' restore hooks save and reapply UseCharacterUnit. GetDialogBox looks for a dialog belonging to
''' Word's process, and _Quit and _Release shut Word down and drop the reference.
''' </summary>
Public Class clsWordWindow
    Inherits clsOfficeWindow
    Private _Word As Microsoft.Office.Interop.Word.Application
    ''' <summary>
    ''' Stays IntPtr.Zero until _OpenOffice finds a window, and _Quit sets it back to zero.
    ''' </summary>
    Private _Hwnd As IntPtr = IntPtr.Zero
    Private _EscUseCharacterUnit As Boolean
    Private Shared ReadOnly _OptionRegKey As String = "Software\Microsoft\Office\14.0\Word\Options"
    Public ReadOnly Property App() As Microsoft.Office.Interop.Word.Application
        Get
            Return _Word
        End Get
    End Property
    Public Overrides ReadOnly Property Hwnd() As IntPtr
        Get
            Return _Hwnd
        End Get
    End Property
    Protected Overrides Sub _Quit()
        Try
            ' The handle is cleared first, so it is zero even when Quit throws; the error is
            ' swallowed.
            _Hwnd = IntPtr.Zero
            _Word.Quit(Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges)
        Catch ex As Exception
        End Try
    End Sub

    Protected Overloads Overrides Function _Release() As Integer
        ' Passes the application to the _Release overload and returns its result, then clears the
        ' field so later calls see Nothing.
        Dim res As Integer = _Release(_Word)
        _Word = Nothing
        Return res
    End Function
    Public Sub New()
    End Sub
    Protected Overrides Function _OpenOffice() As Boolean
        Try
            _Word = CType(CreateObject("Word.Application"), Microsoft.Office.Interop.Word.Application)
            _Word.Visible = True
            'Get the window handle
            Dim ls As New List(Of IntPtr)
            ' Only the first matching handle is kept. If none is found, _Hwnd stays zero, but the
            ' method still returns True.
            _RefreshWindowHandleList(ls, clsMos.WindowClassName, clsMos.InnerWindowTitle)
            If ls.Count > 0 Then
                _Hwnd = ls(0)
            End If
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    Public Overrides Function OpenFile(ByVal fileName As String) As Boolean
        Dim opened As Boolean = True
        Try
            ' A missing file returns False without calling Word, and an exception from Open also
            ' returns False.
            If IO.File.Exists(fileName) = True Then
                _Word.Documents.Open(FileName:=fileName)
            Else
                opened = False
            End If

        Catch ex As Exception
            opened = False
        End Try
        Return opened
    End Function

    ''' <summary>
    ''' Closes the trainee's documents without saving. Each close is let through _Closing.
    ''' </summary>
    Public Overrides Function CloseFile() As Boolean
        Try
            ' Counts down because each Close removes a document and shifts the indexes of those
            ' after it.
            For i As Integer = _Word.Documents.Count To 1 Step -1
                Me._CanClose = True
                _Word.Documents.Item(i).Close(Microsoft.Office.Interop.Word.WdSaveOptions.wdDoNotSaveChanges)
            Next
        Catch ex As Exception
            Return False
        Finally
            ' The flag is reset even when a close throws, so it is never left True after the loop.
            Me._CanClose = False
        End Try
        Return True
    End Function
    Protected Overrides Sub _AddClosingHandler()
        AddHandler _Word.DocumentBeforeClose, AddressOf _Closing
    End Sub

    Private Sub _EndMacro()
    End Sub
    Protected Overrides Sub _EscapePropertiesBeforeOpen()
    End Sub
    Protected Overrides Sub _EscapePropertiesAfterOpen()
        If IsNothing(_Word) = False Then
            _EscUseCharacterUnit = _Word.Options.UseCharacterUnit
        End If
    End Sub
    Protected Overrides Sub _RestoreProperties()
        ' Restores the setting only while Word has a window open, and ignores a failed write.
        If IsNothing(_Word) = False AndAlso _Word.Windows.Count > 0 Then
            Try
                _Word.Options.UseCharacterUnit = _EscUseCharacterUnit
            Catch ex As Exception

            End Try
        End If
    End Sub
    Public Overrides Function GetDialogBox() As IntPtr
        Dim p, processId As Integer
        Dim w As IntPtr
        ' A dialog found by the base class is returned first. The Word-specific searches run only
        ' when Word's main window still exists.
        Dim w0 As IntPtr = MyBase.GetDialogBox()
        If clsWinApi.IsWindow(w0) <> 0 Then
            Return w0
        ElseIf clsWinApi.IsWindow(Hwnd) <> 0 Then
            Try
                ' processId receives Word's process id, which limits the dialog search to that process.
                p = clsWinApi.GetWindowThreadProcessId(Hwnd, processId)

                ' Three searches run in turn: Word's own dialog class, then two wizard windows
                ' matched by class and title. The first live window is returned, otherwise
                ' IntPtr.Zero.
                w = _GetDialogBox("bosa_sdm_msword", vbNullString, processId)
                If clsWinApi.IsWindow(w) <> 0 Then
                    Return w
                End If
                w = _GetDialogBox("WindowsForms10.Window.8.app.0.33c0d9d", "はがき宛名面印刷ウィザード", processId)
                If clsWinApi.IsWindow(w) <> 0 Then
                    Return w
                End If
                w = _GetDialogBox("WindowsForms10.Window.8.app.0.33c0d9d", "はがき文面印刷ウィザード", processId)
                If clsWinApi.IsWindow(w) <> 0 Then
                    Return w
                End If
            Catch ex As Exception
            End Try
        End If
        Return IntPtr.Zero
    End Function
End Class
