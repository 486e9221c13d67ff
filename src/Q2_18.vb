''' <summary>
''' Grades a captioned picture and a template, then closes Word through _Word.CloseOffice. Mark1
''' searches the document's flat Open XML for a text box holding the expected caption. It then
''' checks that the node after that run holds the named picture anchor. Mark2 looks for the template
''' among the open documents and checks its folder.
''' </summary>
Public Class Q2_18
    Inherits clsWordQuest

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim oResult As clsResult = New clsResult
        Try
            Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
            Dim NameTable As System.Xml.XmlNameTable = xmlDoc.NameTable
            Dim xMgr As System.Xml.XmlNamespaceManager = New System.Xml.XmlNamespaceManager(NameTable)
            clsXml.AddNamespace(xMgr)
            xmlDoc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)
            Dim blnFlg As Boolean = False
            ' Only runs directly under body paragraphs are scanned, so a caption inside a table
            ' cell is not found.
            For Each xNode As System.Xml.XmlNode In xmlDoc.SelectNodes("//w:document/w:body/w:p/w:r", xMgr)
                Dim SubNode As System.Xml.XmlNode = xNode.SelectSingleNode("./mc:AlternateContent/mc:Fallback/w:pict/v:shape/v:textbox[@style='mso-fit-shape-to-text:t']", xMgr)
                If Not IsNothing(SubNode) Then
                    ' InnerText joins the caption label, the SEQ field code and its result with
                    ' the caption text, which is why the field code appears in the expected
                    ' string.
                    If CompStr(SubNode.InnerText, "図  SEQ 図 \* ARABIC 1二年坂") Then
                        ' On this axis SelectSingleNode returns the first following sibling, so
                        ' the picture must come right after the caption's run.
                        Dim OtherNode As System.Xml.XmlNode = xNode.SelectSingleNode("./following-sibling::node()", xMgr)
                        If Not IsNothing(OtherNode) Then
                            If Not IsNothing(OtherNode.SelectSingleNode("./w:drawing/wp:anchor/wp:docPr[@name='図 11']", xMgr)) Then
                                blnFlg = True
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
            oResult.AddResult(blnFlg)
        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim oResult As clsResult = New clsResult
        Try
            Dim StrDocName As String = "観光案内.dotx"

            Dim blnFlg As Boolean = False
            For Each oDoc As Microsoft.Office.Interop.Word.Document In _Word.App.Documents
                If CompStr(oDoc.Name, StrDocName) Then
                    blnFlg = True
                    ' When the template is open, its Path must match StudyCurrentFolderPath. When
                    ' no document matches, only the False below is added.
                    oResult.AddResult(CompPathName(oDoc.Path, StudyCurrentFolderPath))
                    Exit For
                End If
            Next

            oResult.AddResult(blnFlg)
        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function

End Class
