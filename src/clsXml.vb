' Opens or creates an XML settings document whose top element is named "root", then helps callers
' find nodes in it. LoadXml either loads an existing file or writes a new one containing only an
' empty root element. GetRootNode takes that element back out of the loaded document.
' GetTargetNode picks a child under it by tag and attribute value. AddNamespace fills a namespace
' manager from the prefix/URI pairs in clsMos.XmlNamespaceList so that prefixed XPath queries
' resolve. LoadXml and GetRootNode print any exception message to the console and return Nothing
' instead of throwing.
Imports System.Xml
Imports Microsoft.VisualBasic

Public Class clsXml

    ''' <summary>
    '''   XmlDocumentオブジェクトを作成.
    ''' </summary>
    ''' <param name="xmlFileName">読み込む xml file name</param>
    ''' <param name="isMakeFile">指定したファイル名が存在しないとき,新規に作成するか否か</param>
    ''' <returns>読み込みに失敗した場合は null</returns>
    Public Shared Function LoadXml(ByVal xmlFileName As String, ByVal isMakeFile As Boolean) As XmlDocument
        Dim xmlDocument As XmlDocument = Nothing
        Try
            If System.IO.File.Exists(xmlFileName) Then
                xmlDocument = New XmlDocument
                ' With no resolver, external resources such as DTDs or external entities
                ' referenced by the file are not fetched while loading.
                xmlDocument.XmlResolver = Nothing
                xmlDocument.Load(xmlFileName)
            ElseIf isMakeFile Then
                ' The new file declares shift_jis and holds an empty root element, so a later
                ' GetRootNode call finds it. If the file is missing and isMakeFile is False,
                ' neither branch runs and Nothing is returned.
                Dim header As String = "<?xml version=""1.0"" encoding=""shift_jis""?>"
                xmlDocument = New XmlDocument
                xmlDocument.LoadXml(header & "<root></root>")
                xmlDocument.Save(xmlFileName)
            End If
        Catch ex As Exception
            ' Any load or save failure, such as malformed XML or an unwritable path, ends with
            ' Nothing rather than a partly built document.
            Console.WriteLine(ex.Message)
            xmlDocument = Nothing
        End Try
        Return xmlDocument
    End Function

    ''' <summary>
    '''   ルートノードを取得.
    ''' </summary>
    ''' <param name="xmlDocument">Xmlドキュメント</param>
    ''' <returns>取得出来なかった場合は null</returns>
    Public Shared Function GetRootNode(ByVal xmlDocument As XmlDocument) As XmlNode
        Dim rootNode As XmlNode = Nothing
        Try
            If Not IsNothing(xmlDocument) Then
                ' Only the document's direct children are checked, so the XML declaration is
                ' passed over by name; if several are named "root", the last one wins.
                For i As Integer = 0 To xmlDocument.ChildNodes.Count - 1
                    If xmlDocument.ChildNodes(i).Name = "root" Then
                        rootNode = xmlDocument.ChildNodes(i)
                    End If
                Next
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            rootNode = Nothing
        End Try
        Return rootNode
    End Function

    ''' <summary>
    '''   任意のノードを取得.
    ''' </summary>
    ''' <param name="parentNode">親ノード</param>
    ''' <param name="name">タグ名</param>
    ''' <param name="attributeName">属性名</param>
    ''' <param name="attributeValue">属性値</param>
    ''' <returns>取得出来なかった場合は null</returns>
    Public Shared Function GetTargetNode(ByVal parentNode As XmlNode,
                                          ByVal name As String,
                                          ByVal attributeName As String,
                                          ByVal attributeValue As String) As XmlNode
        ' For name "item", attributeName "id" and attributeValue "3", the query is
        ' "./item[@id='3']", which returns the first matching direct child or Nothing.
        Return parentNode.SelectSingleNode(
          String.Format("./{0}[@{1}='{2}']", name, attributeName, attributeValue))
    End Function



    ''' <summary>
    '''   xpath に名前空間を追加.
    ''' </summary>
    Public Shared Sub AddNamespace(ByRef namespaceManager As Xml.XmlNamespaceManager)
        For Each item As String() In clsMos.XmlNamespaceList
            ' Each entry is a two-element array: index 0 is the prefix, index 1 the namespace URI.
            namespaceManager.AddNamespace(item(0), item(1))
        Next
    End Sub

End Class
