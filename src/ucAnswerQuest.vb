''' <summary>
''' Shows one question row in the answer list: a number label that switches between normal, selected
''' and hover images, and up to three case panels coloured by result. SetData must run first to load
''' the images, set the number and configure one panel per case. QuestNoChecked then swaps the label
''' image and records it in _QuestNoViewImage, which MouseLeave restores after a hover. Clicking a
''' case panel, or the label, which checks pcpCase1, selects the row and raises UserCaseMouseUp with
''' the panel as sender.
''' </summary>
Public Class ucAnswerQuest

#Region "変数・プロパティ"

    Private _QuestIndex As Integer
    Private _QuestNoImage As Image
    Private _QuestNoOnImage As Image
    Private _QuestNoHoverImage As Image
    ''' <summary>
    ''' Holds whichever normal or selected image QuestNoChecked last chose; it stays Nothing until
    ''' SetData runs, so MouseLeave leaves the label alone before then.
    ''' </summary>
    Private _QuestNoViewImage As Image

    Public ReadOnly Property QuestIndex() As Integer
        Get
            Return _QuestIndex
        End Get
    End Property

    Public WriteOnly Property QuestNoChecked() As Boolean
        Set(ByVal value As Boolean)
            If value Then
                _QuestNoViewImage = _QuestNoOnImage
            Else
                _QuestNoViewImage = _QuestNoImage
            End If
            lblQuestNo.Image = _QuestNoViewImage
        End Set
    End Property

#End Region

#Region "初期化"

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        Me.InitializeComponent()

    End Sub

#End Region

#Region "メソッド"

    Public Sub SetData(ByVal index As Integer, ByRef examQuest As clsExamQuest)

        Me.BackgroundImage = clsCommon.GetImageFromFile("bg_answer_quest.png")
        ' Bookmarked questions use a separate image set; in both sets the hover image is the same
        ' file as the selected one.
        If examQuest.BookMark Then
            _QuestNoImage = clsCommon.GetImageFromFile("btn_answer_quest_bookmark.png")
            _QuestNoOnImage = clsCommon.GetImageFromFile("btn_answer_quest_bookmark_on.png")
            _QuestNoHoverImage = clsCommon.GetImageFromFile("btn_answer_quest_bookmark_on.png")
        Else
            _QuestNoImage = clsCommon.GetImageFromFile("btn_answer_quest.png")
            _QuestNoOnImage = clsCommon.GetImageFromFile("btn_answer_quest_on.png")
            _QuestNoHoverImage = clsCommon.GetImageFromFile("btn_answer_quest_on.png")
        End If

        _QuestIndex = index
        lblQuestNo.Text = String.Format("{0}", index + 1)
        ' One-digit numbers get a trailing space, so index 4 shows "5 " while index 11 shows "12".
        If index + 1 < 10 Then
            lblQuestNo.Text += " "
        End If
        Me.QuestNoChecked = False

        Dim i As Integer
        For i = 0 To examQuest.CaseList.Count - 1
            Dim pcp As ucPictureCheckboxPanel
            ' Case index 0 maps to pcpCase1, 1 to pcpCase2 and 2 to pcpCase3; any index beyond 2
            ' also falls to pcpCase1 and overwrites its images.
            Select Case i
                Case 1
                    pcp = pcpCase2
                Case 2
                    pcp = pcpCase3
                Case Else
                    pcp = pcpCase1
            End Select

            ' A review result of Right or Miss takes precedence; only otherwise does the original
            ' Result choose the images, and any other value shows the neutral set.
            If examQuest.CaseList(i).ReviewResult = clsResult.ResultTypes.Right Then
                pcp.SetImageFiles("btn_answer_case_right.png", _
                                                    "btn_answer_case_right_on.png", _
                                                    "btn_answer_case_right_on.png")
            ElseIf examQuest.CaseList(i).ReviewResult = clsResult.ResultTypes.Miss Then
                pcp.SetImageFiles("btn_answer_case_miss.png", _
                                                    "btn_answer_case_miss_on.png", _
                                                    "btn_answer_case_miss_on.png")
            Else
                If examQuest.CaseList(i).Result = clsResult.ResultTypes.Right Then
                    pcp.SetImageFiles("btn_answer_case_right.png", _
                                                    "btn_answer_case_right_on.png", _
                                                    "btn_answer_case_right_on.png")
                ElseIf examQuest.CaseList(i).Result = clsResult.ResultTypes.Miss Then
                    pcp.SetImageFiles("btn_answer_case_miss.png", _
                                                      "btn_answer_case_miss_on.png", _
                                                      "btn_answer_case_miss_on.png")
                Else
                    pcp.SetImageFiles("btn_answer_case_none.png", _
                                                      "btn_answer_case_none_on.png", _
                                                      "btn_answer_case_none_on.png")

                End If
            End If
            ' Panels are made visible only for existing cases; SetData never hides one.
            pcp.Visible = True
        Next

    End Sub

#End Region

#Region "イベント"

    Public Event UserCaseMouseUp As EventHandler


#End Region

#Region "イベントハンドラー"
    Private Sub pcpCase_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pcpCase1.MouseUp, pcpCase2.MouseUp, pcpCase3.MouseUp
        Me.QuestNoChecked = True
        RaiseEvent UserCaseMouseUp(sender, e)
    End Sub

#End Region

    Private Sub lblQuestNo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblQuestNo.MouseUp
        Me.QuestNoChecked = True
        pcpCase1.Checked = True
        ' A label click acts as a click on the first case, passing pcpCase1 as sender so handlers
        ' treat both clicks alike.
        RaiseEvent UserCaseMouseUp(pcpCase1, e)
    End Sub

    Private Sub lblQuestNo_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblQuestNo.MouseHover
        lblQuestNo.Image = _QuestNoHoverImage

    End Sub

    Private Sub lblQuestNo_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblQuestNo.MouseLeave
        If Not IsNothing(_QuestNoViewImage) Then
            lblQuestNo.Image = _QuestNoViewImage
        End If
    End Sub
End Class
