' Marks an e-mail mail merge built on an Access table. Mark1 checks that the mail merge task pane
' is showing and that the main document type is e-mail. It also checks that the data source is
' 会員管理.accdb in the work folder with a query selecting from 会員リスト. Exactly two merge fields, for
' name and address, must exist in either order, and a record must be previewed. Word is shut after
' the document closes.
Imports Microsoft.Office.Interop
Imports System.IO

Public Class Q1_25
    Inherits clsWordQuest

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            Dim oMailMerge As Word.MailMerge = _Word.App.ActiveDocument.MailMerge
            Result.AddResult(_Word.App.TaskPanes(Word.WdTaskPanes.wdTaskPaneMailMerge).Visible)
            Result.AddResult(_Word.App.ActiveDocument.MailMerge.MainDocumentType = Word.WdMailMergeMainDocType.wdEMail)
            ' Both sides are lowered so that the path comparison ignores case.
            Result.AddResult(oMailMerge.DataSource.Name.ToLower = Path.Combine(StudyWorkFolderPath, "会員管理.accdb").ToLower)
            Result.AddResult(oMailMerge.DataSource.TableName.StartsWith("SELECT * FROM `会員リスト` "))

            Dim FieldsMatch As Boolean = False
            If oMailMerge.Fields.Count = 2 Then
                ' Quote marks are stripped from the field codes, so a field name written with or
                ' without quotes compares the same.
                Dim Field1 As String = oMailMerge.Fields(1).Code.Text.Replace("""", "")
                Dim Field2 As String = oMailMerge.Fields(2).Code.Text.Replace("""", "")
                If clsOfficeQuest.CompStr(Field1, "MERGEFIELD 氏名") And clsOfficeQuest.CompStr(Field2, "MERGEFIELD 電子メールアドレス") Then
                    FieldsMatch = True
                ElseIf clsOfficeQuest.CompStr(Field1, "MERGEFIELD 電子メールアドレス") And clsOfficeQuest.CompStr(Field2, "MERGEFIELD 氏名") Then
                    FieldsMatch = True
                End If
            End If
            Result.AddResult(FieldsMatch)


            ' Each entry pairs an expected recipient name with its e-mail address.
            Dim TestData As String()() = New String(7)() {New String() {"水野　萌", "mizuno.moe@xx.xx.xx"}, _
                                                          New String() {"森山　静香", "moriyama@xx.xx.xx"}, _
                                                          New String() {"谷村　加奈子", "kanako@xx.xx.xx"}, _
                                                          New String() {"田口　美鈴", "misuzu@xx.xx.xx"}, _
                                                          New String() {"青田　順子", "j-aota@xx.xx.xx"}, _
                                                          New String() {"竹山　弘恵", "hiro-takeyama@xx.xx.xx"}, _
                                                          New String() {"中田　麻美", "mami@xx.xx.xx"}, _
                                                          New String() {"浦川　奈々", "nana-u@xx.xx.xx"}}

            Dim HasLoad As Boolean = False
            Dim oParas As Word.Paragraphs = _Word.App.ActiveDocument.Paragraphs
            ' A record counts as previewed when paragraph 2 is some entry's name followed by 様 and
            ' paragraph 3 is its address in full-width parentheses. Matching any one of the
            ' entries is enough.
            For Each Item As String() In TestData
                If oParas(2).Range.Text.Trim = Item(0) & "様" And _
                    oParas(3).Range.Text.Trim = "（" & Item(1) & "）" Then
                    HasLoad = True
                    Exit For
                End If
            Next
            Result.AddResult(HasLoad)
        Catch ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function
End Class
