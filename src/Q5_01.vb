''' <summary>
''' Checks two tasks on the active document: bullet formatting of paragraphs 10 to 13, and a picture
''' effect found in the document's Open XML.
''' </summary>
Public Class Q5_01
    Inherits clsWordQuest

    Protected Overrides Function Mark1() As Boolean
        Dim res As New clsResult
        Try
            With _Word.App.ActiveDocument.Paragraphs
                For i As Integer = 10 To 13
                    res.AddResult(.Item(i).Range.ListFormat.ListString = "★")
                    ' Each paragraph's first list level must be centered and use the expected Far
                    ' East font, in addition to showing the ★ bullet.
                    With .Item(i).Range.ListFormat.ListTemplate.ListLevels.Item(1)
                        res.AddResult(.Alignment = Microsoft.Office.Interop.Word.WdListLevelAlignment.wdListLevelAlignCenter)
                        res.AddResult(CompStr(.Font.NameFarEast, "ＭＳ ゴシック"))
                    End With
                Next
            End With
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim res As New clsResult

        Try
            Dim xdoc As New Xml.XmlDocument
            xdoc.XmlResolver = Nothing
            Dim nmt As Xml.XmlNameTable = xdoc.NameTable
            Dim nsmgr As New Xml.XmlNamespaceManager(nmt)

            clsXml.AddNamespace(nsmgr)
            ' WordOpenXML is parsed with no XML resolver. The XPath prefixes pic, a and a14 must
            ' be bound in nsmgr by clsXml.AddNamespace, or SelectSingleNode throws and the catch
            ' records a failure.
            xdoc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)
            res.AddResult(Not IsNothing(xdoc.SelectSingleNode("//pic:blipFill/a:blip/a:extLst/a:ext/a14:imgProps/a14:imgLayer/a14:imgEffect/a14:artisticWatercolorSponge", nsmgr)))
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function
End Class
