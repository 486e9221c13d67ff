' Holds one case of a question: its text, its standard number and its test and review results,
' read from question and result XML and written back as a case element.
Imports System
Imports System.Xml

Public Class clsExamCase

	Public Quest As String = ""
	Public Standard As Short = 0
	Public Result As clsResult.ResultTypes = clsResult.ResultTypes.None
	Public ReviewResult As clsResult.ResultTypes = clsResult.ResultTypes.None


	''' <summary>
	''' Without a result node, Result and ReviewResult keep their values; with one, a missing result
	''' or reviewResult element resets that value to None.
	''' </summary>
	Public Function SetQuestXml(ByVal questXml As XmlNode, ByVal resultXml As XmlNode) As Boolean

		Try

			Me.Quest = questXml.InnerText
			Me.Standard = CShort(questXml.Attributes("standard").Value)

			If Not IsNothing(resultXml) Then

				If Not IsNothing(resultXml.Item("result")) Then
					Result = CType(CShort(resultXml.Item("result").InnerText), clsResult.ResultTypes)
				Else
					Result = clsResult.ResultTypes.None
				End If

				If Not IsNothing(resultXml.Item("reviewResult")) Then
					ReviewResult = CType(CShort(resultXml.Item("reviewResult").InnerText), clsResult.ResultTypes)
				Else
					ReviewResult = clsResult.ResultTypes.None
				End If

			End If

		Catch ex As Exception
			Console.WriteLine(ex.Message)
			Return False
		End Try


		Return True

	End Function

	Public Function GetResultXml(ByVal document As XmlDocument, ByVal isGetReview As Boolean) As XmlElement

		Dim xe As XmlElement = document.CreateElement("case")

		' None is never written, so it round-trips as an absent element that SetQuestXml reads
		' back as None. CStr gives the enum's number, which is parsed back with CShort.
		If Me.Result <> clsResult.ResultTypes.None Then
			Dim xf As XmlElement = document.CreateElement("result")
			xf.InnerText = CStr(Me.Result)
			xe.AppendChild(xf)
		End If

		If Me.ReviewResult <> clsResult.ResultTypes.None And isGetReview Then
			Dim xf As XmlElement = document.CreateElement("reviewResult")
			xf.InnerText = CStr(Me.ReviewResult)
			xe.AppendChild(xf)
		End If

		Return xe

	End Function

End Class
