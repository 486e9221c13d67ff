' Marks a Word exercise on a fax document. The active document's WordOpenXML is scanned for an
' external relationship to a template file, and two cells of the first table are checked only if
' that relationship is found. Any exception records False.
Imports Microsoft.Office.Interop
Imports System.Xml

Public Class Q2_23
    Inherits clsWordQuest

#Region "正解チェック"
    ''' <summary>
    ''' 問題１の正解チェック
    ''' </summary>
    ''' <returns>正解ならTrue</returns>
    ''' <remarks></remarks>
    Protected Overrides Function Mark1() As Boolean

        Dim ret As New clsResult

        Try
            Dim doc As Word.Document = _Word.App.ActiveDocument

            Dim xmlDoc As New XmlDocument
            Dim nt As XmlNameTable = xmlDoc.NameTable
            Dim xmlNmspc As XmlNamespaceManager = New XmlNamespaceManager(nt)

            clsXml.AddNamespace(xmlNmspc)

            xmlDoc.LoadXml(doc.WordOpenXML)

            Dim FaxLinkFlag As Boolean = False
            ' GetElementsByTagName matches by name, so Relationship elements are found wherever
            ' they sit in the package XML. Both attributes are checked for Nothing first because
            ' the next line reads their values.
            For Each node As XmlNode In xmlDoc.GetElementsByTagName("Relationship")

                Dim u As XmlAttribute = node.Attributes("Target")
                Dim mode As XmlAttribute = node.Attributes("TargetMode")
                If (Not IsNothing(u) And Not IsNothing(mode)) Then
                    If u.Value.IndexOf("\FAX\EquityFax.Dotx") >= 0 And mode.Value = "External" Then
                        FaxLinkFlag = True
                    End If
                End If
            Next
            ret.AddResult(FaxLinkFlag)

            If ret.IsRight Then
                Dim table As Word.Table = doc.Tables(1)

                ret.AddResult(CompStr(table.Cell(2, 2).Range.Text, "山本様"))
                ' The phone placeholder is accepted with either upper- or lower-case x.
                ret.AddResult(TrimStr(table.Cell(3, 2).Range.Text) = "03-1111-XXXX" Or TrimStr(table.Cell(3, 2).Range.Text) = "03-1111-xxxx")

            End If


        Catch ex As Exception
            ret.AddResult(False)
        End Try

        Return ret.IsRight

    End Function

#End Region

End Class
