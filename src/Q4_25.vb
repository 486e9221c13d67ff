' Checks a table-of-contents task and a PDF export task on the active document. AfterLoad moves
' the selection to the first page before the base load handling. Mark1 compares contents entries
' and one body paragraph exactly. Mark2 combines a registry value read through
' clsCommon.GetRegValue with the existence and size of a PDF in StudyCurrentFolderPath.
Imports Word = Microsoft.Office.Interop.Word

Public Class Q4_25
    Inherits clsWordQuest

    Public Overrides Sub AfterLoad()
        With _Word.App.Selection
            .GoTo(What:=Word.WdGoToItem.wdGoToPage, Which:=Word.WdGoToDirection.wdGoToFirst, _
Count:=1, Name:=System.Reflection.Missing.Value)
        End With
        MyBase.AfterLoad()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim res As New clsResult

        Try
            If _Word.App.ActiveDocument.TablesOfContents.Count >= 1 Then
                With _Word.App.ActiveDocument.TablesOfContents.Item(1)
                    ' Nine paragraphs are required, but only the first eight are compared, each as
                    ' heading text, a tab, and a page number in the form "- n -".
                    If .Range.Paragraphs.Count = 9 Then
                        res.AddResult(CompStr(.Range.Paragraphs.Item(1).Range.Text, "1.ウイルス対策ソフトを使う" & vbTab & "- 3 -"))
                        res.AddResult(CompStr(.Range.Paragraphs.Item(2).Range.Text, "●ウイルス定義ファイルの更新" & vbTab & "- 3 -"))
                        res.AddResult(CompStr(.Range.Paragraphs.Item(3).Range.Text, "●ウイルスチェックは定期的に" & vbTab & "- 3 -"))
                        res.AddResult(CompStr(.Range.Paragraphs.Item(4).Range.Text, "●ウイルス対策ソフトの機能" & vbTab & "- 3 -"))
                        res.AddResult(CompStr(.Range.Paragraphs.Item(5).Range.Text, "2.電子メールを利用するときの注意点" & vbTab & "- 4 -"))
                        res.AddResult(CompStr(.Range.Paragraphs.Item(6).Range.Text, "●電子メールの添付ファイル" & vbTab & "- 4 -"))
                        res.AddResult(CompStr(.Range.Paragraphs.Item(7).Range.Text, "●電子メールのプレビュー" & vbTab & "- 4 -"))
                        res.AddResult(CompStr(.Range.Paragraphs.Item(8).Range.Text, "3.インターネットでむやみにダウンロードしない" & vbTab & "- 4 -"))
                    Else
                        res.AddResult(False)
                    End If
                End With
            Else
                res.AddResult(False)
            End If

            ' Body paragraph 13 must match the first contents entry's text without its tab and
            ' page number.
            res.AddResult(CompStr(_Word.App.ActiveDocument.Paragraphs.Item(13).Range.Text, "1.ウイルス対策ソフトを使う"))

        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim res As New clsResult

        'pdfファイルの存在確認と、サイズで出力設定の検証
        Try
            Dim viewFixedFormat As Object
            viewFixedFormat = clsCommon.GetRegValue("Software\Microsoft\Office\14.0\Common\FixedFormat", "ViewFixedFormat")
            ' A missing registry value is treated as 1, so only an explicit 0 passes the next
            ' check.
            If IsNothing(viewFixedFormat) Then
                viewFixedFormat = 1
            End If
            res.AddResult(CInt(viewFixedFormat) = 0)

            Dim fp As IO.FileInfo = My.Computer.FileSystem.GetFileInfo(IO.Path.Combine(StudyCurrentFolderPath, "配布用.pdf"))
            res.AddResult(fp.Exists)
            ' The size is read only when res.IsRight holds after the existence check. It must lie
            ' strictly between 150000 and 208000 bytes, so exactly 208000 fails.
            If res.IsRight Then
                Dim fl As Long = fp.Length
                res.AddResult((fl > 150000) And (fl < 208000))
            End If
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function
End Class
