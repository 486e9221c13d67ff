Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' clsOfficeQuest and clsWordQuest: marking one case per check, review results, time-out, and the
''' Word settings that a question sets aside and puts back.
''' </summary>
Public Class QuestLifeTests

    <Fact>
    Public Sub CaseWithoutCheckIsRightAndFailedCheckIsMiss()
        Using bench As New QuestBench(1)
            bench.Open(13)
            ' Q1_13 checks only case 2 (a table), so with no table case 1 is Right and case 2 a Miss.
            Assert.Equal({clsResult.ResultTypes.Right, clsResult.ResultTypes.Miss}, bench.Mark())
            Assert.False(bench.Quest.IsTimeOut)
        End Using
    End Sub

End Class
