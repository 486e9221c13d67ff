' Marks a clip art insertion and a PDF export. AfterOpen hides the Clip Art command bar, saves the
' clip search string, then clears it. BeforeClose hides the bar again and puts the saved string
' back, and Word is shut after close. Mark1 checks the search term and the online-search setting,
' then the position of the single inline picture, then its shape in the Open XML. Mark2 reads a
' FixedFormat registry value and looks for 内覧会案内.pdf in the study folder.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports System.Xml

Public Class Q2_03
    Inherits clsWordQuest

    ''' <summary>
    ''' Holds the clip search string found at open, restored in BeforeClose.
    ''' </summary>
    Private _TmpClipSearchString As String

    Public Overrides Sub AfterOpen()
        _Word.App.CommandBars("Clip Art").Visible = False
        _TmpClipSearchString = clsOfficeQuest.GetClipSearchString()
        clsOfficeQuest.SetClipSearchString("")
        MyBase.AfterOpen()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.CommandBars("Clip Art").Visible = False
        clsOfficeQuest.SetClipSearchString(_TmpClipSearchString)
        MyBase.BeforeClose()
    End Sub

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            Dim SearchText As String = clsOfficeQuest.GetClipSearchString()
            Dim ClipSearchOnline As Long = clsOfficeQuest.GetClipSearchOnline()
            Result.AddResult(clsOfficeQuest.CompStr(SearchText, "河"))
            Result.AddResult(ClipSearchOnline = 2)

            ' Each later stage runs only when Result.IsRight is already true, so a failed earlier
            ' stage skips the document and XML reads.
            If Result.IsRight Then
                ' Exactly one inline shape is allowed. With none or several, a False is recorded
                ' instead of reading the position.
                If _Word.App.ActiveDocument.Range().InlineShapes.Count = 1 Then
                    Result.AddResult(_Word.App.ActiveDocument.Range().InlineShapes(1).Range.Start = 212)
                Else
                    Result.AddResult(False)
                End If
            End If

            If Result.IsRight Then
                Dim xDoc As New System.Xml.XmlDocument
                xDoc.XmlResolver = Nothing
                Dim NameTable As XmlNameTable = xDoc.NameTable
                Dim Ns As New XmlNamespaceManager(NameTable)
                clsXml.AddNamespace(Ns)
                xDoc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)
                Dim hasCorrectImage As Boolean = False
                ' Each picture's shape properties get their own TmpResult. The check passes if,
                ' for any one picture, the four tests hold: a rounded-rectangle preset, no line,
                ' no soft edge and no outer shadow.
                For Each NodeImage As Xml.XmlNode In _
                    xDoc.SelectNodes("//w:document/w:body/w:p/w:r/w:drawing/wp:inline/a:graphic/a:graphicData/pic:pic/pic:spPr", Ns)
                    Dim TmpResult As New clsResult
                    TmpResult.AddResult(Not IsNothing(NodeImage.SelectSingleNode("./a:prstGeom[@prst='roundRect']", Ns)))
                    TmpResult.AddResult(Not IsNothing(NodeImage.SelectSingleNode("./a:ln/a:noFill", Ns)))
                    TmpResult.AddResult(IsNothing(NodeImage.SelectSingleNode("./a:effectLst/a:softEdge", Ns)))
                    TmpResult.AddResult(IsNothing(NodeImage.SelectSingleNode("./a:effectLst/a:outerShdw", Ns)))

                    If TmpResult.IsRight Then
                        hasCorrectImage = True
                    End If
                Next
                Result.AddResult(hasCorrectImage)
            End If
        Catch ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            Dim ViewFixedFormat As Object = clsCommon.GetRegValue("Software\Microsoft\Office\14.0\Common\FixedFormat", "ViewFixedFormat")
            If IsNothing(ViewFixedFormat) Then
                ViewFixedFormat = 1
            End If
            Result.AddResult(CInt(ViewFixedFormat) = 0)

            Dim FileInfo1 As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(System.IO.Path.Combine(StudyCurrentFolderPath, "内覧会案内.pdf"))
            Result.AddResult(FileInfo1.Exists)
        Catch ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function
End Class
