' Grades the character formatting of a title inside a text box by parsing the document's
' WordOpenXML instead of using the Word object model. Mark2 scans each run in text-box paragraphs
' and picks the runs whose text node is exactly the title. It passes as soon as one of those runs
' carries the expected size and theme colour in its own run properties.
Imports Microsoft.Office.Interop.Word
Imports Word = Microsoft.Office.Interop.Word


Public Class Q3_05
    Inherits clsWordQuest

#Region "マーク2"
    Protected Overrides Function Mark2() As Boolean

        Dim res As New clsResult

        Try
            '文字に書式設定
            Dim doc As New Xml.XmlDocument
            Dim xns As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(doc.NameTable)
            ' The XPath queries below use the w prefix, which must be bound in xns before they
            ' run, or they throw into the catch.
            clsXml.AddNamespace(xns)

            Dim optSet As Boolean
            doc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)
            optSet = False
            For Each node As Xml.XmlNode In doc.SelectNodes("//w:txbxContent/w:p/w:r", xns)
                ' The whole title must sit in one w:t element; a title split over several runs
                ' matches none.
                If IsNothing(node.SelectSingleNode("./w:t[text()='表計算活用']", xns)) = False Then
                    Dim colorNode As Xml.XmlNode
                    Dim sizeNode As Xml.XmlNode = node.SelectSingleNode("./w:rPr/w:sz", xns)
                    colorNode = node.SelectSingleNode("./w:rPr/w:color", xns)
                    ' Only direct run formatting is read, so a size or colour that comes only from
                    ' a style leaves the run unmatched.
                    If IsNothing(sizeNode) = False And IsNothing(colorNode) = False Then
                        Dim tmpres As New clsResult
                        ' w:sz is in half-points, so "28" means 14 pt. If w:val is absent, .Value
                        ' on Nothing throws and the whole mark fails, not only this run.
                        tmpres.AddResult(sizeNode.Attributes("w:val").Value = "28")

                        tmpres.AddResult(colorNode.Attributes("w:val").Value = "D2DFEE")
                        ' A run without a themeColor or themeTint attribute fails this run only.
                        tmpres.AddResult(colorNode.Attributes("w:themeColor")?.Value = "accent1")
                        tmpres.AddResult(colorNode.Attributes("w:themeTint")?.Value = "40")

                        If tmpres.IsRight Then
                            optSet = True
                            Exit For
                        End If

                    End If
                End If
            Next
            res.AddResult(optSet)
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function
#End Region

End Class
