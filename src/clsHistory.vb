' Manages examhistory.xml, which holds one "exam" element per finished exam, identified by its
' startDate attribute and grouped by its examNo attribute. ReadListXml fills ExamList as a
' two-level dictionary (exam number, then startDate) and reorders both levels in descending order
' with _sort. ReadExamXml rebuilds one exam by its startDate, using the roots of all the exam text
' files. The shared WriteDataXml appends a new result after dropping the smallest startDate of
' that exam number once the limit is reached, and DeleteExamXml removes one entry. Each method
' loads and saves the file itself, and no document is kept between calls.
Imports System.Xml

Public Class clsHistory

    Public ExamList As clsExamDictionary


    ''' <summary>
    ''' Same history folder as the backup file. Every method reloads the file from this path.
    ''' </summary>
    Private Shared _FilePath As String = clsMosBase.GetHistoyFolderPath & "\examhistory.xml"

    ''' <summary>
    ''' Orders keys with String.CompareTo, which compares using the current culture. A Nothing x
    ''' throws, and the pair is then reported as equal.
    ''' </summary>
    Private Class IdxAscComparer
        Implements IComparer(Of String)
        Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements System.Collections.Generic.IComparer(Of String).Compare
            Try
                Return x.CompareTo(y)
            Catch ex As Exception
                Return 0
            End Try
        End Function
    End Class
    ''' <summary>
    ''' Gives the reverse of IdxAscComparer by swapping the operands.
    ''' </summary>
    Private Class IdxDecComparer
        Implements IComparer(Of String)
        Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements System.Collections.Generic.IComparer(Of String).Compare
            Try
                Return y.CompareTo(x)
            Catch ex As Exception
                Return 0
            End Try
        End Function
    End Class

    Public Class clsData
        Public StartDate As String
        Public Rate As Integer
        Public Sub New()

        End Sub
    End Class

    ''' <summary>
    ''' The outer key is the exam number as two digits. Each inner dictionary maps a startDate to
    ''' that entry's data.
    ''' </summary>
    Public Class clsExamDictionary
        Public Items As Dictionary(Of String, Dictionary(Of String, clsData))

        Public Sub New()
            Items = New Dictionary(Of String, Dictionary(Of String, clsData))
        End Sub
    End Class


    Public Sub New()
        ExamList = New clsExamDictionary
    End Sub

    Public Function ReadExamXml(ByVal xmlIndex As String) As clsExam
        Dim rtnExam As clsExam = Nothing

        Dim examFileList As List(Of XmlNode)
        Dim xmlHistoryDoc As XmlDocument
        Dim xmlHistoryReader As XmlNode
        Dim targetNode As XmlNode

        Try
            '////// 問題資料のロード
            examFileList = New List(Of XmlNode)

            For examKindIdx As Int16 = 1 To clsMosBase.ExamQty
                Dim _xmlDoc As XmlDocument
                Dim _xmlReader As XmlNode

                _xmlDoc = clsXml.LoadXml(clsMosBase.GetExamTextFilePath(examKindIdx), False)
                _xmlReader = clsXml.GetRootNode(_xmlDoc)

                examFileList.Add(_xmlReader)
            Next

            '////// 履歴資料のロード
            xmlHistoryDoc = clsXml.LoadXml(_FilePath, True)

            xmlHistoryReader = clsXml.GetRootNode(xmlHistoryDoc)
            ' xmlIndex must equal a startDate attribute exactly, and only the first match is
            ' taken.
            targetNode = xmlHistoryReader.SelectSingleNode("./exam[@startDate='" & xmlIndex & "']")

            rtnExam = New clsExam

            '結果部分
            If Not rtnExam.SetResultQuestList(targetNode) Then Return Nothing

            '問題部分
            If Not rtnExam.SetQuestXml(examFileList, targetNode) Then Return Nothing

        Catch ex As XmlException
            Console.WriteLine(ex.Message)
            Return Nothing
        End Try

        Return rtnExam

    End Function

    Public Function ReadListXml() As Boolean
        Try
            Dim xmlDoc As XmlDocument = clsXml.LoadXml(_FilePath, True)
            Dim xmlReader As XmlNode = clsXml.GetRootNode(xmlDoc)


            ' Only direct "exam" children of the root are read.
            For Each xmlNode As XmlNode In xmlReader.SelectNodes("./exam")
                Dim examKey As String
                Dim idxKey As String
                Dim Data As clsData

                ' Padding to two digits keeps string order numeric: "3" becomes "03", which sorts
                ' before "12", whereas "3" would sort after it.
                examKey = String.Format("{0:D2}", CInt(xmlNode.Attributes.GetNamedItem("examNo").Value))
                idxKey = xmlNode.Attributes.GetNamedItem("startDate").Value

                Data = New clsData()
                Data.StartDate = idxKey
                ' A missing rate element or non-numeric text raises an exception that this method
                ' does not catch.
                Data.Rate = CInt(xmlNode.SelectSingleNode("rate").InnerText)

                ' ExamList is not cleared first, so calling this method again adds to the earlier
                ' entries.
                If (Not ExamList.Items.ContainsKey(examKey)) Then ExamList.Items.Add(examKey, New Dictionary(Of String, clsData))

                ' A startDate repeated under the same exam keeps only its first entry.
                If (Not ExamList.Items(examKey).ContainsKey(idxKey)) Then ExamList.Items(examKey).Add(idxKey, Data)

            Next

            ' False selects descending order for both the exam numbers and the startDates.
            _sort(False)

        Catch ex As XmlException
            Console.WriteLine(ex.Message)
            Return False
        End Try

        Return True
    End Function

    Public Shared Function WriteDataXml(ByVal exam As clsExam) As Boolean
        Dim ret As Boolean = False

        Try
            Dim xmlHistoryDoc As XmlDocument
            Dim xmlHistoryRoot As XmlNode
            Dim examHisotoryNode As XmlElement

            '////// 履歴資料のロード
            xmlHistoryDoc = clsXml.LoadXml(_FilePath, True)

            xmlHistoryRoot = clsXml.GetRootNode(xmlHistoryDoc)


            ' The result is built before trimming. The trim's success becomes the return value,
            ' but the new entry is appended and saved regardless.
            examHisotoryNode = exam.GetResultXml(xmlHistoryDoc, False)
            ' Trimming runs before the append, so the new entry is not counted or removed.
            ret = _DeleteOverExamXml(xmlHistoryDoc, exam.ExamNo)

            xmlHistoryRoot.AppendChild(examHisotoryNode)

            xmlHistoryDoc.Save(_FilePath)

        Catch ex As XmlException
            Console.WriteLine(ex.Message)
            ret = False
        End Try


        Return ret
    End Function

    Public Shared Function DeleteExamXml(ByVal StartDate As String) As Boolean
        Dim ret As Boolean = False

        Try
            Dim xmlHistoryDoc As XmlDocument = clsXml.LoadXml(_FilePath, True)

            ret = _DeleteExamXml(xmlHistoryDoc, StartDate)

            ' The file is saved even when no entry matched.
            xmlHistoryDoc.Save(_FilePath)

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            ret = False
        End Try

        Return ret
    End Function

    Private Shared Function _DeleteOverExamXml(ByVal xmlDoc As XmlDocument, ByVal examNo As Int16) As Boolean

        Dim ret As Boolean = True

        Try
            Dim xmlHistoryReader As XmlNode
            Dim targetList As List(Of String)

            targetList = New List(Of String)

            xmlHistoryReader = clsXml.GetRootNode(xmlDoc)
            For Each _node As XmlNode In xmlHistoryReader.SelectNodes("./exam[@examNo='" & examNo & "']")
                If _node.Name = "exam" Then
                    targetList.Add(_node.Attributes("startDate").Value)
                End If
            Next

            ' At most one entry is removed per call. With a limit of 5 and 5 existing entries, the
            ' smallest is removed and the new one makes 5 again. With 7 existing entries, one is
            ' removed and the total becomes 7.
            If targetList.Count >= clsMosBase.HistoryMaxQuestQty Then
                Dim removeKey As String

                ' After an ascending sort, index 0 is the smallest startDate string. The result of
                ' the delete is ignored.
                targetList.Sort(New IdxAscComparer)
                removeKey = targetList(0)
                _DeleteExamXml(xmlDoc, removeKey)
            End If

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            ret = False
        End Try

        Return ret
    End Function

    Private Shared Function _DeleteExamXml(ByVal xmlDoc As XmlDocument, ByVal StartDate As String) As Boolean
        Dim ret As Boolean = True
        Try
            Dim xmlHistoryRoot As XmlNode
            Dim targetNode As XmlNode

            xmlHistoryRoot = clsXml.GetRootNode(xmlDoc)
            ' Only the first node with this startDate is removed.
            targetNode = xmlHistoryRoot.SelectSingleNode("./exam[@startDate='" & StartDate & "']")

            ' A missing entry is not an error: the method still returns True.
            If Not IsNothing(targetNode) Then xmlHistoryRoot.RemoveChild(targetNode)

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            ret = False
        End Try

        Return ret
    End Function

    ''' <summary>
    ''' True sorts in ascending order, False in descending order. Each level is rebuilt by copying
    ''' the keys, sorting them, clearing the dictionary and re-adding the entries in sorted order.
    ''' </summary>
    Private Sub _sort(ByVal order As Boolean)
        Dim key As New List(Of String)

        Dim examSortWork As New clsExamDictionary
        key.Clear()
        For Each examKey As String In Me.ExamList.Items.Keys
            key.Add(examKey)
            ' The same inner dictionaries are stored, so clearing the outer one below leaves them
            ' intact.
            examSortWork.Items.Add(examKey, Me.ExamList.Items(examKey))
        Next

        If order Then '昇順
            key.Sort(New IdxAscComparer)
        Else
            key.Sort(New IdxDecComparer)
        End If

        Me.ExamList.Items.Clear()

        For Each examKey As String In key
            Me.ExamList.Items.Add(examKey, examSortWork.Items(examKey))
        Next

        ' sortData is cleared for each exam, so a startDate that occurs under two exam numbers is
        ' sorted in each.
        Dim sortData As Dictionary(Of String, clsData) = New Dictionary(Of String, clsData)

        For Each examKey As String In Me.ExamList.Items.Keys
            ' The key list is reused for each exam, so it is emptied first.
            key.Clear()
            sortData.Clear()

            For Each startDate As String In ExamList.Items(examKey).Keys
                key.Add(startDate)
                sortData.Add(startDate, Me.ExamList.Items(examKey).Item(startDate))
            Next

            If order Then '昇順
                key.Sort(New IdxAscComparer)
            Else
                key.Sort(New IdxDecComparer)
            End If

            ' sortData still holds the clsData references, so clearing the inner dictionary loses
            ' no entries.
            Me.ExamList.Items(examKey).Clear()

            For Each startDate As String In key
                Me.ExamList.Items(examKey).Add(startDate, sortData.Item(startDate))
            Next
        Next


    End Sub
End Class
