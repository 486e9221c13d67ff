' Records a question's position in a sequence and whether it was skipped, and links it to a quest
' already loaded in an exam. SetQuestXml resolves the link by exam and question number.
' GetResultXml writes only those numbers, so the exam's QuestList must be loaded before restoring.
Imports System.Xml

Public Class clsExamQuestContainer
    Sub New()

    End Sub

    Public QuestIndex As Integer

    Public ExamQuest As clsExamQuest = Nothing

    Public IsSkip As Boolean = False

    Public Function SetQuestXml(ByRef exam As clsExam, ByVal questXml As XmlNode) As Boolean
        Try
            ' Stored 0-based but held 1-based in the XML, so questIndex 1 becomes 0. GetResultXml
            ' adds the 1 back.
            Me.QuestIndex = CInt(questXml.Attributes("questIndex").Value) - 1
            Me.IsSkip = questXml.Attributes("isSkip").Value
            Dim questNode As XmlElement = questXml("quest")
            Dim examNo As Short = questNode.Attributes("examNo").Value
            Dim questNo As Short = questNode.Attributes("questNo").Value

            ' A linear search that takes the first quest matching both numbers.
            For ii As Integer = 0 To exam.QuestList.Count - 1
                If exam.QuestList(ii).ExamNo = examNo And exam.QuestList(ii).QuestNo = questNo Then
                    Me.ExamQuest = exam.QuestList(ii)
                    Exit For
                End If
            Next
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Return False
        End Try
        Return True
    End Function

    Public Function GetResultXml(ByVal document As XmlDocument) As XmlElement
        Dim containerNode As XmlElement = document.CreateElement("container")
        containerNode.SetAttribute("questIndex", Me.QuestIndex + 1)
        containerNode.SetAttribute("isSkip", Me.IsSkip)

        ' Requires ExamQuest to be set. Only the identifying numbers are written, not the quest's
        ' answers.
        Dim questNode As XmlElement = document.CreateElement("quest")
        questNode.SetAttribute("examNo", Me.ExamQuest.ExamNo)
        questNode.SetAttribute("questNo", Me.ExamQuest.QuestNo)
        containerNode.AppendChild(questNode)
        Return containerNode
    End Function


End Class
