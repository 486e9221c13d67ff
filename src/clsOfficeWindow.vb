' Abstract base for hosting and controlling a separately running application's top-level window.
' Subclasses supply the handle, the launch and quit logic, and hooks that save and restore
' properties, while this class runs the shared sequence. OpenOffice clears the tracked handle
' lists, calls the before-open hook and launches through _OpenOffice. It then removes the Close
' system-menu item, saves the window's state and rectangle, resizes the window to DefRect and
' installs a closing handler. CloseOffice undoes these steps in reverse order, then quits and
' releases COM objects. Between the two, callers use RefreshWindowHandleList and FixWindowSize to
' collect extra windows by class and snap them back to DefRect, and _CanClose lets only
' CloseOffice's own close through.
Imports vb = Microsoft.VisualBasic
Imports Microsoft.Win32

Public MustInherit Class clsOfficeWindow

    '--------------------------------------
    '変数
    '--------------------------------------
    Public DefRect As Rectangle
    ''' <summary>
    ''' Read by _Closing to cancel close attempts. CloseOffice sets it True just before _Quit, and
    ''' it returns to False once one close passes or when OpenOffice succeeds.
    ''' </summary>
    Protected _CanClose As Boolean = False
    ''' <summary>
    ''' The last of the main or other windows that FixWindowSize found in the foreground. OpenOffice
    ''' resets it to zero, and SetForeground prefers it.
    ''' </summary>
    Protected _TopOfficeHwnd As IntPtr = IntPtr.Zero
    ''' <summary>
    ''' Handle lists filled by RefreshWindowHandleList. Dead entries are pruned on each refresh, and
    ''' all lists are cleared on open. The properties below return these same instances, so callers
    ''' see later changes.
    ''' </summary>
    Protected _OtherHwndList As New List(Of IntPtr)
    Protected _IeHwndList As New List(Of IntPtr)
    Protected _AcrobatHwndList As New List(Of IntPtr)
    Protected _XpsViewerHwndList As New List(Of IntPtr)
    Protected _HelpHwndList As New List(Of IntPtr)
    ''' <summary>
    ''' Captured by OpenOffice before the resize and written back by CloseOffice. The rectangle
    ''' keeps its earlier value if the read fails.
    ''' </summary>
    Private _EscWinState As Windows.Forms.FormWindowState
    Private _EscWinRect As Rectangle

    '--------------------------------------
    'プロパティ
    '--------------------------------------
    Public MustOverride ReadOnly Property Hwnd As IntPtr
    Public ReadOnly Property TopOfficeHwnd As IntPtr
        Get
            Return _TopOfficeHwnd
        End Get
    End Property
    Public ReadOnly Property OtherHwndList As List(Of System.IntPtr)
        Get
            Return _OtherHwndList
        End Get
    End Property
    Public ReadOnly Property IeHwndList As List(Of IntPtr)
        Get
            Return _IeHwndList
        End Get
    End Property
    Public ReadOnly Property AcrobatHwndList As List(Of IntPtr)
        Get
            Return _AcrobatHwndList
        End Get
    End Property
    Public ReadOnly Property XpsViewerHwndList As List(Of IntPtr)
        Get
            Return _XpsViewerHwndList
        End Get
    End Property
    Public ReadOnly Property HelpHwndList As List(Of IntPtr)
        Get
            Return _HelpHwndList
        End Get
    End Property
    ''' <summary>
    ''' No caching: every get queries the live show state of Hwnd through clsCommon.
    ''' </summary>
    Public Property WindowState As Windows.Forms.FormWindowState
        Get
            Return clsCommon.GetWindowState(Me.Hwnd)
        End Get
        Set(ByVal value As Windows.Forms.FormWindowState)
            clsCommon.SetWindowState(Me.Hwnd, value)
        End Set
    End Property
    Public Property Visible As Boolean
        Get
            ' Visibility comes from the placement's show command rather than a style bit, so any
            ' command other than SW_HIDE counts as visible. A dead handle or a failed call gives
            ' False.
            Dim win_place_ment As New clsWinApi.WINDOWPLACEMENT

            If clsWinApi.IsWindow(Me.Hwnd) Then
                Dim ret As System.Int32

                '構造体変数へのサイズを代入
                win_place_ment.length = vb.Len(win_place_ment)
                '指定ウィンドウの構造体変数win_place_mentに情報を格納
                ret = clsWinApi.GetWindowPlacement(Me.Hwnd, win_place_ment)
                ' GetWindowPlacement needs length set first. A zero return means failure and falls
                ' through to False.
                If ret Then
                    Return win_place_ment.showCmd <> clsWinApi.ShowWindowStatuses.SW_HIDE
                End If
            End If

            Return False
        End Get
        Set(ByVal value As Boolean)
            ' Ignored for a handle that is no longer a window.
            Dim cmdShow As clsWinApi.ShowWindowStatuses
            If clsWinApi.IsWindow(Me.Hwnd) Then
                If value Then
                    cmdShow = clsWinApi.ShowWindowStatuses.SW_SHOW
                Else
                    cmdShow = clsWinApi.ShowWindowStatuses.SW_HIDE
                End If
                clsWinApi.ShowWindow(Me.Hwnd, cmdShow)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Enabling or disabling the window blocks or restores user input to it. A dead handle is
    ''' ignored.
    ''' </summary>
    Public WriteOnly Property Enabled As Boolean
        Set(ByVal value As Boolean)
            If value Then
                If clsWinApi.IsWindow(Me.Hwnd) Then
                    clsWinApi.EnableWindow(Me.Hwnd, clsWinApi.APIBool.TRUE)
                End If
            Else
                If clsWinApi.IsWindow(Me.Hwnd) Then
                    clsWinApi.EnableWindow(Me.Hwnd, clsWinApi.APIBool.FALSE)
                End If
            End If
        End Set
    End Property

    '--------------------------------------
    'デフォルトコンストラクタ
    '--------------------------------------
    Protected Sub New()
    End Sub

    '--------------------------------------
    '関数
    '--------------------------------------
    Public Function IsInstall() As Boolean
        ' Tries the process's default registry view first. If the key is missing or the file is
        ' absent, it retries through the 64-bit view. Path is joined directly to OfficeFileName,
        ' so a match depends on the stored path ending with a separator.
        Dim reg As RegistryKey = Registry.LocalMachine.OpenSubKey( _
                            clsMos.OfficeInstallRootKey, False)
        Dim path As String

        'キーを取得する（32bit環境）
        If Not vb.IsNothing(reg) Then
            path = CStr(reg.GetValue("Path"))
            reg.Close()
            If System.IO.File.Exists(path & _
                                     clsMos.OfficeFileName) = True Then
                Return True
            End If
        End If

        'キーを取得する（64bit環境）
        path = clsRegistryWOW64_64Key. _
               RegGetValue(clsRegistryWOW64_64Key.HKeyConstants.HKEY_LOCAL_MACHINE,
                           clsMos.OfficeInstallRootKey, _
                           "Path", _
                           clsRegistryWOW64_64Key.RegTypeConstants.REG_SZ, _
                           "").ToString
        If System.IO.File.Exists(path & _
                                 clsMos.OfficeFileName) = True Then
            Return True
        End If

        Return False
    End Function

    Public Function OpenOffice(ByVal defaultFolderPath As String) As Boolean

        Try
            ' Reset first so handles from an earlier session are never reused.
            _TopOfficeHwnd = IntPtr.Zero
            _OtherHwndList.Clear()
            _IeHwndList.Clear()
            _AcrobatHwndList.Clear()
            _XpsViewerHwndList.Clear()
            _HelpHwndList.Clear()

            'オープン前のプロパティの制御
            _EscapePropertiesBeforeOpen()

            ' A failed launch returns before any window has been changed.
            If Not _OpenOffice() Then
                Return False
            End If

            'システムメニューを消していないとレイヤードウィンドウ中にクローズボックスを押されたときに
            '落ちることがある
            clsWinApi.RemoveMenu(clsWinApi.GetSystemMenu(Me.Hwnd, clsWinApi.APIBool.FALSE), clsWinApi.SystemMenuItems.SC_CLOSE, clsWinApi.enmSelectMenuMethod.MF_BYCOMMAND)

            '表示状態の保存
            Me._EscWinState = Me.WindowState
            ' The state is saved before Normal is forced, because the rectangle read next belongs
            ' to the restored window. CloseOffice reapplies the rectangle and then the state.
            Me.WindowState = Windows.Forms.FormWindowState.Normal

            'ウィンドウサイズの保存
            Dim rc As Rectangle = Me._GetWindowSize(Me.Hwnd)
            ' An all-zero Rectangle, which _GetWindowSize returns on failure, equals Nothing here,
            ' so a failed read keeps the earlier saved value.
            If rc <> Nothing Then
                Me._EscWinRect = rc
            End If

            '画面を指定サイズに合わせる
            Me._SetWindowSize(Me.Hwnd)

            'オープン後のプロパティの制御
            _EscapePropertiesAfterOpen()

            'ウィンドウがアクティブになったときのイベントを作成
            _AddClosingHandler()

        Catch ex As Exception
            ' Any exception abandons the open with False. Steps already done, such as the resize,
            ' stay in effect.
            Return False
        End Try

        ' Closing stays blocked for the new session, and the window is shown only after every step
        ' has succeeded.
        Me._CanClose = False
        Me.Visible = True
        Return True
    End Function
    Public Function CloseOffice() As Boolean

        ' A window that is already gone counts as closed, so the quit and release steps are
        ' skipped.
        If clsWinApi.IsWindow(Me.Hwnd) = False Then
            Return True
        End If

        ' The window is hidden before it is detached and moved, so the intermediate moves happen
        ' while it is not shown.
        Me.Visible = False

        '親を削除
        clsWinApi.SetParent(Me.Hwnd, IntPtr.Zero)

        ' Errors from the restore hook are swallowed, so the window is still put back and the
        ' application still quit.
        Try
            _RestoreProperties()
        Catch ex As Exception
        End Try

        'ウィンドウを元に戻す
        clsWinApi.SetWindowPos(Me.Hwnd, clsWinApi.SpecialWindowHandles.HWND_TOP, _EscWinRect.X, _EscWinRect.Y, _EscWinRect.Width, _EscWinRect.Height, clsWinApi.SetWindowPosFlags.SWP_NOACTIVATE Or clsWinApi.SetWindowPosFlags.SWP_NOZORDER)

        '表示状態の復元
        Me.WindowState = Me._EscWinState

        'ウィンドウの表示
        Me.Visible = True

        ' Set only now, so the closing handler lets exactly this quit through.
        Me._CanClose = True

        'Officeを終了させる
        _Quit()
        _Release()

        Try
            ' Forcing a collection and waiting for finalizers lets any remaining COM wrappers be
            ' finalized before the clipboard is cleared.
            GC.Collect()
            GC.WaitForPendingFinalizers()
        Catch ex As Exception
        End Try

        'クリップボードのクリア
        clsCommon.ClipboadClear()

        ' Returns True even when the restore hook failed.
        Return True

    End Function
    Public Overridable Sub SetForeground()
        ' Prefers the window last seen in the foreground and falls back to the main window.
        If clsWinApi.IsWindow(Me._TopOfficeHwnd) Then
            clsWinApi.SetForegroundWindow(Me._TopOfficeHwnd)
        ElseIf clsWinApi.IsWindow(Me.Hwnd) Then
            clsWinApi.SetForegroundWindow(Me.Hwnd)
        End If
    End Sub
    ''' <summary>
    ''' Converts edge coordinates to origin and size. For example, left 10, top 20, right 810,
    ''' bottom 620 gives X 10, Y 20, Width 800, Height 600. An invalid handle or a failed call
    ''' returns an all-zero Rectangle.
    ''' </summary>
    Protected Function _GetWindowSize(ByVal hWnd As IntPtr) As Rectangle

        Dim rc As New Rectangle
        Dim apiRc As clsWinApi.RECT

        If clsWinApi.IsWindow(hWnd) AndAlso _
           clsWinApi.GetWindowRect(hWnd, apiRc) Then
            rc.X = apiRc.Left
            rc.Y = apiRc.Top
            rc.Width = apiRc.Right - apiRc.Left
            rc.Height = apiRc.Bottom - apiRc.Top
        End If

        Return rc
    End Function
    ''' <summary>
    ''' Applies DefRect without activating the window. HWND_TOP has no effect because SWP_NOZORDER
    ''' keeps the current z-order.
    ''' </summary>
    Protected Sub _SetWindowSize(ByVal hWnd As IntPtr)
        If clsWinApi.IsWindow(hWnd) Then
            clsWinApi.SetWindowPos(hWnd, clsWinApi.SpecialWindowHandles.HWND_TOP, _
                                   Me.DefRect.X, Me.DefRect.Y, _
                                   Me.DefRect.Width, Me.DefRect.Height, _
                                   clsWinApi.SetWindowPosFlags.SWP_NOACTIVATE Or clsWinApi.SetWindowPosFlags.SWP_NOZORDER)
        End If

    End Sub

    ''' <summary>
    ''' Handler wired up by subclasses through _AddClosingHandler. It cancels every close while
    ''' _CanClose is False and uses up the flag when it lets one close through, so a later close is
    ''' blocked again.
    ''' </summary>
    Protected Sub _Closing(sender As Object, ByRef Cancel As Boolean)
        If Not Me._CanClose Then
            Cancel = True
        Else
            Me._CanClose = False
        End If
    End Sub

    'Zombi_Buster用
    Public Sub ZombiBuster()
        ' Kills lingering processes of the application's executable, then of a second fixed
        ' process name.
        _ZombiBuster(clsMos.OfficeFileName)
        _ZombiBuster("conime.exe")
    End Sub
    Private Shared Sub _ZombiBuster(ByVal processName As String)
        Dim i As Integer
        ' tryCount runs from 1 to 10, so the kill call runs at most ten times per name. The loop
        ' stops early as soon as the call returns 0.
        Dim tryCount As Short = 1

        Do
            i = clsVALVITIXUtil.VALVITIXUtilKillProcess(processName)
            If i = 0 Then
                Exit Do
            End If
            tryCount += CShort(1)
        Loop While tryCount <= 10
    End Sub

    Public MustOverride Function OpenFile(ByVal fileName As String) As Boolean
    Public MustOverride Function CloseFile() As Boolean
    Protected MustOverride Function _OpenOffice() As Boolean

    Public Sub RefreshWindowHandleList()

        ' Each call appends newly found top-level windows of one class. _AcrobatHwndList is
        ' refreshed with two class names, so both kinds collect in the same list. Only the first
        ' call filters by title.
        _RefreshWindowHandleList(Me._OtherHwndList, clsMos.WindowClassName, clsMos.InnerWindowTitle)
        _RefreshWindowHandleList(Me._IeHwndList, "IEFrame", Nothing)
        _RefreshWindowHandleList(Me._AcrobatHwndList, "AdobeAcrobat", Nothing)
        _RefreshWindowHandleList(Me._AcrobatHwndList, "AcrobatSDIWindow", Nothing)
        _RefreshWindowHandleList(Me._XpsViewerHwndList, "MUSHYBAR", Nothing)
        _RefreshWindowHandleList(Me._HelpHwndList, "CLViewServer12", Nothing)

    End Sub
    Public Sub FixWindowSize()

        Dim otherHwnd As IntPtr

        'メインウィンドウの制御
        Me._FixWindowSize(Me.Hwnd)
        ' The foreground window is checked against each handle in turn, so _TopOfficeHwnd ends on
        ' whichever one is foreground. If none is, the old value stays.
        If Me.Hwnd = clsWinApi.GetForegroundWindow Then
            Me._TopOfficeHwnd = Me.Hwnd
        End If

        '別手法で開かれたウィンドウの制御
        For Each otherHwnd In Me._OtherHwndList
            Me._FixWindowSize(otherHwnd)

            If otherHwnd = clsWinApi.GetForegroundWindow Then
                Me._TopOfficeHwnd = otherHwnd
            End If
        Next otherHwnd

    End Sub
    Private Sub _FixWindowSize(ByVal handle As IntPtr)

        Dim rc As Rectangle
        If clsWinApi.IsWindow(handle) Then
            ' Maximized and minimized windows are first restored to normal so that SetWindowPos
            ' sizes the restored rectangle. A normal window is moved only when its position or
            ' size differs from DefRect.
            Select Case clsCommon.GetWindowState(handle)
                Case Windows.Forms.FormWindowState.Maximized
                    clsWinApi.ShowWindow(handle, clsWinApi.ShowWindowStatuses.SW_SHOWNORMAL)
                    _SetWindowSize(handle)
                Case Windows.Forms.FormWindowState.Minimized
                    clsWinApi.ShowWindow(handle, clsWinApi.ShowWindowStatuses.SW_SHOWNORMAL)
                    _SetWindowSize(handle)
                Case Windows.Forms.FormWindowState.Normal
                    rc = _GetWindowSize(handle)
                    ' An empty rectangle means the read failed, so the window is left alone.
                    If rc <> Nothing AndAlso _
                      ((rc.Left <> Me.DefRect.Left) Or (rc.Top <> Me.DefRect.Top) Or (rc.Width <> Me.DefRect.Width) Or (rc.Height <> Me.DefRect.Height)) Then
                        'メインウィンドウをデフォルトサイズに戻す
                        _SetWindowSize(handle)
                    End If
                Case Else
            End Select
        End If

    End Sub

    Public Overridable Function GetDialogBox() As IntPtr
        Dim processId As Integer

        ' Looks for a dialog on the main window's thread: first a standard dialog, then a
        ' NUIDialog window. Returns zero if neither is found, if the window is gone, or if an
        ' exception occurs.
        If clsWinApi.IsWindow(Me.Hwnd) Then
            Try
                Dim dlgHwnd As Integer
                Dim threadId As Integer = clsWinApi.GetWindowThreadProcessId(Me.Hwnd, processId)
                ' A zero thread ID means the lookup failed, for example because the handle became
                ' invalid.
                If threadId = 0 Then
                    Return IntPtr.Zero
                End If

                threadId = clsWinApi.GetWindowThreadProcessId(Me.Hwnd, processId)
                If threadId = 0 Then
                    Return IntPtr.Zero
                End If

                'ダイアログボックスを探す
                dlgHwnd = 0
                ' The callback writes the handle into dlgHwnd by reference and returns 0 to stop
                ' the enumeration, so only the first match in enumeration order is reported.
                clsWinApi.EnumThreadWindows(threadId, AddressOf _EnumThreadSubProc, dlgHwnd)
                If dlgHwnd <> 0 Then
                    Return CType(dlgHwnd, IntPtr)
                End If

                'Office独自のダイアログボックスを探す
                dlgHwnd = 0
                clsWinApi.EnumThreadWindows(threadId, AddressOf _EnumThreadSubOfficeDialogBox, dlgHwnd)
                If dlgHwnd <> 0 Then
                    Return CType(dlgHwnd, IntPtr)
                End If
            Catch ex As Exception
            End Try
        End If

        Return IntPtr.Zero
    End Function
    Protected MustOverride Sub _Quit()

    Protected MustOverride Sub _EscapePropertiesBeforeOpen()
    Protected MustOverride Sub _EscapePropertiesAfterOpen()
    Protected MustOverride Sub _RestoreProperties()
    Protected MustOverride Sub _AddClosingHandler()
    Protected MustOverride Function _Release() As Integer
    ''' <summary>
    ''' Calls ReleaseComObject repeatedly, sleeping 100 ms between calls, until the returned
    ''' reference count reaches zero. The function's own name holds that count, so the result is the
    ''' last count seen: 0 after a full release, or 0 if the first call throws.
    ''' </summary>
    Protected Function _Release(ByVal o As Object) As Integer

        Try
            Do
                _Release = System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
                ' The Integer count is used as a condition, so any nonzero count means another
                ' pass.
                If _Release Then
                    System.Threading.Thread.Sleep(100)
                End If

            Loop While _Release

        Catch ex As Exception

        Finally
            o = Nothing

        End Try

    End Function
    ''' <summary>
    ''' Prunes dead handles, then walks every top-level window of className and appends each handle
    ''' that is neither the main window nor already listed. When innerTitle is given, a window is
    ''' added only if its title contains it. Existing entries keep their order.
    ''' </summary>
    Protected Sub _RefreshWindowHandleList(ByVal handleList As List(Of IntPtr), ByVal className As String, ByVal innerTitle As String)
        Dim i As Integer
        Dim isExist As Boolean
        Dim hWnd As IntPtr
        Dim eachHWnd As IntPtr
        Dim eachTitle As String

        'ウィンドウが存在しているものを残す
        For i = handleList.Count - 1 To 0 Step -1
            If clsWinApi.IsWindow(handleList(i)) = 0 Then
                handleList.RemoveAt(i)
            End If
        Next i

        '枝葉がついていない（メニューが出ていない）ウィンドウを抽出する
        hWnd = IntPtr.Zero
        ' The buffer length is passed to GetWindowText, so titles longer than 256 characters are
        ' cut short.
        eachTitle = vb.Space(256)
        Do
            ' Passing the previous handle as the start point continues the walk after it, and a
            ' zero result ends it.
            hWnd = clsWinApi.FindWindowEx(IntPtr.Zero, hWnd, className, vbNullString)
            If hWnd = IntPtr.Zero Then
                Exit Do
            End If

            '既知でない場合
            'windows.Handle.Equalsは性能微妙
            isExist = Me.Hwnd = hWnd
            If Not isExist Then
                For Each eachHWnd In handleList
                    If eachHWnd = hWnd Then
                        isExist = True
                        Exit For
                    End If
                Next eachHWnd
            End If

            If isExist = False Then
                If vb.IsNothing(innerTitle) Then
                    handleList.Add(hWnd)
                Else
                    clsWinApi.GetWindowText(hWnd, eachTitle, vb.Len(eachTitle))
                    If eachTitle.IndexOf(innerTitle) >= 0 Then
                        handleList.Add(hWnd)
                    End If
                End If
            End If

        Loop While True

    End Sub

    ''' <summary>
    ''' EnumThreadWindows callback. It matches the standard dialog class #32770 when the title is
    ''' not empty, stores the handle in lngPrm and returns 0 to stop; returning 1 continues. The
    ''' class name is compared only up to its first null character.
    ''' </summary>
    Protected Function _EnumThreadSubProc(ByVal hWnd As IntPtr, ByRef lngPrm As Integer) As Integer
        Dim ret As Integer
        Dim className As String = vb.Space(128)
        Dim windowText As String = vb.Space(516)

        ret = clsWinApi.GetClassName(hWnd, className, vb.Len(className))
        If className.Substring(0, vb.InStr(className, vbNullChar) - 1) = "#32770" Then
            ret = clsWinApi.GetWindowText(hWnd, windowText, vb.Len(windowText))
            If windowText.Substring(0, 1) <> vbNullChar Then
                lngPrm = CInt(hWnd)
                Return 0
            End If
        End If

        Return 1
    End Function
    ''' <summary>
    ''' Same test as _EnumThreadSubProc, plus an immediate match on the second class name regardless
    ''' of its title.
    ''' </summary>
    Protected Function _EnumThreadSubProcIE(ByVal hWnd As IntPtr, ByRef lngPrm As Integer) As Integer
        Dim ret As Integer
        Dim className As String = vb.Space(128)
        Dim windowText As String = vb.Space(516)

        ret = clsWinApi.GetClassName(hWnd, className, vb.Len(className))
        If className.Substring(0, vb.InStr(className, vbNullChar) - 1) = "#32770" Then
            ret = clsWinApi.GetWindowText(hWnd, windowText, vb.Len(windowText))
            If windowText.Substring(0, 1) <> vbNullChar Then
                lngPrm = CInt(hWnd)
                Return 0
            End If
        ElseIf className.Substring(0, vb.InStr(className, vbNullChar) - 1) = "Internet Explorer_TridentDlgFrame" Then
            lngPrm = CInt(hWnd)
            Return 0
        End If

        Return 1
    End Function
    ''' <summary>
    ''' Matches NUIDialog windows. The title is cut at its first null character, and a window is
    ''' skipped when the title exactly equals an entry of excludeTitles. The first window not
    ''' skipped is stored, and the enumeration stops.
    ''' </summary>
    Protected Function _EnumThreadSubOfficeDialogBox(ByVal hWnd As IntPtr, ByRef lngPrm As Integer) As Integer
        Dim ret As Integer
        Dim className As String = vb.Space(128)
        Dim windowText As String = vb.Space(516)

        ret = clsWinApi.GetClassName(hWnd, className, vb.Len(className))
        If className.Substring(0, vb.InStr(className, vbNullChar) - 1) = "NUIDialog" Then
            ret = clsWinApi.GetWindowText(hWnd, windowText, vb.Len(windowText))

            '除外するウィンドウタイトル
            Dim isExclude As Boolean
            Dim excludeTitles As String()
            Dim title As String = windowText.Substring(0, windowText.IndexOf(ChrW(0)))
            excludeTitles = New String() {"ここに文字を入力してください"}
            isExclude = False
            For Each excludeTitle As String In excludeTitles
                If excludeTitle = title Then
                    isExclude = True
                    Exit For
                End If
            Next

            If Not isExclude Then
                lngPrm = CInt(hWnd)
                Return 0
            End If
        End If

        Return 1
    End Function
    ''' <summary>
    ''' Finds a top-level window by class and title and returns it only if it is visible and belongs
    ''' to parentProcessId; otherwise it returns zero. A failed lookup yields a zero handle, which
    ''' is never visible, so it falls through to zero.
    ''' </summary>
    Protected Function _GetDialogBox(ByVal className As String, ByVal windowName As String, ByVal parentProcessId As Integer) As IntPtr
        Dim hWnd As IntPtr = clsWinApi.FindWindow(className, windowName)
        Dim processId As Integer

        If clsWinApi.IsWindowVisible(hWnd) Then
            Dim threadId As Integer = clsWinApi.GetWindowThreadProcessId(hWnd, processId)
            If processId = parentProcessId Then
                Return hWnd
            End If
        End If

        Return IntPtr.Zero
    End Function

End Class
