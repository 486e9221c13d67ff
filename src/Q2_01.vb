' Marks a theme task and turning off contextual spelling. AfterOpen saves ContextualSpeller and
' forces it on; BeforeClose writes the saved value back, and Mark2 passes only when the option is
' off. Mark1 loads the document's Open XML, using the namespaces that clsXml.AddNamespace
' registers, and examines the theme's names.
Imports Microsoft.Office.Interop
Imports System.Xml

Public Class Q2_01
    Inherits clsWordQuest

    Private _TmpContextualSpeller As Boolean

    Public Overrides Sub AfterOpen()
        _TmpContextualSpeller = _Word.App.Options.ContextualSpeller

        _Word.App.Options.ContextualSpeller = True
        MyBase.AfterOpen()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.Options.ContextualSpeller = _TmpContextualSpeller
        MyBase.BeforeClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            Dim xDoc As New System.Xml.XmlDocument
            xDoc.XmlResolver = Nothing
            Dim NameTable As XmlNameTable = xDoc.NameTable
            Dim Ns As New XmlNamespaceManager(NameTable)
            clsXml.AddNamespace(Ns)
            xDoc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)

            Dim NodeTheme As Xml.XmlNode = xDoc.SelectSingleNode("//a:theme", Ns)
            ' Only the colour scheme may carry the アース name. The theme name must not begin with
            ' it, the colour scheme name must match it, and the font and format scheme names must
            ' not, so applying the whole theme fails.
            Result.AddResult(Not clsOfficeQuest.BeginWith(NodeTheme.Attributes("name").Value, "アース"))

            Dim Node As Xml.XmlNode = NodeTheme.SelectSingleNode("./a:themeElements/a:clrScheme", Ns)
            Result.AddResult(clsOfficeQuest.CompStr(Node.Attributes("name").Value, "アース"))

            Node = NodeTheme.SelectSingleNode("./a:themeElements/a:fontScheme", Ns)
            Result.AddResult(Not clsOfficeQuest.CompStr(Node.Attributes("name").Value, "アース"))

            Node = NodeTheme.SelectSingleNode("./a:themeElements/a:fmtScheme", Ns)
            Result.AddResult(Not clsOfficeQuest.CompStr(Node.Attributes("name").Value, "アース"))
        Catch ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            Result.AddResult(Not _Word.App.Options.ContextualSpeller)
        Catch ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

End Class
