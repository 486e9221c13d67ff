''' <summary>
''' Printing the results report to the system's printer (the CUPS PDF printer stand-in, whose pages
''' land in ~/PDF).
''' </summary>
Public Class PrintTests
    Implements IDisposable

    Private ReadOnly _PdfFolder As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
    Private ReadOnly _Before As String() = Pdfs()
    Private _Printed As String = Nothing

    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Reset()
        If _Printed IsNot Nothing Then File.Delete(_Printed)
    End Sub

    Private Function Pdfs() As String()
        If Not Directory.Exists(_PdfFolder) Then Return New String() {}
        Return Directory.GetFiles(_PdfFolder, "*.pdf")
    End Function

    ''' <summary>The page count pdfinfo reads from file, or -1 while it can't read it.</summary>
    Private Shared Function Pages(ByVal file As String) As Integer
        Dim info As New Diagnostics.ProcessStartInfo("pdfinfo", """" & file & """") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using p As Diagnostics.Process = Diagnostics.Process.Start(info)
            Dim text As String = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Dim line As String = text.Split(ControlChars.Lf).FirstOrDefault(Function(l) l.StartsWith("Pages:"))
            Return If(p.ExitCode = 0 AndAlso line IsNot Nothing, CInt(line.Substring(6).Trim()), -1)
        End Using
    End Function

    ''' <summary>
    ''' The page as pdftoppm renders it in grey at 100 dpi, a pixel a hundredth of an inch (the unit
    ''' clsPrint draws in): its pixels, a byte each, row after row of width.
    ''' </summary>
    Private Shared Function Render(ByVal file As String, ByRef width As Integer) As Byte()
        Dim info As New Diagnostics.ProcessStartInfo("pdftoppm", "-r 100 -gray """ & file & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim pgm As New MemoryStream
        Using p As Diagnostics.Process = Diagnostics.Process.Start(info)
            p.StandardOutput.BaseStream.CopyTo(pgm)
            p.WaitForExit()
        End Using
        ' A binary PGM: "P5", the size and the maximum value on three lines, then a byte a pixel.
        Dim bytes As Byte() = pgm.ToArray()
        Dim lines As String() = Text.Encoding.ASCII.GetString(bytes, 0, 40).Split(ControlChars.Lf)
        width = CInt(lines(1).Split(" "c)(0))
        Return bytes.Skip(lines(0).Length + lines(1).Length + lines(2).Length + 3).ToArray()
    End Function

    ''' <summary>
    ''' The dark pixels of the page where the report's area, in pnlPrint's pixels, is printed: clsPrint
    ''' draws its capture of pnlPrint at (20, 80) and at 80%.
    ''' </summary>
    Private Shared Function DarkIn(ByVal page As Byte(), ByVal width As Integer, ByVal area As Drawing.Rectangle) As Integer
        Dim count As Integer = 0
        For y As Integer = CInt(80 + area.Top * 0.8) To CInt(80 + area.Bottom * 0.8) - 1
            For x As Integer = CInt(20 + area.Left * 0.8) To CInt(20 + area.Right * 0.8) - 1
                If page(y * width + x) < 128 Then count += 1
            Next
        Next
        Return count
    End Function

    <Fact>
    Public Sub PrintingTheReportOfAMarkedExamWritesOnePage()
        Ui.Run(Sub()
                   Dim result As frmResult = ShowMarkedResults()
                   Ui.CallPrivate(result, "pbpPrint_Click", result, EventArgs.Empty)
                   Assert.Empty(Ui.Messages)
                   Assert.True(result.Visible)
               End Sub)

        Dim until As Date = Now.AddSeconds(30)
        Dim count As Integer = -1
        While Now < until AndAlso count < 1
            _Printed = Pdfs().Except(_Before).FirstOrDefault()
            If _Printed IsNot Nothing Then count = Pages(_Printed)
            If count < 1 Then Threading.Thread.Sleep(250)
        End While
        Assert.NotNull(_Printed)
        Assert.Equal(1, count)
        ' The heading ■問題別詳細 (lblQuest) and the first question row's 問題1 (its lblQuestName, in
        ' pnlQuestList) stand in white: their text leaves dark pixels there.
        Dim width As Integer
        Dim page As Byte() = Render(_Printed, width)
        Assert.True(DarkIn(page, width, New Drawing.Rectangle(2, 490, 140, 20)) > 20, "■問題別詳細 is not drawn")
        Assert.True(DarkIn(page, width, New Drawing.Rectangle(56, 569, 60, 18)) > 20, "問題1 is not drawn")
        Assert.Single(Pdfs().Except(_Before))
    End Sub

    <Fact>
    Public Sub WithNoPrinterPrintSaysSo()
        ' Mono lists no printer when it finds no CUPS: this run alone is told so, the printer stays.
        Dim cups As Reflection.FieldInfo = GetType(Drawing.Printing.PrinterSettings).Assembly.GetType("System.Drawing.Printing.PrintingServicesUnix").GetField("cups_installed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        Dim was As Object = cups.GetValue(Nothing)
        cups.SetValue(Nothing, False)
        Try
            Ui.Run(Sub()
                       Dim result As frmResult = ShowMarkedResults()
                       Ui.CallPrivate(result, "pbpPrint_Click", result, EventArgs.Empty)
                   End Sub)
        Finally
            cups.SetValue(Nothing, was)
        End Try
        Assert.Equal({"プリンタがセットアップされていません。"}, Ui.Messages)
    End Sub
End Class
