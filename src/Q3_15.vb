''' <summary>
''' Grades a picture-format exercise by parsing the active document's Word Open XML and looking for
''' a floating picture shaped as an ellipse, with its outline set to no fill and no soft edge.
''' BeforeClose hides the Apply Styles command bar before the base close runs.
''' </summary>
Public Class Q3_15
    Inherits clsWordQuest


    Public Overrides Sub BeforeClose()
        _Word.App.CommandBars.Item("Apply Styles").Visible = False
        MyBase.BeforeClose()
    End Sub

    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            Dim xDoc As Xml.XmlDocument = New Xml.XmlDocument()
            Dim nameTable As Xml.XmlNameTable = xDoc.NameTable
            Dim namespaceManager As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(nameTable)
            ' The XPath queries below use the w, wp, a and pic prefixes, which must be bound in
            ' this manager before SelectNodes runs.
            clsXml.AddNamespace(namespaceManager)

            xDoc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)

            Dim ellipsePictureFound As Boolean = False
            ' Only anchored pictures in paragraphs directly under the body are matched; an inline
            ' picture has no wp:anchor and is ignored.
            For Each node As Xml.XmlNode In xDoc.SelectNodes( _
                    "//w:document/w:body/w:p/w:r/w:drawing/wp:anchor/a:graphic/a:graphicData/pic:pic/pic:spPr", _
                    namespaceManager)
                Dim R As New clsResult
                R.AddResult(Not IsNothing(node.SelectSingleNode("./a:prstGeom[@prst='ellipse']", namespaceManager)))
                R.AddResult(Not IsNothing(node.SelectSingleNode("./a:ln/a:noFill", namespaceManager)))
                R.AddResult(IsNothing(node.SelectSingleNode("./a:effectLst/a:softEdge", namespaceManager)))

                ' One matching picture is enough; with no pictures the flag stays False.
                If R.IsRight Then ellipsePictureFound = True
            Next

            Result.AddResult(ellipsePictureFound)

        Catch Ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

End Class
