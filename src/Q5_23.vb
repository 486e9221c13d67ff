' Marks an inserted subdocument and the table-of-contents styles. Mark1 requires exactly one
' subdocument that is linked to a file, sits at the end of the document and holds seven paragraphs
' of expected text. Mark2 compares style descriptions. AfterClose shuts Office down before the
' base class runs.
Imports Word = Microsoft.Office.Interop.Word

Public Class Q5_23
    Inherits clsWordQuest

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()

        MyBase.AfterClose()
    End Sub

    ' ファイル「Q5-23Privilege.docx」を元に作成された副ドキュメントは文書に紐づいていること 
    ' 最後の段落にファイルの内容が挿入されていること
    Protected Overrides Function Mark1() As Boolean
        Dim aryResult As New clsResult

        Try
            Dim insPnt As Word.Range
            Dim subDoc As Word.Subdocument


            If _Word.App.ActiveDocument.Subdocuments.Count = 1 Then
                insPnt = _Word.App.ActiveDocument.Range
                subDoc = _Word.App.ActiveDocument.Subdocuments(1)

                ' The document range ends after its final paragraph mark, so End minus 1 places
                ' the subdocument at the very end. For example, a document ending at 500 needs the
                ' subdocument to end at 499.
                aryResult.AddResult(subDoc.Range.End = insPnt.End - 1)
                aryResult.AddResult(subDoc.HasFile)

                ' Any other paragraph count records a single False before any paragraph is
                ' indexed.
                If subDoc.Range.Paragraphs.Count = 7 Then
                    aryResult.AddResult(clsOfficeQuest.CompStr(subDoc.Range.Paragraphs(1).Range.Text, "ビタミンD"))
                    aryResult.AddResult(clsOfficeQuest.BeginWith(subDoc.Range.Paragraphs(7).Range.Text, _
                        "ビタミンDが多く含まれる食品は、魚介類、卵類、きのこ類などです。なかでも魚介類にはたっぷり含まれています。"))
                Else
                    aryResult.AddResult(False)
                End If
            Else
                aryResult.AddResult(False)
            End If

        Catch ex As Exception
            aryResult.AddResult(False)
        End Try


        Return aryResult.IsRight

    End Function

    ' 目次 1 はＭＳ ゴシック、目次 2 はＭＳ ゴシックではないこと
    Protected Overrides Function Mark2() As Boolean
        Dim aryResult As New clsResult

        Try
            Dim styleObj As Word.Style

            For Each styleObj In _Word.App.ActiveDocument.Styles
                ' Styles are matched by local name, and a style that is not found adds no result.
                Select Case styleObj.NameLocal
                    Case "目次 1"
                        aryResult.AddResult(clsOfficeQuest.IsInnerStr(styleObj.Description, "ＭＳ ゴシック"))
                    Case "目次 2"
                        aryResult.AddResult(Not clsOfficeQuest.IsInnerStr(styleObj.Description, "ＭＳ ゴシック"))
                End Select
            Next

        Catch ex As Exception
            aryResult.AddResult(False)
        End Try

        Return aryResult.IsRight
    End Function
End Class
