''' <summary>
''' This program's own values for the members that clsMosBase leaves to the product: names, the
''' disc label, the standards, the office program it drives and where its files live.
''' </summary>
Public Class clsMos
    Inherits clsMosBase

    ''' <summary>
    ''' アプリケーション名
    ''' </summary>
    Public Shared ReadOnly AppConstName As String = "Word 2010 模擬試験プログラム"

    ''' <summary>
    ''' 試験科目名(Officeアプリケーション名)
    ''' </summary>
    Public Shared ReadOnly TextName As String = "Word 2010"

    ''' <summary>
    ''' 試験レベル名
    ''' </summary>
    Public Shared ReadOnly LevelName As String = "スペシャリスト"

    Public Shared ReadOnly VersionCode As String = "Version 1.0.0"

    ''' <summary>
    ''' 製品CD-ROMのボリュームラベル
    ''' </summary>
    Public Shared ReadOnly CdRomVolumeLabel As String = "WD2010EXAM"

    ''' <summary>
    ''' 出題範囲(スタンダード)。Index i is standard No i + 1, as in text.xml.
    ''' </summary>
    Public Shared ReadOnly StandardList As String() = { _
        "文書の共有と保守", _
        "コンテンツの書式設定", _
        "ページ レイアウトと再利用可能なコンテンツの適用", _
        "図やグラフィックスの挿入", _
        "文書の校閲", _
        "参考資料とハイパーリンクの適用", _
        "差し込み印刷の実行"}

    ''' <summary>
    ''' ランダム試験でスタンダードごとに出題する問題数 (合計25問)
    ''' </summary>
    Public Shared ReadOnly ExamRandomQuestQtyList As Integer() = {4, 5, 4, 4, 2, 3, 3}

    ''' <summary>
    ''' XPath で使う名前空間 (接頭辞, URI)
    ''' </summary>
    Public Shared ReadOnly XmlNamespaceList As String()() = { _
        New String() {"a", "http://schemas.openxmlformats.org/drawingml/2006/main"}, _
        New String() {"a14", "http://schemas.microsoft.com/office/drawing/2010/main"}, _
        New String() {"mc", "http://schemas.openxmlformats.org/markup-compatibility/2006"}, _
        New String() {"pic", "http://schemas.openxmlformats.org/drawingml/2006/picture"}, _
        New String() {"pkg", "http://schemas.microsoft.com/office/2006/xmlPackage"}, _
        New String() {"r", "http://schemas.openxmlformats.org/officeDocument/2006/relationships"}, _
        New String() {"v", "urn:schemas-microsoft-com:vml"}, _
        New String() {"w", "http://schemas.openxmlformats.org/wordprocessingml/2006/main"}, _
        New String() {"wp", "http://schemas.openxmlformats.org/drawingml/2006/wordprocessingDrawing"}, _
        New String() {"wps", "http://schemas.microsoft.com/office/word/2010/wordprocessingShape"}}

    ''' <summary>
    ''' Officeアプリケーションの実行ファイル名
    ''' </summary>
    Public Shared ReadOnly OfficeFileName As String = "WINWORD.EXE"

    Public Shared ReadOnly OfficeInstallRootKey As String = "SOFTWARE\Microsoft\Office\14.0\Word\InstallRoot"

    ''' <summary>
    ''' Officeのメインウィンドウのクラス名とタイトルに含まれる文字列
    ''' </summary>
    Public Shared ReadOnly WindowClassName As String = "OpusApp"
    Public Shared ReadOnly InnerWindowTitle As String = " - Microsoft Word"

    ''' <summary>
    ''' 採点履歴フォルダ名 (ApplicationData の下)
    ''' </summary>
    Public Shared ReadOnly HistoryFolderName As String = "Word2010Exam"

    ''' <summary>
    ''' 学習用フォルダ名 (マイ ドキュメントの下)
    ''' </summary>
    Public Shared ReadOnly _StudyFolderName As String = "Word2010模擬試験"

    ''' <summary>
    ''' アイコンのリソース名
    ''' </summary>
    Public Shared ReadOnly _IconName As String = "MOS2010.app.ico"

    Public Shared Function GetOfficeType() As Type
        Return GetType(clsWordWindow)
    End Function

End Class
