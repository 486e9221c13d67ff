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

    ''' <summary>The share of the page's pixels that carry ink, as pdftoppm renders it in grey.</summary>
    Private Shared Function Ink(ByVal file As String) As Double
        Dim info As New Diagnostics.ProcessStartInfo("pdftoppm", "-r 30 -gray """ & file & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Dim pgm As New MemoryStream
        Using p As Diagnostics.Process = Diagnostics.Process.Start(info)
            p.StandardOutput.BaseStream.CopyTo(pgm)
            p.WaitForExit()
        End Using
        ' A binary PGM: "P5", the size and the maximum value on three lines, then a byte a pixel.
        Dim bytes As Byte() = pgm.ToArray()
        Dim start As Integer = 0
        For line As Integer = 1 To 3
            start = Array.IndexOf(bytes, CByte(10), start) + 1
        Next
        Dim pixels As Byte() = bytes.Skip(start).ToArray()
        Return pixels.Count(Function(b) b < 160) / pixels.Length
    End Function

    <Fact>
    Public Sub PrintingTheReportOfAMarkedExamWritesOnePage()
        Ui.Run(Sub()
                   Dim menu As velrovikStartMenu = Ui.DefaultForm(Of velrovikStartMenu)()
                   menu.Exam = MarkedRound1()
                   menu.ChangeForm(menu, GetType(velrovikResult))
                   Dim result As velrovikResult = Ui.DefaultForm(Of velrovikResult)()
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
        Assert.True(Ink(_Printed) > 0.005, "the page is blank")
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
                       Dim menu As velrovikStartMenu = Ui.DefaultForm(Of velrovikStartMenu)()
                       menu.Exam = MarkedRound1()
                       menu.ChangeForm(menu, GetType(velrovikResult))
                       Dim result As velrovikResult = Ui.DefaultForm(Of velrovikResult)()
                       Ui.CallPrivate(result, "pbpPrint_Click", result, EventArgs.Empty)
                   End Sub)
        Finally
            cups.SetValue(Nothing, was)
        End Try
        Assert.Equal({"プリンタがセットアップされていません。"}, Ui.Messages)
    End Sub
End Class
