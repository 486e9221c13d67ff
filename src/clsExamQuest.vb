' Loads one exam question and its answer cases from question XML, optionally restores saved answer
' state from result XML, and writes that state back out as result XML. SetQuestXml fills the
' fields and builds CaseList, handing each case node to clsExamCase, then creates a
' question-specific object by reflection and stores it in Result. GetResultXml emits the matching
' quest element, and IsAllRight folds the case outcomes through clsResult.
Imports System.Xml

Public Class clsExamQuest
    Sub New()

    End Sub

    Public ExamNo As Short

    Public QuestNo As Short

    Public FileName As String

    Public Lead As String

    Public CaseList As New List(Of clsExamCase)

    Public Check As Boolean = False

    Public BookMark As Boolean = False

    Public IsTimeOut As Boolean = False

    Public Result As clsOfficeQuest

    ''' <summary>
    ''' True only when every case is right. A case's review result is used in place of its own
    ''' result whenever the review is not None. An empty case list yields False, because clsResult
    ''' stays at None when nothing is added.
    ''' </summary>
    Public ReadOnly Property IsAllRight() As Boolean
        Get
            Dim result As New clsResult
            For Each case1 In CaseList
                If case1.ReviewResult <> clsResult.ResultTypes.None Then
                    result.AddResult(case1.ReviewResult = clsResult.ResultTypes.Right)
                Else
                    result.AddResult(case1.Result = clsResult.ResultTypes.Right)
                End If
            Next
            Return result.IsRight
        End Get
    End Property

    ''' <summary>
    ''' Returns False instead of throwing on the first failure: a missing required node, a case that
    ''' fails to load, or no matching question class. CaseList may then hold only the cases loaded
    ''' so far. ExamNo is not read here, so it must be set before the call, since the class name
    ''' depends on it.
    ''' </summary>
    Public Function SetQuestXml(ByVal questXml As XmlNode, ByVal resultXml As XmlNode) As Boolean
        Try
            ' When saved results are given, QuestNo keeps its current value and is not read from
            ' the idx attribute.
            If Not IsNothing(resultXml) Then
                Me.IsTimeOut = resultXml("isTimeOut").InnerText
                Me.BookMark = resultXml.Attributes("bookMark").Value
                If Not IsNothing(resultXml.Attributes("check")) Then
                    Me.Check = resultXml.Attributes("check").Value
                End If
            Else
                Me.QuestNo = questXml.Attributes("idx").Value
            End If

            If Not IsNothing(questXml("fname")) Then
                Me.FileName = questXml("fname").InnerText
            End If

            Dim questInfoNode As XmlNode = questXml("text")
            Me.Lead = questInfoNode("lead").InnerText

            CaseList.Clear()

            Dim contentEnable As Boolean = True
            Dim caseIdx As Integer = 1
            ' Cases are read by idx 1, 2, 3 and so on, and the loop ends at the first idx with no
            ' case node, so a gap hides any later cases.
            While contentEnable
                contentEnable = False
                Dim caseNode As XmlNode = clsXml.GetTargetNode(questInfoNode, "case", "idx", caseIdx)
                If Not IsNothing(caseNode) Then
                    Dim caseResultNode As XmlNode = Nothing
                    If Not IsNothing(resultXml) Then
                        caseResultNode = clsXml.GetTargetNode(resultXml, "case", "idx", caseIdx)
                    End If
                    Dim case1 As New clsExamCase

                    If case1.SetQuestXml(caseNode, caseResultNode) Then
                        CaseList.Add(case1)
                    Else
                        Return False
                    End If
                    caseIdx += 1
                    contentEnable = True
                End If
            End While

            'クラス生成
            Dim thisType As Type = Me.GetType()
            ' For example, ExamNo 3 and QuestNo 7 look up type Q3_07 in this class's namespace. If
            ' no such type exists, Type.GetType returns Nothing, CreateInstance throws, and the
            ' catch turns that into False.
            Dim questClass As Type = Type.GetType(String.Format("{0}.Q{1}_{2:00}", thisType.Namespace, Me.ExamNo, Me.QuestNo))
            Me.Result = Activator.CreateInstance(questClass)

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Return False
        End Try
        Return True
    End Function

    Public Function GetResultXml(ByVal document As XmlDocument, ByVal isGetReview As Boolean) As XmlElement
        Dim questNode As XmlElement = document.CreateElement("quest")
        questNode.SetAttribute("examNo", Me.ExamNo)
        questNode.SetAttribute("questNo", Me.QuestNo)
        ' Check is written only for review output.
        If isGetReview Then
            questNode.SetAttribute("check", Me.Check)
        End If
        questNode.SetAttribute("bookMark", Me.BookMark)

        Dim timeOutNode As XmlElement = document.CreateElement("isTimeOut")
        timeOutNode.InnerText = Me.IsTimeOut
        questNode.AppendChild(timeOutNode)

        For ii As Integer = 0 To CaseList.Count - 1
            Dim caseNode As XmlElement = CaseList(ii).GetResultXml(document, isGetReview)
            ' Positions are written 1-based so that the idx lookup in SetQuestXml restores the
            ' cases in the same order.
            caseNode.SetAttribute("idx", ii + 1)
            questNode.AppendChild(caseNode)
        Next

        Return questNode
    End Function

End Class
