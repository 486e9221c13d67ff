' Grades a Word task on footers and clip art by reading the open document two ways: through the
' Word object model and as its flat Open XML package. AfterOpen saves the current clip search
' string in _TmpClipSearchString and then blanks it, and BeforeClose writes the saved value back,
' so these two calls bracket the session. Mark1 parses the package and checks the section and
' footer markup. Mark2 checks the clip search settings, then one inline picture and its rotation.
' Each check goes into a clsResult, and any exception adds a failing result.
Imports office = Microsoft.Office.Core
Imports word = Microsoft.Office.Interop.Word
Imports System.Xml
Imports MOS2010.clsXml

Public Class Q1_08
    Inherits clsWordQuest
#Region "Property"
    ''' <summary>
    ''' Holds the clip search string that was in effect before the task opened; AfterOpen fills it
    ''' and BeforeClose writes it back.
    ''' </summary>
    Dim _TmpClipSearchString As String

#End Region
#Region "Event"
    Public Overrides Sub AfterOpen()
        _Word.App.CommandBars.Item("Clip Art").Visible = False
        ' This read must come before the blanking call below. If the two lines were swapped, an
        ' empty string would be saved and BeforeClose would restore that.
        Me._TmpClipSearchString = clsOfficeQuest.GetClipSearchString
        ' Because the string is blanked here, Mark2 can only see the expected term if it is
        ' searched during this task.
        Call clsOfficeQuest.SetClipSearchString("")
        MyBase.AfterOpen()
    End Sub
    Public Overrides Sub BeforeClose()
        _Word.App.CommandBars.Item("Clip Art").Visible = False
        Call clsOfficeQuest.SetClipSearchString(Me._TmpClipSearchString)
        MyBase.BeforeClose()
    End Sub
    Public Overrides Sub AfterClose()
        Me._Word.CloseOffice()
        MyBase.AfterClose()
    End Sub
#End Region
#Region "Mark1"
    ''' <summary>
    ''' Checks four things, tagged (a) to (d). (a) Even and odd headers are switched on in the
    ''' settings part. (b) The body-level section has no title-page flag. (c) The default footer is
    ''' either absent or holds only empty paragraphs. (d) A footer table has the required look, row
    ''' shading and paragraph contents.
    ''' </summary>
    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            Dim OpenDocXml As New XmlDocument
            Dim [NameSpace] As XmlNamespaceManager = _
                    New XmlNamespaceManager(OpenDocXml.NameTable)
            clsXml.AddNamespace([NameSpace])
            ' WordOpenXML returns the whole document as one flat package, so the settings,
            ' document, relationship and footer parts are all elements of this single tree.
            OpenDocXml.LoadXml(_Word.App.ActiveDocument.WordOpenXML())
            ' (a)
            Result.AddResult(Not IsNothing(OpenDocXml.SelectSingleNode( _
                                                "//pkg:part/pkg:xmlData/w:settings/w:evenAndOddHeaders", _
                                                [NameSpace])))
            ' (b)
            Result.AddResult(IsNothing(OpenDocXml.SelectSingleNode( _
                                                "//w:document/w:body/w:sectPr/w:titlePg", _
                                                [NameSpace])))
            ' (c)
            Dim TmpRefDefaultNode As XmlNode = OpenDocXml.SelectSingleNode( _
                                                "//w:document/w:body/w:sectPr/w:footerReference[@w:type='default']", _
                                                [NameSpace])
            If IsNothing(TmpRefDefaultNode) Then
                Result.AddResult(True)
            Else
                ' The footer is reached in three hops: this r:id names a Relationship, its Target
                ' names a part, and that pkg:part holds the w:ftr markup.
                Dim RefId As XmlAttribute = TmpRefDefaultNode.Attributes("r:id")
                Dim TmpRefTarget As XmlNode = Nothing
                Dim Target As XmlAttribute = Nothing
                Dim TmpFooterNode As XmlNode = Nothing
                If Not IsNothing(RefId) Then
                    ' Scans every part's xmlData for a Relationships element. The inner and outer
                    ' Exit For statements carry the break outward, so the search stops at the
                    ' first Relationship whose Id equals the r:id.
                    For Each TmpDocument As XmlNode In OpenDocXml.SelectNodes( _
                                                            "/pkg:package/pkg:part/pkg:xmlData", _
                                                            [NameSpace])
                        For Each TmpRels As XmlNode In TmpDocument.ChildNodes
                            If TmpRels.Name = "Relationships" Then
                                For Each TmpRel As XmlNode In TmpRels.ChildNodes
                                    If TmpRel.Name = "Relationship" AndAlso _
                                        TmpRel.Attributes("Id").Value = RefId.Value Then
                                        TmpRefTarget = TmpRel
                                        Exit For
                                    End If
                                Next
                            End If
                            If Not IsNothing(TmpRefTarget) Then
                                Exit For
                            End If
                        Next
                        If Not IsNothing(TmpRefTarget) Then
                            Exit For
                        End If
                    Next
                Else
                    ' Each hop that cannot be resolved (no r:id, no matching relationship, no
                    ' Target) adds True and leaves the later variables Nothing. The later hops
                    ' then also fall through to True, so check (c) passes.
                    Result.AddResult(True)
                End If
                If Not IsNothing(TmpRefTarget) Then
                    Target = TmpRefTarget.Attributes("Target")
                Else
                    Result.AddResult(True)
                End If
                If Not IsNothing(Target) Then
                    ' Targets are joined onto /word/. For example, a Target of footer1.xml becomes
                    ' the query //pkg:part[@pkg:name='/word/footer1.xml'].
                    TmpFooterNode = OpenDocXml.SelectSingleNode( _
                                                    "//pkg:part[@pkg:name='/word/" & Target.Value & "']", _
                                                    [NameSpace])
                Else
                    Result.AddResult(True)
                End If
                If Not IsNothing(TmpFooterNode) Then
                    Dim EmptyRefTarget As XmlNode = TmpFooterNode.SelectSingleNode("./pkg:xmlData/w:ftr", _
                                                            [NameSpace])
                    ' Only w:p children with no text are allowed. The first other child, such as a
                    ' paragraph with text or a table, adds False. A footer made only of empty
                    ' paragraphs adds nothing here, so (c) passes.
                    For Each TmpParagraph As XmlNode In EmptyRefTarget.ChildNodes
                        If TmpParagraph.Name = "w:p" And TmpParagraph.InnerText = "" Then
                            Continue For
                        Else
                            Result.AddResult(False)
                            Exit For
                        End If
                    Next
                Else
                    Result.AddResult(True)
                End If
            End If
            'いつも値が含まれる要素でなくw:sectPrで一区切り処理する。
            Dim TmpRSID As String = ""
            ' Takes w:rsidSect from the first body-level sectPr that has an even-page footer
            ' reference. If no section qualifies, TmpRSID stays empty and (d) fails at the Else
            ' branch.
            For Each TmpTarget As XmlNode In OpenDocXml.SelectNodes( _
                                                    "//w:document/w:body/w:sectPr", _
                                                    [NameSpace])
                If Not IsNothing(TmpTarget.SelectSingleNode( _
                                "./w:footerReference[@w:type='even']", [NameSpace])) Then
                    Dim TmpRSIDAttribute As XmlAttribute = TmpTarget.Attributes("w:rsidSect")
                    If Not IsNothing(TmpRSIDAttribute) Then
                        TmpRSID = TmpRSIDAttribute.Value
                        Exit For
                    End If
                End If
            Next
            If Not TmpRSID = "" Then
                ' (d)
                Dim TargetColor As XmlNode
                Dim TmpMatchCount As Integer = 0
                ' Tries every table placed directly in any footer part. TmpMatchCount is reset for
                ' each table, and the loop ends at the first table that scores exactly 2.
                For Each TmpTable As XmlNode In OpenDocXml.SelectNodes( _
                                                "//pkg:part/pkg:xmlData/w:ftr/w:tbl", _
                                                [NameSpace])
                    TmpMatchCount = 0
                    ' The predicates match attribute values exactly. If any listed attribute has
                    ' another value or is missing, the result is Nothing.
                    Dim TmpTableLook As XmlNode = _
                            TmpTable.SelectSingleNode( _
                                "./w:tblPr/w:tblLook[@w:val='04A0'][@w:firstRow='1'][@w:lastRow='0'][@w:firstColumn='1'][@w:lastColumn='0'][@w:noHBand='0'][@w:noVBand='1']", _
                                [NameSpace])
                    Dim TmpRow As XmlNode = TmpTable.SelectSingleNode( _
                                                "./w:tr[@w:rsidR='" & TmpRSID & "']", _
                                                [NameSpace])
                    ' The shading must be in a cell of a row whose w:rsidR equals the section's
                    ' rsidSect. A row with any other revision ID does not count.
                    TargetColor = TmpTable.SelectSingleNode( _
                                    "./w:tr[@w:rsidR='" & TmpRSID & "']/w:tc/w:tcPr/w:shd[@w:val='clear'][@w:color='auto'][@w:fill='943634'][@w:themeFill='accent2'][@w:themeFillShade='BF']", _
                                    [NameSpace])
                    If Not IsNothing(TmpTableLook) And Not IsNothing(TargetColor) Then
                        For Each TmpPara As XmlNode In TmpTable.SelectNodes( _
                                                        "./w:tr/w:tc/w:p", [NameSpace])
                            ' Each paragraph is scored against two groups, and each group adds one
                            ' when all its checks hold. The first group is bold, complex-script
                            ' bold, the theme-linked colour and the PAGE field. The second is the
                            ' style and the content-control text.
                            Dim TmpPageMatchResult As New clsResult
                            TmpPageMatchResult.AddResult(Not IsNothing( _
                                                                TmpPara.SelectSingleNode( _
                                                                    "./w:pPr/w:rPr/w:b", [NameSpace])))
                            TmpPageMatchResult.AddResult(Not IsNothing( _
                                                                TmpPara.SelectSingleNode( _
                                                                    "./w:pPr/w:rPr/w:bCs", [NameSpace])))
                            TmpPageMatchResult.AddResult(Not IsNothing( _
                                                                TmpPara.SelectSingleNode( _
                                                                    "./w:pPr/w:rPr/w:color[@w:val='FFFFFF'][@w:themeColor='background1']", _
                                                                    [NameSpace])))
                            ' text() must equal the field code exactly, including the three spaces
                            ' before the switch.
                            TmpPageMatchResult.AddResult(Not IsNothing( _
                                                                TmpPara.SelectSingleNode( _
                                                                    "./w:r/w:instrText[text()='PAGE   \* MERGEFORMAT']", _
                                                                    [NameSpace])))
                            If TmpPageMatchResult.IsRight Then
                                TmpMatchCount = TmpMatchCount + 1
                            End If
                            ' Cleared so the second group is judged only on its own checks.
                            TmpPageMatchResult.Clear()
                            TmpPageMatchResult.AddResult(Not IsNothing( _
                                                                TmpPara.SelectSingleNode( _
                                                                    "./w:pPr/w:pStyle[@w:val='a5']", _
                                                                    [NameSpace])))
                            TmpPageMatchResult.AddResult(Not IsNothing( _
                                                                TmpPara.SelectSingleNode( _
                                                                    "./w:sdt/w:sdtContent/w:r/w:t[text()='サンプル出版']", _
                                                                    [NameSpace])))
                            If TmpPageMatchResult.IsRight Then
                                TmpMatchCount = TmpMatchCount + 1
                            End If
                        Next
                    End If
                    ' For example, one paragraph matching the first group and another matching the
                    ' second give 2, which ends the loop. A third hit gives 3, so the next table
                    ' is tried instead.
                    If TmpMatchCount = 2 Then
                        Exit For
                    End If
                Next
                ' After the loop the count belongs to the last table examined. With no footer
                ' tables it is 0, and (d) fails.
                Result.AddResult(TmpMatchCount = 2)
            Else
                Result.AddResult(False)
            End If
        Catch ex As Exception
            Result.AddResult(False)
        End Try
        Return Result.IsRight
    End Function
#End Region
#Region "Mark2"
    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            Dim ClipSearchString As String = clsOfficeQuest.GetClipSearchString
            Dim ClipSearchOnline As Long = clsOfficeQuest.GetClipSearchOnline
            Result.AddResult(clsOfficeQuest.CompStr(ClipSearchString, "会議"))
            Result.AddResult(ClipSearchOnline = 2)
            ' The document is inspected only when the search term and online setting have already
            ' passed. It must then have exactly one inline shape, starting at character 4573; any
            ' other count adds False.
            If Result.IsRight Then
                '図形オブジェクトの数:1
                If _Word.App.ActiveDocument.Range.InlineShapes.Count = 1 Then
                    Result.AddResult(_Word.App.ActiveDocument.Range.InlineShapes.Item(1).Range.Start _
                                        = 4573)
                Else
                    Result.AddResult(False)
                End If
            End If
            If Result.IsRight Then
                Dim InsertOpenDocXml As New XmlDocument
                Dim [NameSpace] As XmlNamespaceManager = _
                        New XmlNamespaceManager(InsertOpenDocXml.NameTable)
                clsXml.AddNamespace([NameSpace])
                InsertOpenDocXml.LoadXml(_Word.App.ActiveDocument.WordOpenXML())
                Dim TmpDrawing As Boolean = False
                ' Only inline drawings in top-level body paragraphs are searched. Any one whose
                ' shape properties hold an xfrm with rot='600000' sets TmpDrawing.
                For Each TmpSpPr As XmlNode In InsertOpenDocXml.SelectNodes( _
                                                                "//w:document/w:body/w:p/w:r/w:drawing/wp:inline/a:graphic/a:graphicData/pic:pic/pic:spPr", _
                                                                [NameSpace])
                    If Not IsNothing(TmpSpPr.SelectSingleNode( _
                                                "./a:xfrm[@rot='600000']", _
                                                [NameSpace])) Then
                        TmpDrawing = True
                    End If
                Next
                Result.AddResult(TmpDrawing)
            End If
        Catch ex As Exception
            Result.AddResult(False)
        End Try
        Return Result.IsRight
    End Function
#End Region

End Class
