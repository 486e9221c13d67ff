' Marks a table-to-text conversion and a PDF export. AfterOpen saves Word's DefaultTableSeparator
' and sets it to "-", and BeforeClose writes the saved value back; Word itself is shut after
' close. Mark1 requires that no table remain and that paragraphs 9 to 14 hold the rows as text
' joined by full-width semicolons. Mark2 reads a FixedFormat registry value and looks for 1-23.pdf
' in the study folder.
Imports Microsoft.Office.Interop

Public Class Q1_23
    Inherits clsWordQuest

    Private _TmpDefaultTableSeparator As String

    Public Overrides Sub AfterOpen()
        _TmpDefaultTableSeparator = _Word.App.DefaultTableSeparator

        _Word.App.DefaultTableSeparator = "-"
        MyBase.AfterOpen()
    End Sub


    Public Overrides Sub BeforeClose()
        _Word.App.DefaultTableSeparator = _TmpDefaultTableSeparator
        MyBase.BeforeClose()
    End Sub

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            ' Only a document with no tables can pass. Otherwise one False is recorded and the
            ' paragraph text is never read.
            If _Word.App.ActiveDocument.Tables.Count <= 0 Then
                Dim oParas As Word.Paragraphs = _Word.App.ActiveDocument.Paragraphs
                Result.AddResult(oParas(9).Range.Text.Trim = "メニュー；通常価格；会員価格；備考")
                Result.AddResult(oParas(10).Range.Text.Trim = "レギュラー；3,000円；2,700円；2ポイント")
                Result.AddResult(oParas(11).Range.Text.Trim = "コンディショニング；3,500円；3,150円；2ポイント")
                Result.AddResult(oParas(12).Range.Text.Trim = "ネイルケア；2,500円；2,250円；1ポイント")
                Result.AddResult(oParas(13).Range.Text.Trim = "カラーリング；1,500円；1,350円；1ポイント")
                Result.AddResult(oParas(14).Range.Text.Trim = "マッサージ；2,000円；1,800円；1ポイント")
            Else
                Result.AddResult(False)
            End If

        Catch ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            Dim ViewFixedFormat As Object = clsCommon.GetRegValue("Software\Microsoft\Office\14.0\Common\FixedFormat", "ViewFixedFormat")
            ' A missing registry value counts as 1, so the check below passes only when the value
            ' exists and equals 0.
            If IsNothing(ViewFixedFormat) Then
                ViewFixedFormat = 1
            End If
            Result.AddResult(CInt(ViewFixedFormat) = 0)

            Dim FileInfo1 As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(System.IO.Path.Combine(StudyCurrentFolderPath, "1-23.pdf"))
            Result.AddResult(FileInfo1.Exists)
        Catch ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function
End Class
