' Keeps one snapshot of an exam in progress in backup.xml in the history folder, so it can be
' restored later. Each instance loads the file once, and every read and write works on that
' in-memory document. WriteBackupXml replaces the root's content with the exam's result element
' and a questContainer element that carries a reviewMode attribute and one numbered element per
' container. ReadBackupXml rebuilds the exam, ReadBackupContainerListXml rebuilds the containers
' against that exam, and ReadBackupReviewModeXml reads the attribute back. The shared IsExist and
' DeleteBackupXml act on the file directly, without loading it.
Imports System.Xml

Public Class clsBackup
    Private xmlDoc As XmlDocument = Nothing

    ''' <summary>
    ''' Computed once, when the class is first used, so every instance and both shared methods use
    ''' the same file.
    ''' </summary>
    Private Shared _FilePath As String = IO.Path.Combine(clsMosBase.GetHistoyFolderPath, "backup.xml")

    Public Sub New()
        ' Loaded only here. Later writes on this instance save this same document, and reads never
        ' reload the file.
        xmlDoc = clsXml.LoadXml(_FilePath, True)
    End Sub

    '//////////////////////
    ' 確認
    '//////////////////////
    Public Shared Function IsExist() As Boolean
        Return IO.File.Exists(_FilePath)
    End Function

    '//////////////////////
    ' 削除
    '//////////////////////
    Public Shared Function DeleteBackupXml() As Boolean
        ' File.Delete does not throw when the file is missing, so a missing file still returns
        ' True. Other I/O errors are not caught.
        System.IO.File.Delete(_FilePath)
        Return True
    End Function

    '//////////////////////
    ' 読込
    '//////////////////////
    ''' <summary>
    ''' XMLファイルの読み込み。
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ReadBackupXml() As clsExam
        If IsNothing(xmlDoc) Then Return Nothing

        Dim ret As clsExam = Nothing

        Try
            Dim xmlQuestList As List(Of XmlNode)

            xmlQuestList = New List(Of XmlNode)

            ' The list holds the root of every exam text file, for indexes 1 through ExamQty, at
            ' list position index - 1. The whole list goes to SetQuestXml.
            For examKindIdx As Int16 = 1 To clsMosBase.ExamQty
                Dim _xmlQuestDoc As XmlDocument
                Dim _xmlQuestListRoot As XmlNode

                _xmlQuestDoc = clsXml.LoadXml(clsMosBase.GetExamTextFilePath(examKindIdx), False)
                _xmlQuestListRoot = clsXml.GetRootNode(_xmlQuestDoc)

                xmlQuestList.Add(_xmlQuestListRoot)
            Next

            Dim rootNode As XmlNode

            rootNode = clsXml.GetRootNode(xmlDoc)

            ' Only the first "exam" child is used, because Exit For stops the loop. If there is
            ' none, the method returns Nothing.
            For Each childNode As XmlNode In rootNode
                If childNode.Name = "exam" Then
                    ret = New clsExam

                    '結果部分
                    If Not ret.SetResultQuestList(childNode) Then Return Nothing

                    '問題部分
                    If Not ret.SetQuestXml(xmlQuestList, childNode) Then Return Nothing

                    Exit For
                End If
            Next childNode

        Catch ex As Exception
            Console.WriteLine(ex.Message)
            Return Nothing
        End Try

        Return ret
    End Function

    Public Function ReadBackupContainerListXml(ByRef exam As clsExam) As List(Of clsExamQuestContainer)
        Dim ret As New List(Of clsExamQuestContainer)

        If IsNothing(xmlDoc) Then Return Nothing

        Try
            Dim rootNode As XmlNode
            Dim containerListRoot As XmlNode

            rootNode = clsXml.GetRootNode(xmlDoc)
            ' The XmlNode indexer returns the first child element with this name.
            containerListRoot = rootNode("questContainer")

            For Each childNode As XmlNode In containerListRoot
                If childNode.Name = "container" Then
                    Dim container As New clsExamQuestContainer

                    ' One failing container discards the whole list, so no partial list is ever
                    ' returned. Only XmlException is caught here.
                    If Not container.SetQuestXml(exam, childNode) Then
                        Return Nothing
                    End If

                    ret.Add(container)
                End If
            Next childNode

        Catch ex As System.Xml.XmlException
            Console.WriteLine(ex.Message)
            Return Nothing
        End Try

        Return ret
    End Function

    Public Function ReadBackupReviewModeXml() As frmExam.ReviewModes
        Dim ret As frmExam.ReviewModes

        If IsNothing(xmlDoc) Then Return frmExam.ReviewModes.None

        Try
            Dim rootNode As XmlNode
            Dim containerListRoot As XmlNode

            rootNode = clsXml.GetRootNode(xmlDoc)
            containerListRoot = rootNode("questContainer")

            ' Stored as the integer value of the enum, as WriteBackupXml writes it.
            ret = CType(CInt(containerListRoot.Attributes.GetNamedItem("reviewMode").Value), frmExam.ReviewModes)

        Catch ex As System.Xml.XmlException
            Console.WriteLine(ex.Message)
            Return frmExam.ReviewModes.None
        End Try

        Return ret
    End Function

    '//////////////////////
    ' 書込み
    '//////////////////////
    ''' <summary>
    ''' XMLファイルへの書き込み
    ''' </summary>
    ''' <remarks></remarks>
    Public Function WriteBackupXml(ByVal exam As clsExam, ByVal questContainerList As List(Of clsExamQuestContainer),
                                ByVal reviewMode As frmExam.ReviewModes) As Boolean
        Dim ret As Boolean = True

        If IsNothing(xmlDoc) Then Return False

        Try
            Dim rootNode As XmlNode
            Dim examNode As XmlElement
            Dim containerListRoot As XmlElement

            'バックアップファイル内の最上位ノードを取得する
            rootNode = clsXml.GetRootNode(xmlDoc)

            ' A document with no root element gets a "root" element before it is filled.
            If IsNothing(rootNode) Then
                rootNode = xmlDoc.CreateElement("root")
                xmlDoc.AppendChild(rootNode)
            End If

            ' RemoveAll drops the root's children and attributes, so each save replaces the
            ' previous snapshot instead of adding to it.
            rootNode.RemoveAll()

            '試験結果をXMLに追加する
            examNode = exam.GetResultXml(xmlDoc, True)
            rootNode.AppendChild(examNode)

            '問題をXMLに追加する
            containerListRoot = xmlDoc.CreateElement("questContainer")
            containerListRoot.SetAttribute("reviewMode", CStr(CInt(reviewMode)))

            ' The idx attribute is 1-based: the container at list index 2 is written with idx="3".
            ' An empty list leaves questContainer with only reviewMode.
            For idx As Int32 = 0 To questContainerList.Count - 1
                Dim container As XmlElement

                container = questContainerList(idx).GetResultXml(xmlDoc)
                container.SetAttribute("idx", CStr(idx + 1))

                containerListRoot.AppendChild(container)

            Next

            rootNode.AppendChild(containerListRoot)

            ' The file is written only after the whole tree is built. If an exception occurs
            ' first, the file is unchanged, but the in-memory document has already been cleared.
            xmlDoc.Save(_FilePath)


        Catch ex As Exception
            Console.WriteLine(ex.Message)
            ret = False
        End Try

        Return ret
    End Function


End Class
