Imports System.Xml

''' <summary>
''' The rounds' question data as clsExam reads it, and the random round's draw by standard.
''' </summary>
Public Class ExamDataTests

    <Theory>
    <InlineData(1S)>
    <InlineData(2S)>
    <InlineData(3S)>
    <InlineData(4S)>
    <InlineData(5S)>
    Public Sub EachRoundReads25QuestionsWithTheirCasesAndClasses(ByVal round As Short)
        Dim exam As New clsExam
        Assert.True(exam.SetQuest(round))
        Assert.False(exam.IsRandom)
        Assert.Equal(round, exam.ExamNo)
        Assert.Equal(25, exam.QuestList.Count)
        For i As Integer = 0 To 24
            Dim q As clsExamQuest = exam.QuestList(i)
            Assert.Equal(CShort(i + 1), q.QuestNo)
            Assert.Equal(String.Format("Q{0}_{1:00}", round, i + 1), q.Result.GetType().Name)
            Assert.False(String.IsNullOrEmpty(q.Lead))
            Assert.InRange(q.CaseList.Count, 1, 3)
            For Each c As clsExamCase In q.CaseList
                Assert.InRange(CInt(c.Standard), 1, clsMos.StandardList.Length)
                Assert.False(String.IsNullOrEmpty(c.Quest))
            Next
        Next
        Assert.Equal(clsMos.StandardList.Length, exam.GetStandardCountList().Count)
    End Sub

    <Fact>
    Public Sub RandomRoundDrawsEachStandardsQuota()
        Dim exam As New clsExam
        Assert.True(exam.SetQuest(clsMosBase.ExamRandomNo))
        Assert.True(exam.IsRandom)
        Assert.Equal(clsMosBase.ExamRandomNo, exam.ExamNo)
        Assert.Equal(clsMos.ExamRandomQuestQtyList.Sum(), exam.QuestList.Count)

        ' drawn(k) counts the questions of standard k + 1; a drawn question keeps its own ExamNo
        ' and QuestNo, so its standard is read back from that round's text file, from the examItem
        ' whose idx is the question number.
        Dim drawn(clsMos.StandardList.Length - 1) As Integer
        For Each q As clsExamQuest In exam.QuestList
            Dim doc As XmlDocument = clsXml.LoadXml(clsMosBase.GetExamTextFilePath(q.ExamNo), False)
            Dim item As XmlNode = clsXml.GetTargetNode(clsXml.GetRootNode(doc), "examItem", "idx", CStr(q.QuestNo))
            drawn(CInt(item.Attributes("standard").Value) - 1) += 1
            Assert.NotNull(q.Result)
        Next
        ' Each standard's tally must equal its quota position by position, so a draw that hits the
        ' total but shifts a question between standards still fails.
        Assert.Equal(clsMos.ExamRandomQuestQtyList, drawn)
        ' ExamNo * 100 + QuestNo gives one key per question while question numbers stay below 100,
        ' as the 25 per round do; round 2, question 7 gives 207. An equal distinct count proves no
        ' question was drawn twice.
        Assert.Equal(exam.QuestList.Count, exam.QuestList.Select(Function(q) q.ExamNo * 100 + q.QuestNo).Distinct().Count())
    End Sub

End Class
