' Grades a comment and a shape style in the active document. AfterLoad saves the window's
' revisions display mode in _TmpRevisionsMode and switches it to mixed; BeforeClose writes the
' saved mode back, so the two must run in that order on the same window. Mark1 checks the first
' comment's anchored text, body and start position. Mark2 looks for an exact DrawingML fragment in
' the WordOpenXML.
Imports Microsoft.Office.Interop.Word
Imports Word = Microsoft.Office.Interop.Word

Public Class Q3_06
    Inherits clsWordQuest

    ''' <summary>
    ''' Holds the display mode from before AfterLoad; only BeforeClose reads it.
    ''' </summary>
    Private _TmpRevisionsMode As WdRevisionsMode

#Region "問題を読み込んだ時と閉じる時に処理を行う"
    Public Overrides Sub AfterLoad()
        '変更履歴の表示方法を切り替える
        _TmpRevisionsMode = _Word.App.ActiveWindow.View.RevisionsMode
        _Word.App.ActiveWindow.View.RevisionsMode = WdRevisionsMode.wdMixedRevisions
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.ActiveWindow.View.RevisionsMode = _TmpRevisionsMode
        MyBase.BeforeClose()
    End Sub
#End Region

#Region "マーク1"
    Protected Overrides Function Mark1() As Boolean

        Dim res As New clsResult

        Try
            'コメントのチェック
            With _Word.App.ActiveDocument
                ' With no comments, nothing is added to res, so the result rests on what IsRight
                ' gives for an empty set.
                If .Comments.Count >= 1 Then
                    With .Comments(1)
                        res.AddResult(CompStr(.Scope.Text, "2日目"))
                        res.AddResult(CompStr(.Range.Text, "組分け方法を考えること"))
                        ' Start is a character position in the main story, so any text added or
                        ' removed before the comment shifts it and fails this check.
                        res.AddResult(.Scope.Start = 164)
                    End With
                End If
            End With
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function
#End Region

#Region "マーク2"
    Protected Overrides Function Mark2() As Boolean

        Dim res As New clsResult

        Try
            Dim doc As New Xml.XmlDocument
            doc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)
            ' This is a plain substring search: the shape's properties must serialize to exactly
            ' this text, with the same attribute values, order and empty-element spacing, or the
            ' check fails.
            res.AddResult(doc.InnerXml.IndexOf("<a:prstGeom prst=""snip2DiagRect""><a:avLst /></a:prstGeom><a:solidFill><a:srgbClr val=""FFFFFF""><a:shade val=""85000"" /></a:srgbClr></a:solidFill><a:ln w=""88900"" cap=""sq""><a:solidFill><a:srgbClr val=""FFFFFF"" /></a:solidFill><a:miter lim=""800000"" /></a:ln><a:effectLst><a:outerShdw blurRad=""88900"" algn=""tl"" rotWithShape=""0""><a:srgbClr val=""000000""><a:alpha val=""45000"" /></a:srgbClr></a:outerShdw></a:effectLst><a:scene3d><a:camera prst=""orthographicFront"" /><a:lightRig rig=""twoPt"" dir=""t""><a:rot lat=""0"" lon=""0"" rev=""7200000"" /></a:lightRig></a:scene3d><a:sp3d><a:bevelT w=""25400"" h=""19050"" /><a:contourClr><a:srgbClr val=""FFFFFF"" /></a:contourClr></a:sp3d>") >= 0)
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function

#End Region

End Class
