' Marks a theme exercise and closes Word after the quest. Mark1 parses the active document's Word
' Open XML and requires that only the font scheme still matches アーバン, while the theme, colour
' scheme and format scheme differ from it. Mark2 requires a document named 1-03.dotx to be open
' from the study folder.
Imports System.Xml

Public Class Q1_03
    Inherits clsWordQuest
    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub
    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult
        Try
            Dim xd As New XmlDocument()
            ' With no resolver set, loading the package XML does not fetch external entities or
            ' DTDs.
            xd.XmlResolver = Nothing
            Dim nsManager As XmlNamespaceManager = New XmlNamespaceManager(xd.NameTable)
            clsXml.AddNamespace(nsManager)
            xd.LoadXml(_Word.App.ActiveDocument.WordOpenXML)
            '新しいXPath式の作成
            Dim xn As XmlNode = xd.SelectSingleNode("//a:theme", nsManager)
            r.AddResult(BeginWith(xn.Attributes("name").Value, "アーバン") = False)
            Dim xn2 As XmlNode = xn.SelectSingleNode("./a:themeElements/a:clrScheme", nsManager)
            r.AddResult(CompStr(xn2.Attributes("name").Value, "アーバン") = False)
            xn2 = xn.SelectSingleNode("./a:themeElements/a:fontScheme", nsManager)
            r.AddResult(CompStr(xn2.Attributes("name").Value, "アーバン") = True)
            xn2 = xn.SelectSingleNode("./a:themeElements/a:fmtScheme", nsManager)
            r.AddResult(CompStr(xn2.Attributes("name").Value, "アーバン") = False)

        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult
        Try
            Dim doc As String = "1-03.dotx"
            Dim opened As Boolean = False
            For Each d As Microsoft.Office.Interop.Word.Document In _Word.App.Documents '開いている文書チェック
                If CompStr(d.Name, doc) = True Then
                    opened = True
                    ' Only the first document with the matching name is checked, and its folder
                    ' must match StudyCurrentFolderPath.
                    r.AddResult(CompPathName(d.Path, StudyCurrentFolderPath))
                    Exit For
                End If
            Next
            r.AddResult(opened)
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function
End Class
