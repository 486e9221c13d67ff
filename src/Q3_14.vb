''' <summary>
''' Grades a Word exercise with two checks, Mark1 and Mark2. Each check collects boolean results
''' into a clsResult and returns its IsRight. An exception inside a check records a failure rather
''' than propagating, and AfterClose shuts Office down before the base cleanup runs.
''' </summary>
Public Class Q3_14
    Inherits clsWordQuest

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            ' Paragraph indexes are fixed positions in the active document, so inserting or
            ' removing paragraphs above them shifts what gets compared.
            Dim para = _Word.App.ActiveDocument.Paragraphs
            ' Paragraphs 16 and 17 must be level 2 while their neighbours 15 and 18 must not, so
            ' demoting extra items fails.
            Result.AddResult(CompStr(para(16).Range.Text, "秋期開講講座のご案内 1部"))
            Result.AddResult(CompStr(para(17).Range.Text, "特別講演のご案内 1部"))
            Result.AddResult(para(16).Range.ListFormat.ListLevelNumber = 2)
            Result.AddResult(para(17).Range.ListFormat.ListLevelNumber = 2)
            Result.AddResult(para(15).Range.ListFormat.ListLevelNumber <> 2)
            Result.AddResult(para(18).Range.ListFormat.ListLevelNumber <> 2)

        Catch Ex As Exception
            ' A thrown error, such as reading a paragraph the document lacks, counts as a failed
            ' check.
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            ' Only the file's existence is checked, not its contents.
            Dim Path As String = IO.Path.Combine(StudyCurrentFolderPath, "お知らせ.rtf")
            Result.AddResult(IO.File.Exists(Path))
        Catch Ex As Exception
            ' Any IO error while building or probing the path is graded as a failure.
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

End Class
