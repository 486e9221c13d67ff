Imports Microsoft.Win32
Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' clsOfficeQuest and clsWordQuest: marking one case per check, review results, time-out, and the
''' settings that a question sets aside and puts back.
''' </summary>
Public Class QuestLifeTests

    ''' <summary>
    ''' The Word options key under HKEY_CURRENT_USER, which WordSettingsSetAsideAreRestored fills
    ''' before a question opens and removes in its Finally block.
    ''' </summary>
    Private Const _OptionKey As String = "Software\Microsoft\Office\14.0\Word\Options"
    ''' <summary>
    ''' The browser's typed-address list under HKEY_CURRENT_USER, which
    ''' TypedAddressesSetAsideAreRestored fills with two values before question Q4_13 opens.
    ''' </summary>
    Private Const _TypedUrlKey As String = "Software\Microsoft\Internet Explorer\TypedURLs"

    <Fact>
    Public Sub ExamStoresEachCaseAndTheTimeOut()
        Using bench As New QuestBench(2)
            bench.Open(13)
            ' Q2_13 checks only case 2 (normal view): case 1 has no check of its own.
            Assert.Equal({clsResult.ResultTypes.Right, clsResult.ResultTypes.Miss}, bench.Mark())
            ' A plain Mark() stores each case's Result and leaves IsTimeOut False.
            Assert.False(bench.Quest.IsTimeOut)

            ' Switching to normal view is all case 2 checks, so the next marking comes out Right
            ' for both cases.
            bench.Word.App.ActiveWindow.View.Type = Word.WdViewType.wdNormalView
            ' Mark(True) on a question opened for the exam stores every case Right and sets
            ' IsTimeOut.
            Assert.Equal(bench.AllRight(), bench.Mark(True))
            Assert.True(bench.Quest.IsTimeOut)
            Assert.All(bench.Quest.CaseList, Sub(c) Assert.Equal(clsResult.ResultTypes.None, c.ReviewResult))
        End Using
    End Sub

    <Fact>
    Public Sub ReviewStoresReviewResultsOnly()
        Using bench As New QuestBench(2)
            ' Open's second argument True opens the question for review, so marking writes
            ' ReviewResult instead of Result.
            bench.Open(13, True)
            ' Case 2's Result is set to Miss beforehand, so the test can show that marking a
            ' review leaves Result untouched.
            bench.Quest.CaseList(1).Result = clsResult.ResultTypes.Miss
            bench.Word.App.ActiveWindow.View.Type = Word.WdViewType.wdNormalView
            bench.Mark(True)
            Assert.Equal({clsResult.ResultTypes.Right, clsResult.ResultTypes.Right}, bench.Quest.CaseList.Select(Function(c) c.ReviewResult).ToArray())
            Assert.Equal(clsResult.ResultTypes.Miss, bench.Quest.CaseList(1).Result)
            ' Marking a review with True still leaves IsTimeOut False.
            Assert.False(bench.Quest.IsTimeOut)
        End Using
    End Sub

    ''' <summary>A question whose check lets an exception out.</summary>
    Private Class ThrowingQuest
        Inherits clsWordQuest
        ''' <summary>
        ''' Only the first case's check is overridden, so SetMark must catch this exception, store
        ''' Miss for case 1, and still mark case 2.
        ''' </summary>
        Protected Overrides Function Mark1() As Boolean
            Throw New InvalidOperationException()
        End Function
    End Class

    <Fact>
    Public Sub CheckThatThrowsIsAMiss()
        Dim quest As New clsExamQuest
        quest.CaseList.Add(New clsExamCase)
        quest.CaseList.Add(New clsExamCase)
        Dim q As New ThrowingQuest
        ' The exam question holds two fresh cases, which gives SetMark one Result slot per check.
        q.Initialize(Nothing, New clsWordWindow, Path.GetTempPath(), quest, False)
        q.SetMark(False)
        Assert.Equal({clsResult.ResultTypes.Miss, clsResult.ResultTypes.Right}, quest.CaseList.Select(Function(c) c.Result).ToArray())
    End Sub

    <Fact>
    Public Sub WordSettingsSetAsideAreRestored()
        ' CreateSubKey opens the key, or creates it if it is missing, so the test does not depend
        ' on earlier runs.
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(_OptionKey)
            key.SetValue("CustomMargin", 1, RegistryValueKind.DWord)
            key.SetValue("KeepUnsavedChanges", 1, RegistryValueKind.DWord)
        End Using
        Try
            Using bench As New QuestBench(1)
                ' Q1_11 takes the trainee's custom margin out for the question.
                bench.Open(11)
                ' While Q1_11 is open the value is absent, so GetRegValue gives Nothing; Close
                ' must write back the 1 set above.
                Assert.Null(clsCommon.GetRegValue(_OptionKey, "CustomMargin"))
                bench.Close()
                Assert.Equal(1, clsCommon.GetRegValue(_OptionKey, "CustomMargin"))
            End Using
            Using bench As New QuestBench(2)
                ' Q2_02 turns "keep unsaved changes" off for the question.
                bench.Open(2)
                Assert.Equal(0, clsCommon.GetRegValue(_OptionKey, "KeepUnsavedChanges"))
                bench.Close()
                Assert.Equal(1, clsCommon.GetRegValue(_OptionKey, "KeepUnsavedChanges"))
            End Using
        Finally
            ' With False, DeleteSubKeyTree does not throw if the key is already gone; it removes
            ' the whole key, including values the test did not write.
            Registry.CurrentUser.DeleteSubKeyTree(_OptionKey, False)
        End Try
    End Sub

    <Fact>
    Public Sub TypedAddressesSetAsideAreRestored()
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(_TypedUrlKey)
            key.SetValue("url1", "http://localhost/a")
            key.SetValue("url2", "http://localhost/b")
        End Using
        Try
            Using bench As New QuestBench(4)
                ' Q4_13 empties the browser's typed addresses for the question.
                bench.Open(13)
                Assert.Null(clsCommon.GetRegValue(_TypedUrlKey, "url1"))
                ' This address is typed during the question; Close must overwrite it with the
                ' set-aside value.
                clsCommon.SetRegValue(_TypedUrlKey, "url1", "http://localhost/typed")
                bench.Close()
                Assert.Equal("http://localhost/a", clsCommon.GetRegValue(_TypedUrlKey, "url1"))
                Assert.Equal("http://localhost/b", clsCommon.GetRegValue(_TypedUrlKey, "url2"))
            End Using
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(_TypedUrlKey, False)
        End Try
    End Sub

    <Fact>
    Public Sub TextComparisonsIgnoreWordsMarksAndTabs()
        ' A tab compares equal to a space, and the closing paragraph mark is ignored.
        Assert.True(clsOfficeQuest.CompStr("天竜寺で四季の移り変わりを知る" & vbTab & "2" & vbCr, "天竜寺で四季の移り変わりを知る 2"))
        ' Word's end-of-cell mark, vbCr then ChrW(7), is ignored too.
        Assert.True(clsOfficeQuest.CompStr("要確認" & vbCr & ChrW(7), "要確認"))
        Assert.True(clsOfficeQuest.CompStr(vbCr, vbCr))
        Assert.False(clsOfficeQuest.CompStr("コース", "メニュー"))
        Assert.True(clsOfficeQuest.BeginWith("1.電子メールとは" & vbTab & "2" & vbCr, "1.電子メールとは 2"))
        Assert.False(clsOfficeQuest.BeginWith("電子", "1.電子メールとは"))
        ' A trailing slash and letter case do not count in path comparison, and Nothing never
        ' matches.
        Assert.True(clsOfficeQuest.CompPathName("/home/a/study/", "/HOME/a/study"))
        Assert.False(clsOfficeQuest.CompPathName(Nothing, "/home/a/study"))
    End Sub

End Class
