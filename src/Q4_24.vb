''' <summary>
''' Checks three tasks on the active document: a 4-by-3 table with an empty third column and
''' expected texts, no page numbers in the first footer, and a named .doc file that exists and is
''' active in compatibility mode 11. AfterClose calls _Word.CloseOffice before the base close
''' handling.
''' </summary>
Public Class Q4_24
    Inherits clsWordQuest

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim res As New clsResult

        Try
            With _Word.App.ActiveDocument.Tables.Item(1)
                res.AddResult(.Range.Cells.Count = 12)
                res.AddResult(.Rows.Count = 4)
                res.AddResult(.Columns.Count = 3)

                res.AddResult(CompStr(.Cell(1, 3).Range.Text, ""))
                res.AddResult(CompStr(.Cell(2, 3).Range.Text, ""))
                res.AddResult(CompStr(.Cell(3, 3).Range.Text, ""))
                res.AddResult(CompStr(.Cell(4, 3).Range.Text, ""))
                res.AddResult(CompStr(.Cell(1, 1).Range.Text, "機能"))
                ' The expected text joins two sentences with a single half-width space between
                ' them.
                res.AddResult(CompStr(.Cell(2, 2).Range.Text, _
                    "パソコンがウイルスに感染しているかどうかを検査します。" & " " & _
                    "感染していた場合はウイルスの種類を特定します。"))
                res.AddResult(CompStr(.Cell(3, 3).Range.Text, ""))
                res.AddResult(CompStr(.Cell(4, 1).Range.Text, "ウイルスの感染の防止"))
            End With
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim res As New clsResult

        Try
            ' With no sections, no check is added, so the verdict rests on how clsResult treats an
            ' empty result.
            If _Word.App.ActiveDocument.Sections.Count >= 1 Then
                res.AddResult(_Word.App.ActiveDocument.Sections.Item(1).Footers.Item(Microsoft.Office.Interop.Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).PageNumbers.Count = 0)
            End If
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function

    Protected Overrides Function Mark3() As Boolean
        Dim res As New clsResult

        Try
            ' The file must exist in StudyCurrentFolderPath and also be the active document, so a
            ' copy saved elsewhere or a different open file fails.
            res.AddResult(IO.File.Exists(IO.Path.Combine(StudyCurrentFolderPath, "情報.doc")))
            res.AddResult(_Word.App.ActiveDocument.Name = "情報.doc")
            res.AddResult(_Word.App.ActiveDocument.CompatibilityMode = 11) '互換性モード「Word97-2003」
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function
End Class
