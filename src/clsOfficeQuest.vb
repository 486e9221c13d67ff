Imports System.IO

''' <summary>
''' One question's life in the office program: the hooks the exam screen runs around opening and
''' closing its file, the folders it works in, and its marking, one check per case.
''' </summary>
Public MustInherit Class clsOfficeQuest

    Protected _ExamForm As Form
    Protected _OfficeWindow As clsOfficeWindow
    Protected _StudyFolderPath As String = ""
    Protected _ExamQuest As clsExamQuest
    Protected _IsReview As Boolean

    Private Shared ReadOnly _ClipSearchKey As String = "Software\Microsoft\Office\14.0\Common\ClipArt"

    Public Overridable Sub Initialize(ByVal examForm As Form, ByVal officeWindow As clsOfficeWindow, ByVal studyFolderPath As String, ByVal quest As clsExamQuest, ByVal isReview As Boolean)
        _ExamForm = examForm
        _OfficeWindow = officeWindow
        _StudyFolderPath = studyFolderPath
        _ExamQuest = quest
        _IsReview = isReview
    End Sub

    ''' <summary>
    ''' 学習用フォルダ (問題ファイルをコピーして開くフォルダ)
    ''' </summary>
    Public ReadOnly Property StudyCurrentFolderPath() As String
        Get
            Return _StudyFolderPath
        End Get
    End Property

    ''' <summary>
    ''' 問題の作業フォルダ名 (data\回\examfile の下、例: 1-05)
    ''' </summary>
    Public ReadOnly Property StudyWorkFolderName() As String
        Get
            Return String.Format("{0}-{1:00}", _ExamQuest.ExamNo, _ExamQuest.QuestNo)
        End Get
    End Property

    Public ReadOnly Property StudyWorkFolderPath() As String
        Get
            Return Path.Combine(StudyCurrentFolderPath, StudyWorkFolderName)
        End Get
    End Property

    Public Overridable Sub BeforeOpen()
    End Sub
    Public Overridable Sub AfterOpen()
    End Sub
    Public Overridable Sub AfterLoad()
    End Sub
    Public Overridable Sub BeforeClose()
    End Sub
    Public Overridable Sub AfterClose()
    End Sub
    Public Overridable Sub TimerTick()
    End Sub

    Protected MustOverride Function Mark1() As Boolean
    Protected MustOverride Function Mark2() As Boolean
    Protected MustOverride Function Mark3() As Boolean

    ''' <summary>
    ''' 採点: case 1 to Mark1, case 2 to Mark2, case 3 to Mark3. A check that throws is a Miss.
    ''' Review mode stores ReviewResult; an exam stores Result and the question's IsTimeOut.
    ''' </summary>
    Public Sub SetMark(ByVal isTimeOut As Boolean)
        If Not _IsReview Then
            _ExamQuest.IsTimeOut = isTimeOut
        End If

        For i As Integer = 0 To _ExamQuest.CaseList.Count - 1
            Dim isRight As Boolean = False
            Try
                Select Case i
                    Case 0
                        isRight = Mark1()
                    Case 1
                        isRight = Mark2()
                    Case 2
                        isRight = Mark3()
                End Select
            Catch ex As Exception
                isRight = False
            End Try

            If _IsReview Then
                _ExamQuest.CaseList(i).ReviewResult = clsResult.CResult(isRight)
            Else
                _ExamQuest.CaseList(i).Result = clsResult.CResult(isRight)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Word's text ends paragraphs with CR and cells with CR and BEL, and separates table-of-contents
    ''' entries with tabs: these are dropped or read as spaces before comparing.
    ''' </summary>
    Public Shared Function TrimStr(ByVal value As String) As String
        If IsNothing(value) Then
            Return ""
        End If
        value = value.Replace(vbTab, " ")
        For Each c As Char In New Char() {ChrW(13), ChrW(10), ChrW(7), ChrW(11), ChrW(12)}
            value = value.Replace(c, "")
        Next
        Return value.Trim()
    End Function

    Public Shared Function CompStr(ByVal value As String, ByVal target As String) As Boolean
        Return TrimStr(value) = TrimStr(target)
    End Function

    Public Shared Function BeginWith(ByVal value As String, ByVal target As String) As Boolean
        Return TrimStr(value).StartsWith(TrimStr(target), StringComparison.Ordinal)
    End Function

    Public Shared Function IsInnerStr(ByVal value As String, ByVal target As String) As Boolean
        Return TrimStr(value).IndexOf(TrimStr(target), StringComparison.Ordinal) >= 0
    End Function

    ''' <summary>
    ''' Paths compare without case and without a trailing separator.
    ''' </summary>
    Public Shared Function CompPathName(ByVal path1 As String, ByVal path2 As String) As Boolean
        If IsNothing(path1) Or IsNothing(path2) Then
            Return False
        End If
        Return String.Compare(path1.TrimEnd("\"c, "/"c), path2.TrimEnd("\"c, "/"c), StringComparison.OrdinalIgnoreCase) = 0
    End Function

    ''' <summary>
    ''' クリップアートの検索文字列 (クリップアート作業ウィンドウが最後に検索した語)
    ''' </summary>
    Public Shared Function GetClipSearchString() As String
        Dim value As Object = clsCommon.GetRegValue(_ClipSearchKey, "SearchString")
        If IsNothing(value) Then
            Return ""
        End If
        Return CStr(value)
    End Function

    Public Shared Function SetClipSearchString(ByVal value As String) As Boolean
        Return clsCommon.SetRegValue(_ClipSearchKey, "SearchString", value)
    End Function

    ''' <summary>
    ''' クリップアートの検索対象 (2: Office.com のコンテンツを含める)
    ''' </summary>
    Public Shared Function GetClipSearchOnline() As Long
        Dim value As Object = clsCommon.GetRegValue(_ClipSearchKey, "Online")
        If IsNothing(value) Then
            Return 0
        End If
        Return CLng(value)
    End Function

    ''' <summary>
    ''' ブラウザのアドレス入力履歴を退避して、問題の終了後に戻す
    ''' </summary>
    Public Class InternetExplorerTypedURLs
        Private Shared ReadOnly _Key As String = clsMosBase.InternetExplorerKey & "\TypedURLs"
        Private Const _MaxUrlQty As Integer = 25
        Private _Urls As New List(Of Object)

        ''' <summary>
        ''' Keeps url1 to url25; with isClear the list is emptied for the question.
        ''' </summary>
        Public Sub Escape(ByVal isClear As Boolean)
            _Urls.Clear()
            For i As Integer = 1 To _MaxUrlQty
                _Urls.Add(clsCommon.GetRegValue(_Key, "url" & i))
                If isClear AndAlso Not IsNothing(_Urls(i - 1)) Then
                    clsCommon.DeleteRegValue(_Key, "url" & i)
                End If
            Next
        End Sub

        Public Sub Restore()
            For i As Integer = 1 To _Urls.Count
                If IsNothing(_Urls(i - 1)) Then
                    clsCommon.DeleteRegValue(_Key, "url" & i)
                Else
                    clsCommon.SetRegValue(_Key, "url" & i, _Urls(i - 1))
                End If
            Next
        End Sub
    End Class

End Class
