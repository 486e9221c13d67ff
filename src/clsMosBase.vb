' Shared helpers for a mock-exam program: they build paths to exam data under the program folder
' and to history under the user's application data, load the embedded icon, detect Windows XP and
' render a question into a RichTextBox. The nested clsStudyFolder owns a work folder under the
' user's Documents. Open sets an existing folder aside as a "_BACKUP" sibling and creates a fresh
' one, Clear empties it, and Close deletes it and moves the backup back. Close depends on the
' _Path and _BackupPath that Open records, so calls run Open, any number of Clear, then Close.
Option Explicit On
Imports System.IO
Imports System.Threading

Public MustInherit Class clsMosBase
    ''' <summary>
    ''' 模擬試験の本数(通常)
    ''' </summary>
    Public Shared ReadOnly ExamQty As Short = 5

    ''' <summary>
    ''' 実行履歴を保存する問題数
    ''' </summary>
    Public Shared ReadOnly HistoryMaxQuestQty As Integer = 10

    ''' <summary>
    ''' 模擬試験の本数(ランダム)
    ''' </summary>
    Public Shared ReadOnly ExamRandomNo As Short = 99

    ''' <summary>
    ''' 最終回答データ
    ''' </summary>
    Public Shared ReadOnly FinalAnswerNo As Short = 99

    ''' <summary>
    ''' 画面サイズの最小幅
    ''' </summary>
    Public Shared ReadOnly MinScreenWidth As Integer = 1024

    ''' <summary>
    ''' 画面サイズの最小高さ
    ''' </summary>
    Public Shared ReadOnly MinScreenHeight As Integer = 768

    ''' <summary>
    ''' 画面解像度の必要な(最小)dpi
    ''' </summary>
    Public Shared ReadOnly RequirementDpi As Short = 96
    Public Shared ReadOnly InternetExplorerKey As String = "Software\Microsoft\Internet Explorer"

    Public Shared Function GetMainIcon() As Icon
        Dim assembly As Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        ' The resource name comes from clsMos._IconName and is read from the running assembly's
        ' manifest resources.
        Return New Icon(assembly.GetManifestResourceStream(clsMos._IconName))
    End Function

    Public Shared Function GetHistoyFolderPath() As String
        Dim folderPath As String = Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), clsMos.HistoryFolderName)

        ' The folder is created on demand, so callers get a path that already exists.
        If Not Directory.Exists(folderPath) Then
            Directory.CreateDirectory(folderPath)
        End If
        Return folderPath
    End Function

    Public Shared Function GetExamTextFilePath(ByVal ExamNo As Short) As String
        Dim filePath As String = Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "data")
        ' ExamNo is turned into its decimal text, so exam 3 maps to <base>\data\3\text.xml.
        filePath = Path.Combine(filePath, ExamNo)
        filePath = Path.Combine(filePath, "text.xml")

        Return filePath
    End Function

    Public Shared Function GetExamFilePath(ByVal ExamNo As Short, ByVal fileName As String) As String
        Dim filePath As String = Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "data")
        filePath = Path.Combine(filePath, ExamNo)
        filePath = Path.Combine(filePath, "examfile")

        ' With fileName Nothing the result is the examfile folder itself, for example
        ' <base>\data\3\examfile.
        If Not IsNothing(fileName) Then filePath = Path.Combine(filePath, fileName)

        Return filePath
    End Function
    ''' <summary>
    ''' WindowsXP判断（免責事項通知） ※通知画像のサイズが大きく WindowsXP では「0*0」サイズになってしまうため。
    ''' </summary>
    Public Shared Function IsWinXP() As Boolean
        Dim osVer As OperatingSystem
        osVer = Environment.OSVersion
        ' Major 5 with minor 1 identifies Windows XP; 5.2 or 6.x return False.
        Return (osVer.Version.Major = 5 And osVer.Version.Minor = 1)

    End Function
    ''' <summary>
    ''' 問題テキストを書き込む（試験開始前）
    ''' </summary>
    ''' <remarks>ランダム試験は先頭行に記載</remarks>
    Public Shared Sub WriteQuestText(ByVal textBox As RichTextBox, ByVal quest As clsExamQuest, Optional ByVal isRandom As Boolean = False)
        Dim questTitle As String = String.Format("第{0}回模擬試験 問題{1}", quest.ExamNo, quest.QuestNo)
        If isRandom Then
            questTitle = String.Format("ランダム試験（{0})", questTitle)
        End If

        'タイトル文字を編集
        textBox.SelectAll()
        ' Formatting of all current text is reset first, so the previous title's font and colour
        ' don't carry over into the new text.
        textBox.SelectionFont = textBox.Font
        textBox.SelectionColor = textBox.ForeColor
        textBox.SelectionIndent = 0
        textBox.SelectionRightIndent = 0

        'テキストを設定 (一度非表示)
        textBox.Visible = False
        textBox.Text = ""
        textBox.Text += questTitle
        textBox.Text += vbCrLf & GetQuestText(quest)
        ' The title is written first, so it is exactly the first questTitle.Length characters. For
        ' exam 2 question 5 that is "第2回模擬試験 問題5", wrapped in "ランダム試験（…)" when isRandom is set,
        ' and it is styled 9pt dark blue.
        textBox.Select(0, questTitle.Length)
        textBox.SelectionFont = New Font(textBox.Font.FontFamily, 9)
        textBox.SelectionColor = Color.DarkBlue
        textBox.Visible = True

    End Sub

    ''' <summary>
    ''' Builds the lead followed by each case's Quest on its own line; with an empty CaseList only
    ''' the lead is returned.
    ''' </summary>
    Public Shared Function GetQuestText(ByVal quest As clsExamQuest) As String
        Dim text As String = quest.Lead
        For Each examCase As clsExamCase In quest.CaseList
            '選択問題は改行を先頭に付加
            text += vbCrLf & examCase.Quest
        Next

        Return text
    End Function

    ''' <summary>
    ''' 試験時使用フォルダ
    ''' </summary>
    Public Class clsStudyFolder

        ''' <summary>
        ''' Stays "" until Open succeeds; Clear and Close skip a missing folder.
        ''' </summary>
        Private _Path As String = ""
        ''' <summary>
        ''' Stays "" when Open found no existing folder, and Close then restores nothing.
        ''' </summary>
        Private _BackupPath As String = ""

        Public Sub New()
        End Sub

        ''' <summary>
        ''' 試験時使用フォルダ
        ''' </summary>
        Public ReadOnly Property Path() As String
            Get
                Return _Path
            End Get

        End Property

        ''' <summary>
        ''' 生成
        ''' </summary>
        Public Function Open() As Boolean
            Dim folderName As String = ""
            Dim backupFolderName As String = ""

            ' Personal is the user's Documents folder.
            folderName = Environment.GetFolderPath(Environment.SpecialFolder.Personal)

            If folderName = "" Then
                MessageBox.Show("「マイ ドキュメント」の取得に失敗しました。", clsMos.TextName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Try
                folderName = IO.Path.Combine(folderName, clsMos._StudyFolderName)

                ' If a backup already exists, the current folder is reused unchanged, yet
                ' _BackupPath is still recorded, so Close restores that older backup.
                If Directory.Exists(folderName) Then
                    backupFolderName = folderName & "_BACKUP"
                    'バックアップされてなければ実行
                    If Not Directory.Exists(backupFolderName) Then
                        Directory.Move(folderName, backupFolderName)
                        Directory.CreateDirectory(folderName)
                    End If
                Else
                    Directory.CreateDirectory(folderName)
                End If

                ' Both fields are set only after the folder operations succeed, so a failure
                ' leaves them as they were.
                _Path = folderName
                _BackupPath = backupFolderName

            Catch ex As Exception
                MessageBox.Show(ex.Message, clsMos.TextName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' クリア
        ''' </summary>
        Public Function Clear() As Boolean
            ' Clear before Open returns True without touching the disk.
            If _Path <> "" And Directory.Exists(_Path) Then
                If Not DeleteInnerFiles(_Path) Then
                    Return False
                End If
            End If

            Return True
        End Function
        ''' <summary>
        ''' 破棄
        ''' </summary>
        Public Function Close() As Boolean
            Try
                If Directory.Exists(_Path) Then
                    ' Clear's result is ignored; the recursive delete removes whatever it left,
                    ' and any exception is reported and returns False.
                    Clear()
                    Directory.Delete(_Path, True)
                End If

                If _BackupPath <> "" AndAlso Directory.Exists(_BackupPath) Then
                    ' Moving the backup back under the original name returns the user's earlier
                    ' content to its place.
                    Directory.Move(_BackupPath, _Path)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, clsMos.TextName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False

            End Try

            Return True
        End Function

        ''' <summary>
        ''' フォルダ内のファイルを削除
        ''' </summary>
        Public Shared Function DeleteInnerFiles(ByVal path As String) As Boolean
            Dim ret As Boolean = True
            Thread.Sleep(500)
            Try
                'キューを生成してパスを格納
                Dim queue As New Collections.Queue
                ' Only the root is enqueued; subfolders are deleted whole by _DeleteDirectory and
                ' never enqueued, so the loop body runs once.
                queue.Enqueue(path)
                While queue.Count > 0
                    '　キューからディレクトリを１つ取り出す
                    Dim dirname As String = CType(queue.Dequeue(), String)

                    '　キューにある間は繰り返す
                    'ファイルを削除
                    Dim files As String() = Directory.GetFiles(dirname)
                    For i As Integer = 0 To files.Length - 1
                        Try
                            '　削除できないファイルがあった場合
                            File.Delete(files(i))
                        Catch ex As Exception
                            ' A failure is recorded but the loop goes on, so the remaining files
                            ' are still tried.
                            ret = False
                        End Try
                    Next

                    Dim dirs As String() = Directory.GetDirectories(dirname)
                    For j As Integer = 0 To dirs.Length - 1
                        Try
                            ' Each subfolder goes through _DeleteDirectory, which clears read-only
                            ' flags so a recursive delete is not refused on those entries.
                            _DeleteDirectory(dirs(j))
                        Catch ex As Exception
                            ret = False
                        End Try
                    Next

                    Thread.Sleep(100)

                    '削除できていない場合
                    If Directory.GetFiles(dirname).Length + Directory.GetDirectories(dirname).Length > 0 Then
                        ret = False
                    End If
                End While

            Catch ex As Exception
                ret = False
            End Try

            ' True only when every entry was removed and no listing or deletion threw.
            Return ret
        End Function

        Private Shared Sub _DeleteDirectory(ByVal dir As String)
            '指定されたディレクトリ以下の読み取り専用属性を解除
            Dim di As New DirectoryInfo(dir)

            _RemoveReadonlyAttribute(di)

            'ディレクトリを根こそぎ削除
            di.Delete(True)
        End Sub

        Private Shared Sub _RemoveReadonlyAttribute(ByVal dirInfo As System.IO.DirectoryInfo)
            '読み取り専用属性があればなくす
            If (dirInfo.Attributes And IO.FileAttributes.ReadOnly) > 0 Then
                dirInfo.Attributes = IO.FileAttributes.Normal
            End If
            'ディレクトリ内のファイルについて
            Dim fileInfo As IO.FileInfo
            For Each fileInfo In dirInfo.GetFiles()
                '読み取り専用属性があればなくす
                If (fileInfo.Attributes And IO.FileAttributes.ReadOnly) > 0 Then
                    fileInfo.Attributes = IO.FileAttributes.Normal
                End If
            Next
            'ディレクトリ内のディレクトリに対して再帰的に処理
            Dim subDirInfo As IO.DirectoryInfo
            ' Recursion goes depth-first through every subfolder, so the whole tree is writable
            ' before di.Delete(True) runs.
            For Each subDirInfo In dirInfo.GetDirectories()
                _RemoveReadonlyAttribute(subDirInfo)
            Next
        End Sub
    End Class

End Class
