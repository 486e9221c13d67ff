''' <summary>
''' Marks a table-of-contents exercise in the running Word instance and closes Word after the quest.
''' Mark1 inspects the first table of contents and the styles named 目次 1 to 3, and Mark2 inspects
''' the header and footer distances in the page setup. Each check goes into a clsResult whose
''' IsRight becomes the mark, and any exception adds a False result.
''' </summary>
Public Class Q1_02
    Inherits clsWordQuest
    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub
    Protected Overrides Function Mark1() As Boolean '目次をアレンジする
        Dim r As New clsResult
        Try
            Dim d As Microsoft.Office.Interop.Word.Document = _Word.App.ActiveDocument
            ' Without any table of contents the mark fails at once; otherwise only the first one
            ' is checked.
            If d.TablesOfContents.Count >= 1 Then
                Dim t As Microsoft.Office.Interop.Word.TableOfContents = d.TablesOfContents(1)
                r.AddResult(t.RightAlignPageNumbers)
                ' Only the styles named 目次 1 to 3 add checks. All three must use automatic colour
                ' at 10 points, with level 1 bold, level 3 italic and level 2 neither.
                For Each s As Microsoft.Office.Interop.Word.Style In _Word.App.ActiveDocument.Styles
                    Select Case s.NameLocal
                        Case "目次 1"
                            r.AddResult(s.Font.Color = Microsoft.Office.Interop.Word.WdColor.wdColorAutomatic)
                            r.AddResult(s.Font.Bold = True)
                            r.AddResult(s.Font.Italic = False)
                            r.AddResult(s.Font.Size = 10)
                        Case "目次 2"
                            r.AddResult(s.Font.Color = Microsoft.Office.Interop.Word.WdColor.wdColorAutomatic)
                            r.AddResult(s.Font.Bold = False)
                            r.AddResult(s.Font.Italic = False)
                            r.AddResult(s.Font.Size = 10)
                        Case "目次 3"
                            r.AddResult(s.Font.Color = Microsoft.Office.Interop.Word.WdColor.wdColorAutomatic)
                            r.AddResult(s.Font.Bold = False)
                            r.AddResult(s.Font.Italic = True)
                            r.AddResult(s.Font.Size = 10)
                    End Select
                Next


                ' The table must start at character 72 and cover heading levels 2 through 3 with
                ' dashed tab leaders.
                r.AddResult(t.Range.Start = 72)
                r.AddResult(t.LowerHeadingLevel = 3)
                r.AddResult(t.UpperHeadingLevel = 2)
                r.AddResult(t.TabLeader = Microsoft.Office.Interop.Word.WdTabLeader.wdTabLeaderDashes)

                ' The table must hold exactly six paragraphs. The first five must pass BeginWith
                ' against their expected entry strings, and the sixth is not examined.
                If t.Range.Paragraphs.Count = 6 Then
                    r.AddResult(BeginWith(t.Range.Paragraphs(1).Range.Text, "1.電子メールとは 2"))
                    r.AddResult(BeginWith(t.Range.Paragraphs(2).Range.Text, "(1)電子メールのしくみ 2"))
                    r.AddResult(BeginWith(t.Range.Paragraphs(3).Range.Text, "(2)電子メールアドレス 2"))
                    r.AddResult(BeginWith(t.Range.Paragraphs(4).Range.Text, "(3)電子メールの構成要素 2"))
                    r.AddResult(BeginWith(t.Range.Paragraphs(5).Range.Text, "2.電子メールの機能 3"))
                Else
                    r.AddResult(False)
                End If

            Else
                r.AddResult(False)
            End If
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult
        Try
            With _Word.app.ActiveDocument
                ' Distances are Single values in points compared for exact equality, so Word must
                ' report exactly 28.35 and 49.6.
                r.AddResult(.PageSetup.HeaderDistance = 28.35F)
                r.AddResult(.PageSetup.FooterDistance = 49.6F)
            End With
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function
End Class
