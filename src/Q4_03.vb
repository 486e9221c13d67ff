' Grades a mail merge driven by a spreadsheet data source. Mark1 checks the merge setup and the
' single inserted field, Mark2 checks the previewed record, and AfterClose closes Office before
' the base logic runs.
Imports Microsoft.Office.Interop

Public Class Q4_03
    Inherits clsWordQuest

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

    '[1]差し込み印刷機能が利用できること
    Protected Overrides Function Mark1() As Boolean
        Dim TmpResult As New clsResult

        Try
            Dim TmpMailMerge As Word.MailMerge = _Word.App.ActiveDocument.MailMerge
            TmpResult.AddResult(_Word.App.TaskPanes(Word.WdTaskPanes.wdTaskPaneMailMerge).Visible = False)   '差し込み印刷ウィンドは閉じられている
            TmpResult.AddResult(TmpMailMerge.WizardState <= 0)   '差し込み印刷機能ウィザードを使わず操作
            TmpResult.AddResult(_Word.App.ActiveDocument.MailMerge.MainDocumentType = Word.WdMailMergeMainDocType.wdFormLetters)               '手順2：レターを選択して、レター本文を作成
            ' The path is lower-cased on both sides and must point at the workbook in
            ' StudyWorkFolderPath.
            TmpResult.AddResult(TmpMailMerge.DataSource.Name.ToLower = IO.Path.Combine(StudyWorkFolderPath, "会員名簿.xlsx").ToLower)          '手順4：差し込み印刷するデータファイルを開く（７：会員名簿ファイルの内容）
            ' The sheet appears as a table whose name ends in $, and only the query prefix is
            ' compared.
            TmpResult.AddResult(TmpMailMerge.DataSource.TableName.StartsWith("SELECT * FROM `会員名簿$` "))                                    '手順4：差し込み印刷するデータファイルを開く（７：会員名簿ファイルの内容）

            TmpResult.AddResult(TmpMailMerge.Fields.Count = 1)   '手順5：文書に差し込むフィールド（３：「様」の上の行に「氏名」を差し込んでください）
            ' Two spellings of the field code are accepted, without quotes and with quotes around
            ' the field name.
            TmpResult.AddResult(CompStr(TmpMailMerge.Fields(1).Code.Text, " MERGEFIELD 氏名") Or CompStr(TmpMailMerge.Fields(1).Code.Text, " MERGEFIELD ""氏名"" "))   '手順5：文書に差し込むフィールド（氏名フィールド）
            ' The field code must begin at the fixed character position 12, so moving the field
            ' within the document fails this check.
            TmpResult.AddResult(TmpMailMerge.Fields(1).Code.Start = 12)   '手順5：「様」の上の行に「氏名」を差し込んでください

        Catch ex As Exception
            TmpResult.AddResult(False)
        End Try

        Return TmpResult.IsRight
    End Function

    '[2]「氏名」が表示されること
    Protected Overrides Function Mark2() As Boolean
        Dim TmpResult As New clsResult

        Try
            Dim TmpMailMerge As Word.MailMerge = _Word.App.ActiveDocument.MailMerge
            Dim paragraphs As Word.Paragraphs = _Word.App.ActiveDocument.Paragraphs

            TmpResult.AddResult(paragraphs(2).Range.Text.Trim = "田中理紗様")               '手順7：印刷プレビュー（１レコードのみが印刷されます）
            ' The preview must be showing record 2 of the data source.
            TmpResult.AddResult(TmpMailMerge.DataSource.ActiveRecord = 2)  '表示中のレコード

        Catch ex As Exception
            TmpResult.AddResult(False)
        End Try

        Return TmpResult.IsRight
    End Function
End Class
