''' <summary>
''' Grades a mail-merge setup and closes Word afterwards through _Word.CloseOffice. Mark1 requires
''' the mail merge task pane to be open and a form-letter main document. Its data source must be a
''' named file in StudyWorkFolderPath. It also requires a single merge field and a previewed record
''' in the first paragraph.
''' </summary>
Public Class Q2_17
    Inherits clsWordQuest

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim oResult As clsResult = New clsResult
        Try
            With _Word.App.ActiveDocument.MailMerge

                oResult.AddResult(_Word.App.TaskPanes(Microsoft.Office.Interop.Word.WdTaskPanes.wdTaskPaneMailMerge).Visible)

                'データソース
                oResult.AddResult(_Word.App.ActiveDocument.MailMerge.MainDocumentType = Microsoft.Office.Interop.Word.WdMailMergeMainDocType.wdFormLetters)
                ' Both sides are lowered so that the comparison ignores case. The table name only
                ' has to start with the SELECT query, so any trailing text passes.
                oResult.AddResult(.DataSource.Name.ToLower = System.IO.Path.Combine(StudyWorkFolderPath, "顧客リスト.docx").ToLower)
                oResult.AddResult(.DataSource.TableName.ToLower.StartsWith(("SELECT * FROM " & System.IO.Path.Combine(StudyWorkFolderPath, "顧客リスト.docx")).ToLower))

                '差し込みフィールド
                If .Fields.Count = 1 Then
                    ' Either the quoted or the unquoted form of the field name is accepted.
                    oResult.AddResult(CompStr(.Fields.Item(1).Code.Text, " MERGEFIELD ""顧客名""") _
                                       Or CompStr(.Fields.Item(1).Code.Text, " MERGEFIELD 顧客名"))
                Else
                    oResult.AddResult(False)
                End If

                Dim asNames() As String = {"青木春香", "松田健一", "森本彩", "岡田修", "村井直子", "西川徹", _
                                                "小池美咲", "長谷川誠", "藤原静香", "大野亮", "近藤恵", "平井大輔"}
                Dim blnMatch As Boolean = False
                Dim oParas As Microsoft.Office.Interop.Word.Paragraphs = _Word.App.ActiveDocument.Paragraphs
                For Each sName As String In asNames
                    ' The first paragraph, trimmed, must equal one of the twelve listed names
                    ' followed by 様.
                    If oParas(1).Range.Text.Trim = (sName & "様") Then
                        blnMatch = True
                        Exit For
                    End If
                Next
                oResult.AddResult(blnMatch)
            End With
        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function


End Class
