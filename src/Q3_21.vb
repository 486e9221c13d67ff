' Grades a mail-merge exercise by reading the active document's MailMerge object through the
' shared _Word automation object. Mark1 checks how the merge was set up and which database table
' feeds it. Mark2 checks the two inserted merge fields and the text the preview shows. Each mark
' adds its checks to a clsResult and returns its IsRight value, and AfterClose closes Office
' before the base close logic runs.
Imports Microsoft.Office.Interop

Public Class Q3_21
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
            ' Zero and negative states both pass; any positive wizard step fails this check.
            TmpResult.AddResult(TmpMailMerge.WizardState <= 0)   '差し込み印刷機能ウィザードを使わず操作
            TmpResult.AddResult(_Word.App.ActiveDocument.MailMerge.MainDocumentType = Word.WdMailMergeMainDocType.wdFormLetters)               '手順2：レターを選択して、レター本文を作成
            ' Both sides are lower-cased, so letter case in the path is ignored, but it must name
            ' the database inside StudyWorkFolderPath.
            TmpResult.AddResult(TmpMailMerge.DataSource.Name.ToLower = IO.Path.Combine(StudyWorkFolderPath, "会員管理.accdb").ToLower)          '手順4：差し込み印刷するデータファイルを開く（５：会員管理データベースの会員リストテーブルの内容）
            ' Only the query prefix is tested, so whatever Word appends after the backquoted table
            ' name is ignored.
            TmpResult.AddResult(TmpMailMerge.DataSource.TableName.StartsWith("SELECT * FROM `会員リスト` "))                                    '手順4：差し込み印刷するデータファイルを開く（５：会員管理データベースの会員リストテーブルの内容）
        Catch ex As Exception
            TmpResult.AddResult(False)
        End Try

        Return TmpResult.IsRight
    End Function

    '[2]「会員ID」と「氏名」が表示され差し込まれていること
    Protected Overrides Function Mark2() As Boolean
        Dim TmpResult As New clsResult

        Try
            Dim TmpMailMerge As Word.MailMerge = _Word.App.ActiveDocument.MailMerge
            '手順5：文書に差し込むフィールドを挿入する（１：「会員ＩＤ」の下の行に「会員ID」を、２：「様」の上の行に「氏名」を差し込む）
            Dim TmpRightFields As Boolean = False
            ' Exactly two merge fields are required; with any other count TmpRightFields stays
            ' False.
            If TmpMailMerge.Fields.Count = 2 Then
                ' Quotes are stripped so a code written as MERGEFIELD "氏名" compares the same as
                ' the unquoted form.
                Dim TmpField1 As String = TmpMailMerge.Fields(1).Code.Text.Replace("""", "")    '[2]1:会員ID
                Dim TmpField2 As String = TmpMailMerge.Fields(2).Code.Text.Replace("""", "")    '[3]2:氏名
                If CompStr(TmpField1, "MERGEFIELD 会員ID") And CompStr(TmpField2, "MERGEFIELD 氏名") Then TmpRightFields = True
                ' Either field order passes.
                If CompStr(TmpField1, "MERGEFIELD 氏名") And CompStr(TmpField2, "MERGEFIELD 会員ID") Then TmpRightFields = True
            End If
            TmpResult.AddResult(TmpRightFields)

            '手順7：印刷プレビュー（全てのレコードが印刷されます）
            Dim TmpDatas As String()() = New String()() _
                {
                    New String() {"90001", "吉村　孝彦"},
                    New String() {"90002", "金岡　まなみ"},
                    New String() {"90003", "近藤　悠太"},
                    New String() {"90004", "村山　斉"},
                    New String() {"90005", "坂本　みさき"},
                    New String() {"90006", "安川　浩平"},
                    New String() {"90007", "遠藤　喜彦"},
                    New String() {"90008", "堀見　暢子"},
                    New String() {"90009", "笹本　昇一"},
                    New String() {"90010", "森尾　正敏"},
                    New String() {"90011", "薙原　圭介"},
                    New String() {"90012", "岡本　祥子"},
                    New String() {"90013", "横山　みゆき"},
                    New String() {"90014", "白川　響子"},
                    New String() {"90015", "三上　久幸"},
                    New String() {"90016", "諸岡　康祐"}
                }

            Dim TmpFind As Boolean = False
            Dim paragraphs As Word.Paragraphs
            paragraphs = _Word.App.ActiveDocument.Paragraphs
            For Each Values As String() In TmpDatas
                ' Paragraph 2 must read 会員番号 followed by the ID and paragraph 3 the name followed
                ' by 様, e.g. ID 90001 gives 会員番号90001; a match against any one of the sixteen rows
                ' is enough, so whichever record the preview shows passes.
                If paragraphs(2).Range.Text.Trim = "会員番号" & Values(0) And
                        paragraphs(3).Range.Text.Trim = Values(1) & "様" Then TmpFind = True : Exit For
            Next

            TmpResult.AddResult(TmpFind)

        Catch ex As Exception
            TmpResult.AddResult(False)
        End Try

        Return TmpResult.IsRight
    End Function
End Class
