' Holds one exam session: its ordered question list, its display options and times, and its
' scoring per standard. A session is filled in one of two ways. SetQuest loads every exam file,
' builds QuestList for one exam or for a random mix, then calls SetQuestXml with no result node.
' Otherwise, SetResultQuestList is called first and SetQuestXml follows with a saved result node,
' to rebuild the questions and restore the settings. GetResultXml writes the session back in the
' shape those two methods read, and GetStandardCountList and GetAnswerRate score it through the
' shared _StandardList.
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Xml

Public Class clsExam

	' 解答時間を表示しない
	Public NoUseTimeCount As Boolean
	' テスト終了時に結果を表示する
	Public UseResult As Boolean
	' テスト終了時に模範解答を見せる
	Public UseAnswer As Boolean
	' ランダムテスト
	Public IsRandom As Boolean
	' 試験開始時間
	Public StartDate As Date
	' 試験時間(解答時間)
	Public ExamTime As Date
	' 振り返り時間
	Public ReviewTime As Date

	' 問題リスト
	Public QuestList As New List(Of clsExamQuest)
	''' <summary>
	''' One entry per standard, rebuilt by _SetStandardList; GetStandardCountList reuses and returns
	''' these same objects, so their counts are overwritten on each call.
	''' </summary>
	Protected _StandardList As New List(Of clsStandard)


	''' <summary>
	''' Random sessions report clsMosBase.ExamRandomNo; otherwise the first question's ExamNo stands
	''' for the whole session, and an empty list gives 0.
	''' </summary>
	Public ReadOnly Property ExamNo As Short
		' ランダム試験の場合はランダム番号を返す
		Get
			Dim no As Short = 0
			If IsRandom Then
				no = clsMosBase.ExamRandomNo

			Else

				If QuestList.Count >= 1 Then
					no = QuestList(0).ExamNo
				End If

			End If

			Return no
		End Get
	End Property

	''' <summary>
	''' True only if every question is all right, so an empty list gives True.
	''' </summary>
	Public ReadOnly Property IsAllRight As Boolean
		Get
			For Each q In QuestList
				If Not q.IsAllRight Then
					Return False
				End If
			Next

			Return True
		End Get
	End Property

	''' <summary>
	''' Stops at the first bookmarked question; an empty list gives False, as does the same loop in
	''' IsCheckExist.
	''' </summary>
	Public ReadOnly Property IsBookMarkExist As Boolean
		Get

			For Each q In QuestList

				If q.BookMark Then
					Return True
				End If

			Next

			Return False
		End Get
	End Property

	Public ReadOnly Property IsCheckExist As Boolean
		Get

			For Each q In QuestList

				If q.Check Then
					Return True
				End If

			Next

			Return False
		End Get
	End Property

	''' <summary>
	''' Every exam file is loaded even for a single exam, because SetQuestXml picks each question's
	''' file by ExamNo - 1 from this list. For example, examNo 3 builds QuestList from
	''' questNodeList(2), and each of those questions later reads its examItem from that same entry.
	''' </summary>
	Public Function SetQuest(ByVal examNo As Short) As Boolean

		Dim questNodeList As New List(Of XmlNode)
		Dim examQuestXml As XmlDocument = Nothing

		' ファイルからXMLファイルを読み込み
		For no = 1 To clsMosBase.ExamQty
			examQuestXml = clsXml.LoadXml(clsMosBase.GetExamTextFilePath(CShort(no)), False)
			questNodeList.Add(clsXml.GetRootNode(examQuestXml))
		Next

		'' 通常試験 or ランダム試験 か？
		If examNo <> clsMosBase.ExamRandomNo Then
			' 通常試験 の場合
			' 問題リスト
			If Not _SetExamQuestNoList(examNo, questNodeList(examNo - 1)) Then
				Return False
			End If

		Else
			' ランダム試験の場合
			' 問題リスト
			If Not _SetRandomQuestNoList(questNodeList) Then
				Return False
			End If

		End If

		' 問題をセット
		If Not Me.SetQuestXml(questNodeList, Nothing) Then
			Return False
		End If

		Return True

	End Function

	''' <summary>
	''' Zeroes, then recounts each standard from scratch. Every case adds one to CaseCount of entry
	''' Standard - 1, and one to RightCount only when its result is Right and its question did not
	''' time out. A case with Standard 2 updates _StandardList(1); a Standard outside 1 to the list
	''' count throws.
	''' </summary>
	Public Function GetStandardCountList() As List(Of clsStandard)

		Dim stNo As Integer
		Dim i As Integer

		For i = 0 To _StandardList.Count - 1
			_StandardList(i).CaseCount = 0
			_StandardList(i).RightCount = 0
		Next i

		For Each quest In QuestList

			For Each ec In quest.CaseList

				stNo = ec.Standard - 1

				'　設問数を求める
				_StandardList(stNo).CaseCount += 1

				If quest.IsTimeOut = False And ec.Result = clsResult.ResultTypes.Right Then
					_StandardList(stNo).RightCount += 1
				End If

			Next ec

		Next quest

		Return _StandardList

	End Function
	''' <summary>
	''' Totals all standards into a percentage before rounding. For example, 7 right of 9 cases
	''' gives 700 / 9 = 77.77..., which is passed to clsCommon.ToHalfAdjust with 0 digits. With no
	''' cases it returns 0 rather than divide by zero.
	''' </summary>
	Public Function GetAnswerRate() As Double

		Dim stList As List(Of clsStandard) = Me.GetStandardCountList
		Dim allRight As Integer = 0
		Dim allCase As Integer = 0

		For Each st In stList
			allRight += st.RightCount
			allCase += st.CaseCount
		Next st

		If allCase > 0 Then
			Return clsCommon.ToHalfAdjust((allRight * 100) / allCase, 0)
		Else
			Return 0.0
		End If

	End Function

	''' <summary>
	''' Expects QuestList to be filled already with ExamNo and QuestNo; each question's examItem is
	''' found by idx = QuestNo in file entry ExamNo - 1. With a result node, the session settings
	''' are restored first, and each question also gets the quest element that matches both numbers.
	''' With Nothing, only the question data is set. Any exception is written to the console and
	''' gives False.
	''' </summary>
	Public Function SetQuestXml(ByVal questXmlList As List(Of XmlNode), ByVal resultXml As XmlNode) As Boolean

		Try


			' 試験の設定をセット
			' 受験結果から返還する場合は設定

			If Not IsNothing(resultXml) Then

				' 試験番号を調べる
				If CShort(resultXml.Attributes("examNo").Value) = clsMosBase.ExamRandomNo Then
					Me.IsRandom = True
				Else
					Me.IsRandom = False
				End If

				NoUseTimeCount = CBool(resultXml.Item("noUseTimeCount").InnerText)
				UseResult = CBool(resultXml.Item("useResult").InnerText)
				UseAnswer = CBool(resultXml.Item("useAnswer").InnerText)
				StartDate = CDate(resultXml.Attributes("startDate").Value)
				ExamTime = CDate(resultXml.Item("examTime").InnerText)
				' reviewTime is written only when review data was saved, so if it is absent,
				' ReviewTime keeps its current value.
				If Not IsNothing(resultXml.Item("reviewTime")) Then
					ReviewTime = CDate(resultXml.Item("reviewTime").InnerText)
				End If

			End If

			Dim questXml As XmlNode
			Dim questResultXml As XmlNode

			For Each examQuest In QuestList

				questXml = Nothing
				questResultXml = Nothing

				' メイン問題XML
				questXml = _
					clsXml.GetTargetNode(questXmlList(examQuest.ExamNo - 1), "examItem", "idx", CStr(examQuest.QuestNo))

				' 回答結果取得 (ファイルから読みこんだデータ場合は Nothing となる)
				If Not IsNothing(resultXml) Then
					questResultXml = resultXml.SelectSingleNode(String.Format("./quest[@examNo='{0}'][@questNo='{1}']", examQuest.ExamNo, examQuest.QuestNo))
				End If

				If Not examQuest.SetQuestXml(questXml, questResultXml) Then
					Return False
				End If

			Next


		Catch ex As Exception
			Console.WriteLine(ex.Message)
			Return False
		End Try


		Return True

	End Function

	''' <summary>
	''' Rebuilds only the ExamNo and QuestNo of each question from a saved result; SetQuestXml must
	''' then be called with the same node to load the question data and answers.
	''' </summary>
	Public Function SetResultQuestList(ByVal resultXml As XmlNode) As Boolean

		Dim idx As Integer
		Dim keepGet As Boolean

		Try

			QuestList.Clear()
			' スタンダードリストをセット (2014年1月現在)
			_SetStandardList()

			' 通常試験 or ランダム試験 か？
			If resultXml.Attributes("examNo").Value = CStr(clsMosBase.ExamRandomNo) Then
				' ランダム試験の場合
				Me.IsRandom = True

			Else
				' 通常試験 の場合
				Me.IsRandom = False

			End If

			QuestList.Clear()
			idx = 1
			keepGet = True
			' Reads quest elements by idx 1, 2, 3 and so on, and stops at the first idx not found.
			' Order therefore follows idx, and a gap ends the list: for example, idx 1, 2, 4
			' yields two questions.
			While keepGet = True
				keepGet = False
				Dim questXml As XmlNode = clsXml.GetTargetNode(resultXml, "quest", "idx", CStr(idx))

				If Not IsNothing(questXml) Then
					Dim examQuest As New clsExamQuest
					examQuest.ExamNo = CShort(questXml.Attributes("examNo").Value)
					examQuest.QuestNo = CShort(questXml.Attributes("questNo").Value)
					QuestList.Add(examQuest)

					idx += 1
					keepGet = True
				End If
			End While


		Catch ex As Exception
			Console.WriteLine(ex.Message)
			Return False
		End Try

		Return True

	End Function


	''' <summary>
	''' Writes the session in the shape that SetResultQuestList and SetQuestXml read back. Booleans
	''' are written as CStr text for CBool and times through CStr for CDate, and reviewTime is
	''' written only when isGetReview is set. Returns Nothing if any step throws.
	''' </summary>
	Public Function GetResultXml(ByVal document As XmlDocument, ByVal isGetReview As Boolean) As XmlElement

		Dim xe As XmlElement
		Dim xf As XmlElement


		Try

			xe = document.CreateElement("exam")
			xe.SetAttribute("examNo", CStr(Me.ExamNo))
			xe.SetAttribute("startDate", Me.StartDate.ToString("yyyy/MM/dd HH:mm:ss"))

			xf = document.CreateElement("examTime")
			xf.InnerText = CStr(Me.ExamTime)
			xe.AppendChild(xf)

			If isGetReview Then
				xf = document.CreateElement("reviewTime")
				xf.InnerText = CStr(Me.ReviewTime)
				xe.AppendChild(xf)
			End If

			' レートを計算
			xf = document.CreateElement("rate")
			' The rate is stored as a whole number, with CInt rounding any fraction GetAnswerRate
			' leaves.
			xf.InnerText = CStr(CInt(Me.GetAnswerRate()))
			xe.AppendChild(xf)

			xf = document.CreateElement("noUseTimeCount")
			xf.InnerText = CStr(Me.NoUseTimeCount)
			xe.AppendChild(xf)

			xf = document.CreateElement("useResult")
			xf.InnerText = CStr(Me.UseResult)
			xe.AppendChild(xf)

			xf = document.CreateElement("useAnswer")
			xf.InnerText = CStr(Me.UseAnswer)
			xe.AppendChild(xf)

			Dim xx As XmlElement
			For no = 0 To Me.QuestList.Count - 1
				xx = Me.QuestList(no).GetResultXml(document, isGetReview)
				' idx numbers the questions from 1 in list order, which is the sequence
				' SetResultQuestList walks to restore them.
				xx.SetAttribute("idx", CStr(no + 1))
				xe.AppendChild(xx)
			Next

		Catch ex As Exception
			Console.WriteLine(ex.Message)
			Return Nothing
		End Try


		Return xe

	End Function

	''' <summary>
	''' Standard numbers start at 1, matching the Standard - 1 and standard - 1 indexes used when
	''' counting and bucketing.
	''' </summary>
	Private Sub _SetStandardList()

		_StandardList.Clear()

		For i = 0 To clsMos.StandardList.Length - 1
			Dim st As New clsStandard
			st.No = i + 1
			st.Title = clsMos.StandardList(i)
			_StandardList.Add(st)
		Next i

	End Sub

	''' <summary>
	''' Takes every examItem child in document order, with QuestNo from its idx, and ignores other
	''' child nodes. Always returns True.
	''' </summary>
	Private Function _SetExamQuestNoList(ByVal examNo As Short, ByVal questXml As XmlNode) As Boolean

		Dim x As XmlNode
		Dim e As clsExamQuest

		' クリア
		QuestList.Clear()

		' スタンダードリストをセット (2014年1月現在)
		_SetStandardList()

		For Each x In questXml.ChildNodes
			If x.Name = "examItem" Then
				e = New clsExamQuest
				e.ExamNo = examNo
				e.QuestNo = CShort(x.Attributes("idx").Value)
				QuestList.Add(e)

			End If
		Next

		Return True

	End Function

	''' <summary>
	''' Buckets every examItem of every file by its standard attribute, keeps the quota for each
	''' standard from clsMos.ExamRandomQuestQtyList, then shuffles the combined list.
	''' </summary>
	Private Function _SetRandomQuestNoList(ByVal questXmlList As List(Of XmlNode)) As Boolean

		Dim allRandomList As New List(Of List(Of clsExamQuest))

		' クリア
		QuestList.Clear()

		' スタンダードリストをセット (2014年1月現在)
		_SetStandardList()

		Dim random As New Random
		' ランダム試験フラグON
		Me.IsRandom = True

		' 問題をランダムにするクラス設定
		For alloc = 0 To Me._StandardList.Count - 1
			allRandomList.Add(New List(Of clsExamQuest))
		Next alloc

		' 試験番号 (全ファイル問題番号リストを作るため、試験番号も持って保存する)
		Dim examNo As Short = 1

		For Each questXml As XmlNode In questXmlList

			For Each questNode As XmlNode In questXml.ChildNodes

				If questNode.Name = "examItem" Then
					Dim polQuest As New clsExamQuest
					Dim alloc As Integer

					alloc = CInt(questNode.Attributes("standard").Value)
					polQuest.ExamNo = examNo
					polQuest.QuestNo = CShort(questNode.Attributes("idx").Value)
					' A standard value of 0, or one above the standard count, has no bucket and
					' throws.
					allRandomList(alloc - 1).Add(polQuest)

				End If
			Next

			examNo += 1
		Next

		' STEP 1. 基準ごとに問題をシャッフルして規定数を取出し、QuestList に追加
		For alloc = 0 To Me._StandardList.Count - 1

			Me._ShuffleQuestData(allRandomList(alloc), clsMos.ExamRandomQuestQtyList(alloc), random)

			' QuestList に追加
			QuestList.AddRange(allRandomList(alloc))

		Next alloc


		' STEP 2. QuestList を無作為にシャフル
		Me._ShuffleQuestData(QuestList, QuestList.Count, random)

		Return True

	End Function

	''' <summary>
	''' Two passes swap each position with a random one from the whole list; then the front is cut
	''' so only the last dataLength items stay. With 10 items and dataLength 4, RemoveRange(0, 6)
	''' keeps items 6 to 9; a dataLength at or above the count removes nothing.
	''' </summary>
	Private Sub _ShuffleQuestData(ByRef data As List(Of clsExamQuest), ByVal dataLength As Integer, ByVal random As Random)
		' ランダム数シャフル

		For s = 1 To 2

			For dataNo = 0 To data.Count - 1

				Dim tmpDataNo As Short = CShort(random.Next(0, data.Count))
				Dim tmpData As clsExamQuest = data(dataNo)
				data(dataNo) = data(tmpDataNo)
				data(tmpDataNo) = tmpData

			Next

		Next s

		' ダウンサイジング
		If data.Count > dataLength Then

			data.RemoveRange(0, data.Count - dataLength)

		End If


	End Sub

End Class
