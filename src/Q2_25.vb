' Marks a Word exercise on clip art search, picture brightness and find-and-replace. AfterOpen
' hides the Clip Art command bar, saves the current clip search string in _TmpClipSearchString and
' then clears it. BeforeClose hides the bar again and restores that string, so the pair must run
' on the same instance. Find options are cleared both after load and before close, and AfterClose
' shuts Office down through _Word.CloseOffice. Mark1 checks in stages, and each stage runs only if
' the earlier ones passed.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.Xml

Public Class Q2_25
    Inherits clsWordQuest

    Private _TmpClipSearchString As String

    Public Overrides Sub AfterOpen()
        _Word.App.CommandBars("Clip Art").Visible = False
        ' Saved before clearing, so BeforeClose can put back the user's own search.
        _TmpClipSearchString = clsOfficeQuest.GetClipSearchString
            clsOfficeQuest.SetClipSearchString("")

        MyBase.AfterOpen()
    End Sub

    Public Overrides Sub AfterLoad()
        clsWordQuest.ClearFindOption(_Word.App)
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub


    Public Overrides Sub BeforeClose()
        clsWordQuest.ClearFindOption(_Word.App)
        _Word.App.CommandBars("Clip Art").Visible = False
        clsOfficeQuest.SetClipSearchString(_TmpClipSearchString)
        MyBase.BeforeClose()
    End Sub

#Region "正解チェック"
    ''' <summary>
    ''' 問題１の正解チェック
    ''' </summary>
    ''' <returns>正解ならTrue</returns>
    ''' <remarks></remarks>
    Protected Overrides Function Mark1() As Boolean

        Dim ret As New clsResult
        Dim online As Long
        Try
            Dim searchWord As String = clsOfficeQuest.GetClipSearchString
            online = clsOfficeQuest.GetClipSearchOnline

            ret.AddResult(CompStr(searchWord, "エアポート"))
            ret.AddResult(online = 2)

            If ret.IsRight Then
                ' Exactly one inline shape is required, and it must start at character offset 427
                ' or later; zero shapes or several shapes fail.
                If _Word.App.ActiveDocument.Range.InlineShapes.Count = 1 Then
                    ret.AddResult(_Word.App.ActiveDocument.Range.InlineShapes(1).Range.Start >= 427)
                Else
                    ret.AddResult(False)
                End If
            End If

            If ret.IsRight Then
                Dim xmlDoc As XmlDocument = New XmlDocument()
                Dim nt As XmlNameTable = xmlDoc.NameTable
                Dim xmlNmspc As XmlNamespaceManager = New XmlNamespaceManager(nt)

                clsXml.AddNamespace(xmlNmspc)

                xmlDoc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)

                Dim flag As Boolean = False

                ' Only inline pictures are visited. Any one whose blip carries the given lum
                ' brightness and contrast values sets flag.
                For Each node As XmlNode In xmlDoc.SelectNodes("//w:document/w:body/w:p/w:r/w:drawing/wp:inline/a:graphic/a:graphicData/pic:pic/pic:blipFill/a:blip", xmlNmspc)
                    If Not IsNothing(node.SelectSingleNode("./a:lum[@bright='40000'][@contrast='-20000']", xmlNmspc)) Then
                        flag = True
                    End If
                Next

                ret.AddResult(flag)

            End If

        Catch ex As Exception
            ret.AddResult(False)
        End Try

        Return ret.IsRight

    End Function


    ''' <summary>
    ''' 問題２の正解チェック
    ''' </summary>
    ''' <returns>正解ならTrue</returns>
    ''' <remarks></remarks>
    Protected Overrides Function Mark2() As Boolean

        Dim ret As New clsResult
        Try
            Dim selection As Word.Selection = _Word.App.Selection
            ' Find.Text is encoded as UTF-16, so the two bytes 09 00 mean a single literal tab
            ' character. That form is accepted alongside Word's ^t tab code.
            Dim code As Byte() = System.Text.Encoding.Unicode.GetBytes(selection.Find.Text)
            Dim tabResult As New clsResult
            If code.Length = 2 Then
                tabResult.AddResult(code(0) = &H9)
                tabResult.AddResult(code(1) = &H0)
            Else
                tabResult.AddResult(False)
            End If

            ret.AddResult(selection.Find.Text = "^t" Or tabResult.IsRight)
            ret.AddResult(selection.Find.Replacement.Text = "：")

            Dim pragraphs As Word.Paragraphs = _Word.App.ActiveDocument.Paragraphs
            Dim pos As Integer = 0
            Dim maxPragraphCount As Integer = pragraphs.Count
            ' If the heading is not found, pos stays 0 and the colon checks fall on paragraphs 1
            ' to 6.
            For i As Integer = 1 To maxPragraphCount
                If CompStr(pragraphs(i).Range.Text, "♪おみやげリスト♪") Then
                    pos = i
                    Exit For
                End If
            Next

            ' Each offset is where the colon must sit in that list line. A line that is too short
            ' makes Substring throw, which records False.
            ret.AddResult(pragraphs(pos + 1).Range.Text.Substring(10, 1) = "：")
            ret.AddResult(pragraphs(pos + 2).Range.Text.Substring(9, 1) = "：")
            ret.AddResult(pragraphs(pos + 3).Range.Text.Substring(13, 1) = "：")
            ret.AddResult(pragraphs(pos + 4).Range.Text.Substring(9, 1) = "：")
            ret.AddResult(pragraphs(pos + 5).Range.Text.Substring(7, 1) = "：")
            ret.AddResult(pragraphs(pos + 6).Range.Text.Substring(6, 1) = "：")

        Catch ex As Exception
            ret.AddResult(False)
        End Try

        Return ret.IsRight

    End Function

#End Region


End Class
