Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' clsWordWindow drives Word's stand-in: it finds Word's window, sizes it, opens the trainee's file,
''' keeps the trainee from closing it, and quits Word.
''' </summary>
Public Class WordWindowTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a new instance and so its own folder; the Guid in "N" format keeps folder
    ''' names from colliding.
    ''' </summary>
    Private ReadOnly _Folder As String = Path.Combine(Path.GetTempPath(), "mos2010-word-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(_Folder, True)
    End Sub

    <Fact>
    Public Sub OpensWordAtItsAreaOpensTheFileAndQuits()
        Dim ofc As New clsWordWindow
        ofc.DefRect = New Drawing.Rectangle(0, 0, 1024, 600)
        ' Once Word is opened, its window handle must be non-zero and the window visible. The
        ' window's rectangle, read through the private _GetWindowSize, must equal DefRect.
        Assert.True(ofc.OpenOffice(_Folder))
        Dim hwnd As IntPtr = ofc.Hwnd
        Assert.NotEqual(IntPtr.Zero, hwnd)
        Assert.True(ofc.Visible)
        Assert.Equal(ofc.DefRect, CType(Ui.CallPrivate(ofc, "_GetWindowSize", hwnd), Drawing.Rectangle))

        Dim file As String = Path.Combine(_Folder, "1-01.docx")
        ' An empty file is enough to open. A path that doesn't exist must make OpenFile return
        ' False and add no document.
        IO.File.WriteAllText(file, "")
        Assert.True(ofc.OpenFile(file))
        Assert.Equal(file, ofc.App.ActiveDocument.FullName)
        Assert.False(ofc.OpenFile(Path.Combine(_Folder, "missing.docx")))
        Assert.Equal(1, ofc.App.Documents.Count)

        ' The trainee can't close the file; the program's own CloseFile can.
        Assert.ThrowsAny(Of Exception)(Sub() ofc.App.ActiveDocument.Close())
        ' The refused close leaves the document open; only CloseFile brings the count to 0.
        Assert.Equal(1, ofc.App.Documents.Count)
        Assert.True(ofc.CloseFile())
        Assert.Equal(0, ofc.App.Documents.Count)

        ' After CloseOffice, IsWindow reports the old handle as gone and Hwnd is reset to zero.
        Assert.True(ofc.CloseOffice())
        Assert.Equal(0, CInt(Ui.CallPrivate(GetType(clsWinApi), "IsWindow", hwnd)))
        Assert.Equal(IntPtr.Zero, ofc.Hwnd)
    End Sub

    <Fact>
    Public Sub FixWindowSizeBringsAMovedOrMaximizedWordBack()
        Dim ofc As New clsWordWindow
        ofc.DefRect = New Drawing.Rectangle(0, 0, 1024, 600)
        Assert.True(ofc.OpenOffice(_Folder))
        Try
            ofc.WindowState = FormWindowState.Maximized
            Assert.Equal(FormWindowState.Maximized, ofc.WindowState)
            ' FixWindowSize must restore the window to Normal at DefRect. GetDialogBox returns
            ' zero while no dialog is open.
            ofc.FixWindowSize()
            Assert.Equal(FormWindowState.Normal, ofc.WindowState)
            Assert.Equal(ofc.DefRect, CType(Ui.CallPrivate(ofc, "_GetWindowSize", ofc.Hwnd), Drawing.Rectangle))
            Assert.Equal(IntPtr.Zero, ofc.GetDialogBox())
        Finally
            ' Word is quit even when an assertion fails, so no window is left behind for the next
            ' test.
            ofc.CloseOffice()
        End Try
    End Sub

End Class
