''' <summary>
''' Displays one row of the exam history. SetData fills the row from a clsHistory.clsData record: it
''' tints the row by its position, shows the start date and draws the rate as a bar graph. The
''' record's StartDate string is kept as the key that XmlIndex exposes and that deletion passes to
''' clsHistory.DeleteExamXml. The result button raises UserResultClick straight away. The delete
''' button first asks for confirmation, deletes the stored exam and then raises UserDeleteClick.
''' SetData has to run before a delete, because the key is unset until then.
''' </summary>
Public Class ucResultExam

    ''' <summary>
    ''' Holds the record's StartDate text unchanged, so it matches what clsHistory uses to find the
    ''' exam.
    ''' </summary>
    Private _XmlIndex As String

    '---------------------------------------------------------------------------
    '   プロパティ
    '---------------------------------------------------------------------------

    Public ReadOnly Property XmlIndex As String
        Get
            Return _XmlIndex
        End Get
    End Property

    '---------------------------------------------------------------------------
    '   イベントハンドラ
    '---------------------------------------------------------------------------

    Public Event UserResultClick As EventHandler
    Public Event UserDeleteClick As EventHandler

    '---------------------------------------------------------------------------
    '   コンストラクタ
    '---------------------------------------------------------------------------

    Public Sub New()
        Me.InitializeComponent()

        Me.pbpResult.SetImageFiles("btn_to_history_detail.png", False)
        Me.pbpDelete.SetImageFiles("btn_history_delete.png", False)

    End Sub

    '---------------------------------------------------------------------------
    '   データセットメソッド
    '---------------------------------------------------------------------------

    Public Sub SetData(viewIndex As Integer, data As clsHistory.clsData)
        Dim back_col As Color

        ' This alternates row shading. For example, viewIndex 0 and 2 get (218,227,244) and
        ' viewIndex 1 gets (234,241,251).
        If (viewIndex Mod 2) = 0 Then
            back_col = Color.FromArgb(218, 227, 244)
        Else
            back_col = Color.FromArgb(234, 241, 251)
        End If

        Me.BackColor = back_col

        Me.lblExamNo.BackColor = back_col
        Me.lblCount.BackColor = back_col
        Me.lblStartDate.BackColor = back_col

        ' The border labels keep one fixed opaque color whatever the row parity.
        Me.lblUnder.BackColor = Color.FromArgb(&HFF90B2F2)
        Me.lblLeft.BackColor = Color.FromArgb(&HFF90B2F2)
        Me.lblRight.BackColor = Color.FromArgb(&HFF90B2F2)

        Me._XmlIndex = data.StartDate

        ' CDate must be able to parse StartDate. If it can't, this throws InvalidCastException
        ' before the graph is drawn.
        Me.lblStartDate.Text = CDate(data.StartDate).ToString("yyyy.MM.dd")

        ' A new graph object draws into picRate on each call. The ten digit images are passed in
        ' value order 0 to 9, followed by one extra image.
        Dim bargraph = New clsBarGraph(Me.picRate)
        bargraph.BackgroundColor = Color.FromArgb(255, 222, 171)
        bargraph.GridColor = Color.FromArgb(253, 154, 0)
        bargraph.BarTexture = clsCommon.GetImageFromFile("bg_graph_large.png")
        bargraph.SetNumberImageList(New Image() {
                clsCommon.GetImageFromFile("img_num0.png"),
                clsCommon.GetImageFromFile("img_num1.png"),
                clsCommon.GetImageFromFile("img_num2.png"),
                clsCommon.GetImageFromFile("img_num3.png"),
                clsCommon.GetImageFromFile("img_num4.png"),
                clsCommon.GetImageFromFile("img_num5.png"),
                clsCommon.GetImageFromFile("img_num6.png"),
                clsCommon.GetImageFromFile("img_num7.png"),
                clsCommon.GetImageFromFile("img_num8.png"),
                clsCommon.GetImageFromFile("img_num9.png")
                }, clsCommon.GetImageFromFile("img_nump.png"))
        bargraph.WriteGraph(data.Rate)

    End Sub

    Private Sub pbpResult_Click(sender As Object, e As System.EventArgs) Handles pbpResult.Click

        ' Passes Me as sender so the handler can tell which row was clicked.
        RaiseEvent UserResultClick(Me, e)

    End Sub
    Private Sub pbpDelete_Click(sender As Object, e As System.EventArgs) Handles pbpDelete.Click

        If dlgMessage.ShowDialog("この試験履歴を削除しますか？" & vbCrLf & _
                 "一旦削除すると、復元することはできません。",
                 MessageBoxButtons.YesNo,
                 MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then


            Me.Cursor = Cursors.WaitCursor
            ' The stored exam is deleted before the event is raised, so listeners see it already
            ' gone.
            clsHistory.DeleteExamXml(Me._XmlIndex)
            RaiseEvent UserDeleteClick(Me, e)
            Me.Cursor = Cursors.Default

        End If

    End Sub

End Class
