' Checks three tasks on a named exam document: its footer page numbering, its table of contents,
' and which documents are open. AfterLoad moves the selection to the first page before the base
' load handling, and AfterClose calls _Word.CloseOffice before the base close handling. Mark1 and
' Mark2 find the exam document by matching each open document's Name against _ExamQuest.FileName
' instead of using the active one. Mark3 requires exactly that document and one other fixed file
' name to be open, with the exam document active.
Imports Word = Microsoft.Office.Interop.Word

Public Class Q4_23
    Inherits clsWordQuest

    Public Overrides Sub AfterLoad()
        With _Word.App.Selection
            ' System.Reflection.Missing.Value leaves the optional Name argument of the COM call
            ' unset.
            .GoTo(What:=Word.WdGoToItem.wdGoToPage, Which:=Word.WdGoToDirection.wdGoToFirst, _
Count:=1, Name:=System.Reflection.Missing.Value)
        End With
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim res As New clsResult

        Try
            Dim ad As Word.Document = Nothing
            For Each docw As Word.Document In _Word.App.Documents
                If docw.Name = _ExamQuest.FileName Then
                    ad = docw
                    Exit For
                End If
            Next
            ' If no open document matches, ad stays Nothing, this line throws, and the outer catch
            ' records a failure.
            If ad.Sections.Count >= 1 Then
                With ad.Sections.Item(1).Footers.Item(Microsoft.Office.Interop.Word.WdHeaderFooterIndex.wdHeaderFooterPrimary)
                    res.AddResult(.PageNumbers.StartingNumber = 1)
                    res.AddResult(.PageNumbers.ShowFirstPageNumber = False)
                    res.AddResult(.PageNumbers.NumberStyle = Microsoft.Office.Interop.Word.WdPageNumberStyle.wdPageNumberStyleArabic)
                End With
            End If
            ' Adds a paragraph to the active document's first-section primary header and then
            ' deletes the last header paragraph's range. Errors here are swallowed, so this step
            ' never changes the result.
            Try
                With _Word.App.ActiveDocument.Sections.Item(1).Headers.Item(Microsoft.Office.Interop.Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Paragraphs
                    .Add()
                    .Item(.Count).Range.Delete()
                End With
            Catch ex As Exception

            End Try
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim res As New clsResult

        Try
            Dim ad As Word.Document = Nothing
            For Each docw As Word.Document In _Word.App.Documents
                If docw.Name = _ExamQuest.FileName Then
                    ad = docw
                    Exit For
                End If
            Next
            If ad.TablesOfContents.Count >= 1 Then
                With ad.TablesOfContents.Item(1)
                    ' The contents must start at character offset 11 and list only level-2
                    ' headings, since the lower and upper levels are both 2.
                    res.AddResult(.Range.Start = 11)
                    res.AddResult(.LowerHeadingLevel = 2)
                    res.AddResult(.UpperHeadingLevel = 2)
                    res.AddResult(.TabLeader = Microsoft.Office.Interop.Word.WdTabLeader.wdTabLeaderMiddleDot)
                    ' Six paragraphs are required, but only the first five are compared. BeginWith
                    ' ignores each entry's page number after the tab.
                    If .Range.Paragraphs.Count = 6 Then
                        res.AddResult(BeginWith(.Range.Paragraphs.Item(1).Range.Text, "●ウイルス定義ファイルの更新" & vbTab))
                        res.AddResult(BeginWith(.Range.Paragraphs.Item(2).Range.Text, "●ウイルスチェックは定期的に" & vbTab))
                        res.AddResult(BeginWith(.Range.Paragraphs.Item(3).Range.Text, "●ウイルス対策ソフトの機能" & vbTab))
                        res.AddResult(BeginWith(.Range.Paragraphs.Item(4).Range.Text, "●電子メールの添付ファイル" & vbTab))
                        res.AddResult(BeginWith(.Range.Paragraphs.Item(5).Range.Text, "●電子メールのプレビュー" & vbTab))
                    Else
                        res.AddResult(False)
                    End If
                End With
            Else
                res.AddResult(False)
            End If
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function

    Protected Overrides Function Mark3() As Boolean
        Dim res As New clsResult

        Try
            If _Word.App.Documents.Count = 2 Then
                Dim dc As New List(Of String)
                dc.Add(_ExamQuest.FileName)
                dc.Add("ウイルス対策（編集後）.docx")
                For Each wd As Word.Document In _Word.App.Documents
                    ' Removing each matched name stops one expected name from counting twice. A
                    ' name not in the list records False and ends the loop.
                    If dc.Contains(wd.Name) Then
                        dc.Remove(wd.Name)
                        res.AddResult(True)
                    Else
                        res.AddResult(False)
                        Exit For
                    End If
                Next
            Else
                res.AddResult(False)
            End If

            res.AddResult(_Word.App.ActiveDocument.Name = _ExamQuest.FileName)
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function
End Class
