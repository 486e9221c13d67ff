' Grades a Word exercise by inspecting a formatted text box and a calendar table in the active
' document. Mark1 loads the document's Open XML text from WordOpenXML and searches the drawing
' markup with XPath. Mark2 reads the first table and the paragraphs through the Word object model.
' Each mark gathers its checks in a clsResult, and any exception is recorded as a False result.
Imports Microsoft.Office.Interop
Imports Word = Microsoft.Office.Interop.Word
Imports System.Xml

Public Class Q3_23
    Inherits clsWordQuest

    '[1]テキストボックスの書式設定
    Protected Overrides Function Mark1() As Boolean
        Dim TmpResult As New clsResult

        Try
            Dim TmpXmlDoc As New XmlDocument
            Dim TmpXmlNameSpace As XmlNamespaceManager

            Dim TmpNameTable As XmlNameTable = TmpXmlDoc.NameTable
            TmpXmlNameSpace = New XmlNamespaceManager(TmpNameTable)
            ' The XPath queries below use the w, wp, a and wps prefixes, so they must be
            ' registered on this manager before any SelectNodes call.
            clsXml.AddNamespace(TmpXmlNameSpace)

            TmpXmlDoc.LoadXml(_Word.App.ActiveDocument.WordOpenXML())

            Dim TmpRightTextbox As Boolean = False
            ' Every drawing in the document is tried; the first one passing all checks ends the
            ' loop.
            For Each TmpDrawing As XmlNode In TmpXmlDoc.SelectNodes("//w:drawing", TmpXmlNameSpace)

                Dim TmpAnchor As XmlNode = TmpDrawing.SelectSingleNode("./wp:anchor", TmpXmlNameSpace)
                Dim TmpScene3d As XmlNode = TmpDrawing.SelectSingleNode("./wp:anchor/a:graphic/a:graphicData/wps:wsp/wps:spPr/a:scene3d", TmpXmlNameSpace)
                Dim TmpSp3d As XmlNode = TmpDrawing.SelectSingleNode("./wp:anchor/a:graphic/a:graphicData/wps:wsp/wps:spPr/a:sp3d", TmpXmlNameSpace)
                ' SelectSingleNode returns the first matching w:t, so only the text of the first
                ' run in the text box is compared.
                Dim TmpText As XmlNode = TmpDrawing.SelectSingleNode("./wp:anchor/a:graphic/a:graphicData/wps:wsp/wps:txbx/w:txbxContent/w:p/w:r/w:t", TmpXmlNameSpace)
                ' Drawings missing an anchor, 3-D scene, 3-D shape settings or text, such as
                ' inline pictures, are skipped rather than failed.
                If Not IsNothing(TmpAnchor) And Not IsNothing(TmpScene3d) And Not IsNothing(TmpSp3d) And Not IsNothing(TmpText) Then

                    Dim TmpSubResult As New clsResult

                    ' The attribute predicates require exact string values, so any different
                    ' extent or bevel size fails even if it looks close.
                    TmpSubResult.AddResult(Not IsNothing(TmpAnchor.SelectSingleNode("./wp:effectExtent[@l='114300'][@t='38100'][@r='133350'][@b='142875']", TmpXmlNameSpace)))
                    TmpSubResult.AddResult(Not IsNothing(TmpScene3d.SelectSingleNode("./a:camera[@prst='perspectiveAbove']", TmpXmlNameSpace)))
                    TmpSubResult.AddResult(Not IsNothing(TmpScene3d.SelectSingleNode("./a:lightRig[@rig='threePt'][@dir='t']", TmpXmlNameSpace)))
                    TmpSubResult.AddResult(Not IsNothing(TmpSp3d.SelectSingleNode("./a:bevelT[@w='139700'][@h='139700'][@prst='divot']", TmpXmlNameSpace)))    '11ポイント,11ポイント,Divot
                    TmpSubResult.AddResult(TmpText.InnerText = "12月度開講講座のお知らせ")

                    If TmpSubResult.IsRight Then TmpRightTextbox = True : Exit For
                End If
            Next
            TmpResult.AddResult(TmpRightTextbox)
        Catch ex As Exception
            TmpResult.AddResult(False)
        End Try

        Return TmpResult.IsRight
    End Function

    '[2]表の設定
    Protected Overrides Function Mark2() As Boolean
        Dim TmpResult As New clsResult

        Try
            Dim TmpTable As Word.Table = _Word.App.ActiveDocument.Tables(1)
            ' A full 8 by 7 grid would have 56 cells, so 50 means some rows hold fewer cells; for
            ' example a first row merged into one cell gives 1 + 7 × 7 = 50.
            TmpResult.AddResult(TmpTable.Range.Cells.Count = 50)
            TmpResult.AddResult(TmpTable.Rows.Count = 8)
            TmpResult.AddResult(TmpTable.Columns.Count = 7)
            TmpResult.AddResult(CompStr(TmpTable.Cell(1, 1).Range.Text, "12月"))
            TmpResult.AddResult(CompStr(TmpTable.Cell(2, 2).Range.Text, "火"))
            TmpResult.AddResult(CompStr(TmpTable.Cell(3, 3).Range.Text, ""))
            TmpResult.AddResult(CompStr(TmpTable.Cell(4, 4).Range.Text, "5"))
            TmpResult.AddResult(CompStr(TmpTable.Cell(5, 5).Range.Text, "13"))
            TmpResult.AddResult(CompStr(TmpTable.Cell(6, 6).Range.Text, "21"))
            TmpResult.AddResult(CompStr(TmpTable.Cell(7, 7).Range.Text, "29"))
            TmpResult.AddResult(CompStr(TmpTable.Cell(8, 1).Range.Text, "30"))
            TmpResult.AddResult(TmpTable.Cell(1, 1).Borders(Word.WdBorderType.wdBorderBottom).LineStyle = Word.WdLineStyle.wdLineStyleNone)
            TmpResult.AddResult(TmpTable.Cell(1, 1).Borders(Word.WdBorderType.wdBorderLeft).LineStyle = Word.WdLineStyle.wdLineStyleNone)
            TmpResult.AddResult(TmpTable.Cell(2, 2).Borders(Word.WdBorderType.wdBorderBottom).LineStyle = Word.WdLineStyle.wdLineStyleSingle)
            TmpResult.AddResult(TmpTable.Cell(2, 2).Borders(Word.WdBorderType.wdBorderLeft).LineStyle = Word.WdLineStyle.wdLineStyleNone)
            ' The border color is compared against a fixed color value as returned by Word, not a
            ' WdColor constant.
            TmpResult.AddResult(TmpTable.Cell(3, 3).Borders(Word.WdBorderType.wdBorderBottom).Color = -587137025)
            TmpResult.AddResult(TmpTable.Cell(4, 4).Borders(Word.WdBorderType.wdBorderLeft).Color = Word.WdColor.wdColorAutomatic)
            TmpResult.AddResult(TmpTable.Cell(5, 5).Range.Font.ColorIndex = Word.WdColorIndex.wdAuto)
            TmpResult.AddResult(TmpTable.Cell(6, 6).Range.Font.ColorIndex = Word.WdColorIndex.wdAuto)
            TmpResult.AddResult(TmpTable.Cell(7, 7).Range.Font.Name = "Century")
            TmpResult.AddResult(TmpTable.Cell(8, 1).Range.Font.Name = "Century")

            Dim TmpEndPosition As Integer = 0
            Dim TmpCount As Integer = _Word.App.ActiveDocument.Paragraphs.Count
            For I As Integer = 1 To TmpCount
                ' The End of the matching heading paragraph is kept and the loop stops at the
                ' first match.
                If CompStr(_Word.App.ActiveDocument.Paragraphs(I).Range.Text, "12月度開講講座日程") Then TmpEndPosition = _Word.App.ActiveDocument.Paragraphs(I).Range.End : Exit For
            Next
            ' Equality means the table begins at the very position where the heading paragraph
            ' ends, so nothing may sit between them; if no heading matches, TmpEndPosition stays
            ' 0.
            TmpResult.AddResult(TmpEndPosition = TmpTable.Range.Start)

        Catch ex As Exception
            TmpResult.AddResult(False)
        End Try

        Return TmpResult.IsRight
    End Function
End Class
