''' <summary>
''' Grades a clip-art search and a footer table by inspecting application settings and the
''' document's Flat OPC XML. AfterOpen hides the Clip Art pane, saves the current clip search string
''' and blanks it; BeforeClose hides the pane again and restores the saved string, so the two run as
''' a pair, and AfterClose then shuts Word. Mark1 checks the search string and online setting and
''' looks for a picture with an artistic texturizer effect after a specific text run. Mark2 looks
''' for a footer table with given inside borders whose paragraph holds a coloured PAGE field.
''' </summary>
Public Class Q4_12
    Inherits clsWordQuest
    ''' <summary>
    ''' Holds the clip search string between AfterOpen and BeforeClose; it stays Nothing if
    ''' BeforeClose runs without AfterOpen.
    ''' </summary>
    Private _TmpClipSearchString As String

    Public Overrides Sub AfterOpen()
        _Word.App.CommandBars("Clip Art").Visible = False
        _TmpClipSearchString = clsOfficeQuest.GetClipSearchString()
        ' Cleared before the task so that the check in Mark1 cannot pass on a string that was
        ' already set.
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
        Dim r As New clsResult

        Try
            Dim tmpClipArtSS As String = clsOfficeQuest.GetClipSearchString()
            Dim tmpClipArtON As Long = clsOfficeQuest.GetClipSearchOnline

            r.AddResult(clsOfficeQuest.CompStr(tmpClipArtSS, "インターネット コンピューター"))
            r.AddResult(tmpClipArtON = 2)

            Dim xd As New Xml.XmlDocument

            ' The queries below use the w, wp, a, pic, a14 and pkg prefixes, so
            ' clsXml.AddNamespace must register them on ns before any SelectNodes call.
            Dim ns As New Xml.XmlNamespaceManager(xd.NameTable)
            clsXml.AddNamespace(ns)
            ' WordOpenXML returns the whole document as one Flat OPC string, including parts such
            ' as footers, which Mark2 relies on too.
            xd.LoadXml(_Word.App.ActiveDocument.WordOpenXML)

            Dim findFlg As Boolean = False

            For Each xn As Xml.XmlNode In xd.SelectNodes("//w:body/w:p/w:r", ns)
                ' The run must hold exactly this text in a w:t; if Word splits the text across
                ' runs, the match fails.
                Dim xnSt As Xml.XmlNode = xn.SelectSingleNode("./w:t[text()='を利用するときの注意点']", ns)
                ' SelectSingleNode takes the first following sibling of any node type, and that
                ' node is where the inline picture is expected.
                Dim xnInS As Xml.XmlNode = xn.SelectSingleNode("./following-sibling::node()", ns)

                ' Not and And evaluate both sides here, and both nodes must exist.
                If Not IsNothing(xnSt) And Not IsNothing(xnInS) Then
                    For Each xnPS As Xml.XmlNode In xnInS.SelectNodes("./w:drawing/wp:inline/a:graphic/a:graphicData/pic:pic", ns)
                        Dim xnArtis As Xml.XmlNode = xnPS.SelectSingleNode("./pic:blipFill/a:blip/a:extLst/a:ext/a14:imgProps/a14:imgLayer/a14:imgEffect/a14:artisticTexturizer", ns)
                        If Not IsNothing(xnArtis) Then
                            findFlg = True
                            ' Leaves the inner loop on the first match and continues with the next
                            ' run; nothing resets findFlg afterwards.
                            GoTo loop_end
                        End If
                    Next
                End If

loop_end:
            Next

            r.AddResult(findFlg)

        Catch ex As Exception
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult

        Try
            Dim findFlg As Boolean = False
            Dim xdoc As New Xml.XmlDocument
            Dim ns As New Xml.XmlNamespaceManager(xdoc.NameTable)
            clsXml.AddNamespace(ns)

            xdoc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)

            ' Only tables directly under a footer's root element are considered.
            For Each xnTbl As Xml.XmlNode In xdoc.SelectNodes("//pkg:part/pkg:xmlData/w:ftr/w:tbl", ns)
                ' Attribute values must match as exact strings, so the same border stored with
                ' another size or colour notation fails.
                Dim xnTbl_P = xnTbl.SelectSingleNode("./w:tblPr/w:tblBorders/w:insideV[@w:val='single'][@w:sz='18'][@w:space='0'][@w:color='4F81BD'][@w:themeColor='accent1']", ns)

                If Not IsNothing(xnTbl_P) Then
                    For Each xnTc As Xml.XmlNode In xnTbl.SelectNodes("./w:tr/w:tc/w:p", ns)

                        ' A fresh clsResult per paragraph means one paragraph must meet both
                        ' conditions on its own.
                        Dim result As New clsResult
                        result.AddResult(Not IsNothing(xnTc.SelectSingleNode("./w:pPr/w:rPr/w:color[@w:val='4F81BD'][@w:themeColor='accent1']", ns)))
                        ' The field code must match exactly, including its inner spacing.
                        result.AddResult(Not IsNothing(xnTc.SelectSingleNode("./w:r/w:instrText[text()='PAGE   \* MERGEFORMAT']", ns)))

                        ' Any single matching paragraph in any qualifying table is enough to set
                        ' findFlg.
                        If result.IsRight Then
                            findFlg = True
                        End If

                    Next
                End If

            Next

            r.AddResult(findFlg)
        Catch ex As Exception
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function
End Class
