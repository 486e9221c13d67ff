' Marks a Word exercise on bullets and picture styling. Mark1 reads the list types of paragraphs 5
' to 8 through the object model. Mark2 instead serializes the active document with WordOpenXML,
' loads it into an XmlDocument and queries it by XPath. Those queries use prefixes that
' clsXml.AddNamespace registers on the namespace manager, so that call must come first. Any
' exception records False.
Imports Microsoft.Office.Interop
Imports System.Xml

Public Class Q2_20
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
            Dim pragraphs As Word.Paragraphs = _Word.App.ActiveDocument.Paragraphs

            ' Paragraphs 6 and 7 pass with either an ordinary bullet or a picture bullet.
            ret.AddResult(pragraphs(6).Range.ListFormat.ListType = Word.WdListType.wdListBullet Or pragraphs(6).Range.ListFormat.ListType = Word.WdListType.wdListPictureBullet)
            ret.AddResult(pragraphs(7).Range.ListFormat.ListType = Word.WdListType.wdListBullet Or pragraphs(7).Range.ListFormat.ListType = Word.WdListType.wdListPictureBullet)

            ' The neighbouring paragraphs 5 and 8 must have no list, so bullets applied to a wider
            ' range fail.
            ret.AddResult(pragraphs(5).Range.ListFormat.ListType = Word.WdListType.wdListNoNumbering)
            ret.AddResult(pragraphs(8).Range.ListFormat.ListType = Word.WdListType.wdListNoNumbering)

        Catch ex As Exception
            ret.AddResult(False)
        End Try

        Return ret.IsRight

    End Function


    ''' <summary>
    ''' 問題２の正解チェック
    ''' </summary>
    ''' <returns>正解ならTrue</returns>
    ''' <remarks></remarks>
    Protected Overrides Function Mark2() As Boolean

        Dim ret As New clsResult
        Try
            Dim xmlDoc As XmlDocument = New XmlDocument()
            Dim nt As XmlNameTable = xmlDoc.NameTable
            Dim xmlNmspc As XmlNamespaceManager = New XmlNamespaceManager(nt)

            clsXml.AddNamespace(xmlNmspc)

            xmlDoc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)

            Dim flag As Boolean = False

            ' Only floating pictures (wp:anchor) are visited, and inline pictures do not match
            ' this path. With no such picture the loop never runs and flag stays False.
            For Each node As XmlNode In xmlDoc.SelectNodes("//w:document/w:body/w:p/w:r/w:drawing/wp:anchor/a:graphic/a:graphicData/pic:pic/pic:spPr", xmlNmspc)
                ' A fresh result for each picture, so all nine attribute checks must hold on the
                ' same picture.
                Dim result As New clsResult

                result.AddResult(Not IsNothing(node.SelectSingleNode("./a:ln[@w='76200'][@cap='sq']", xmlNmspc)))
                result.AddResult(Not IsNothing(node.SelectSingleNode("./a:ln/a:solidFill/a:srgbClr[@val='EAEAEA']", xmlNmspc)))
                result.AddResult(Not IsNothing(node.SelectSingleNode("./a:ln/a:miter[@lim='800000']", xmlNmspc)))

                result.AddResult(Not IsNothing(node.SelectSingleNode("./a:effectLst/a:reflection[@blurRad='12700'][@stA='33000'][@endPos='28000'][@dist='5000'][@dir='5400000'][@sy='-100000'][@algn='bl'][@rotWithShape='0']", xmlNmspc)))

                result.AddResult(Not IsNothing(node.SelectSingleNode("./a:scene3d/a:camera[@prst='orthographicFront']", xmlNmspc)))
                result.AddResult(Not IsNothing(node.SelectSingleNode("./a:scene3d/a:lightRig/a:rot[@lat='0'][@lon='0'][@rev='2700000']", xmlNmspc)))

                result.AddResult(Not IsNothing(node.SelectSingleNode("./a:sp3d[@contourW='6350']", xmlNmspc)))
                result.AddResult(Not IsNothing(node.SelectSingleNode("./a:sp3d/a:bevelT[@h='38100']", xmlNmspc)))
                result.AddResult(Not IsNothing(node.SelectSingleNode("./a:sp3d/a:contourClr/a:srgbClr[@val='C0C0C0']", xmlNmspc)))

                ' One fully matching picture is enough; other pictures may differ.
                If result.IsRight Then
                    flag = True
                End If

            Next

            ret.AddResult(flag)

        Catch ex As Exception
            ret.AddResult(False)
        End Try

        Return ret.IsRight

    End Function

#End Region

End Class
