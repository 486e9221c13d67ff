' Gathers stateless Shared helpers for rounding, the clipboard, image files, directory copying,
' screen DPI, tooltips, window state and layout, and current-user registry values, with the Win32
' calls reached through clsWinApi. SetWindowState reads GetWindowState to skip redundant changes.
' CheckWindowRect compares a window with the regions named by ArrangePositionStyle. Most helpers
' turn failures into a neutral result such as Nothing, False, Normal or a zero Dpi rather than
' throwing.
Imports System.IO
Imports System.Security.Permissions
Imports Microsoft.Win32

''' <summary>
''' 各種共通関数
''' </summary>
''' <remarks></remarks>
Public Class clsCommon

#Region "◆数値処理関連"
    ''' <summary>
    ''' 指定桁で四捨五入する処理
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ToHalfAdjust(ByVal value As Double, Optional ByVal digits As Integer = 0) As Double
        ' base moves the digit to keep into the ones place; with digits 1, 1.25 becomes 12.5,
        ' adding 0.5 and flooring gives 13, and dividing back gives 1.3.
        Dim base As Double = Math.Pow(10, digits)
        If value > 0 Then
            Return Math.Floor(value * base + 0.5) / base
        Else
            ' Negative values mirror the positive rule, so halves round away from zero: -1.25 at
            ' one digit gives Ceiling(-13) / 10 = -1.3. Zero also takes this branch and stays
            ' zero.
            Return Math.Ceiling(value * base - 0.5) / base
        End If
    End Function
#End Region

    ''' <summary>
    ''' Returns True only when the open, empty and close calls all report nonzero success; any
    ''' exception gives False.
    ''' </summary>
    Public Shared Function ClipboadClear() As Boolean
        Dim rtnError As Integer
        ' Win2 is never assigned, so the open call receives a zero handle.
        Dim Win2 As IntPtr

        Try
            ' クリップボードをオープン
            rtnError = clsWinApi.OpenClipboard(Win2)

            ' クリップボードを空にする
            If rtnError Then rtnError = clsWinApi.EmptyClipboard()

            ' When opening or emptying fails, the close call still runs, but its return is ignored
            ' and the result stays False.
            If rtnError Then
                ' クリップボードをクローズ
                rtnError = clsWinApi.CloseClipboard()
            Else
                clsWinApi.CloseClipboard()
            End If

        Catch ex As Exception
            rtnError = 0
        End Try

        Return (rtnError <> 0)
    End Function

    ''' <summary>
    ''' ファイル名から画像を取得する
    ''' </summary>
    ''' <param name="fileName">ファイル名</param>
    ''' <returns>画像オブジェクト(取得不可の場合は、初期値）</returns>
    ''' <remarks>初期値（Nothing)の判定は、Is演算子を使用すること</remarks>
    Public Shared Function GetImageFromFile(ByVal fileName As String) As Image
        Dim filePath As String
        Dim img As Image = Nothing

        Try
            ' A Nothing name returns at once. Any other name is looked up in the images folder
            ' under the application base directory.
            If IsNothing(fileName) Then
                Return Nothing
            End If

            ' 画像の存在するフォルダ名
            filePath = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "images")

            '' 画像ファイルのフルパスを作成する
            filePath = Path.Combine(filePath, fileName)

            ' 画像があれば取得する
            If System.IO.File.Exists(filePath) Then
                ' Image.FromFile keeps the file open until the image is disposed, so the caller
                ' owns the returned image.
                img = Image.FromFile(filePath)
            Else
                img = Nothing
            End If
        Catch ex As Exception
            ' 何かしらエラーがあった場合は、Nothingを返す
            img = Nothing
        End Try

        Return img
    End Function

    ''' <summary>
    ''' ディレクトリのコピー
    ''' </summary>
    ''' <param name="sourceDirName">元フォルダ</param>
    ''' <param name="destDirName">複製先フォルダ</param>
    ''' <remarks>フォルダがない場合は生成する。</remarks>
    Public Shared Sub CopyDirectory(ByVal sourceDirName As String, ByVal destDirName As String)
        '' コピー元ディレクトリが存在しない場合、処理終了
        If Not System.IO.Directory.Exists(sourceDirName) Then
            ' A missing source ends quietly, and no destination is created.
            Exit Sub
        End If

        ' Attributes are copied only when the destination folder is created here; an existing
        ' destination keeps its own.
        If Not System.IO.Directory.Exists(destDirName) Then
            '' フォルダを生成する
            System.IO.Directory.CreateDirectory(destDirName)

            '' 属性をコピー
            System.IO.File.SetAttributes(destDirName, System.IO.File.GetAttributes(sourceDirName))
        End If

        '' コピー元のディレクトリにあるファイルをコピー
        Dim filePaths As String() = System.IO.Directory.GetFiles(sourceDirName)
        ' No exceptions are caught here, so a failed copy stops the walk partway and reaches the
        ' caller.
        For Each srcPathName As String In filePaths
            '' ファイル名を取得し、複写先のフォルダ上のファイル名を生成
            Dim fileName As String = System.IO.Path.GetFileName(srcPathName)
            ' A file with the same name in the destination is overwritten, and files that exist
            ' only in the destination are left alone.
            Dim destPathName As String = System.IO.Path.Combine(destDirName, fileName)

            '' ファイルをコピー(上書き)
            System.IO.File.Copy(srcPathName, destPathName, True)
        Next srcPathName

        '' コピー元のディレクトリにあるディレクトリについて再帰的に実行
        Dim dirPaths As String() = System.IO.Directory.GetDirectories(sourceDirName)
        ' Each subfolder is copied by recursion and gets its counterpart created through the
        ' branch above, so the whole tree is mirrored.
        For Each srcPathName As String In dirPaths
            '' ディレクト名を取得し、複写先のフォルダ上のパス名を生成
            Dim folderName As String = System.IO.Path.GetFileName(srcPathName)
            Dim destPathName As String = System.IO.Path.Combine(destDirName, folderName)

            '' 再起呼び出し
            CopyDirectory(srcPathName, destPathName)
        Next srcPathName
    End Sub

    ''' <summary>
    ''' DPI情報を取得する
    ''' </summary>
    ''' <returns>DPI情報</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDpi() As Dpi
        ' dpiInfo starts with both fields zero, and callers receive that when no device context is
        ' obtained.
        Dim dpiInfo As Dpi

        Dim dc As IntPtr
        Dim MdcHandle As IntPtr = New IntPtr(0)

        ' A zero window handle asks for the device context of the whole screen, and a zero result
        ' means failure.
        dc = clsWinApi.GetDC(MdcHandle)
        If dc <> MdcHandle Then
            dpiInfo.x = clsWinApi.GetDeviceCaps(dc, clsWinApi.DeviceCaps.LOGPIXELSX)
            dpiInfo.y = clsWinApi.GetDeviceCaps(dc, clsWinApi.DeviceCaps.LOGPIXELSY)

            ' The context is released with the same zero handle it was obtained with.
            clsWinApi.ReleaseDC(MdcHandle, dc)
        End If

        Return dpiInfo
    End Function

    ''' <summary>
    ''' ToolTipコントロールの最大幅を設定する
    ''' </summary>
    ''' <param name="toolTip">ToolTipコントロール</param>
    ''' <param name="width">最大幅</param>
    ''' <remarks></remarks>
    Public Shared Sub SetMaxToolTipWidth(ByVal toolTip As ToolTip, ByVal width As Integer)
        Dim hwnd As IntPtr

        ' ToolTip exposes no public Handle, so the non-public property is read by reflection.
        ' Mono's ToolTip has none: there the width is left as it is.
        Dim handle As Reflection.PropertyInfo = GetType(ToolTip).GetProperty("Handle", _
            Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If handle Is Nothing Then Return
        ' hwnd is the native tooltip window that the maximum-width message, in pixels, is sent to.
        hwnd = CType(handle.GetValue(toolTip, Nothing), IntPtr)

        '最大幅を指定する (TTM_SETMAXTIPWIDTH)
        clsWinApi.SendMessage(hwnd, clsWinApi.SendMessages.TTM_SETMAXTIPWIDTH, 0, width)
    End Sub

    ''' <summary>
    ''' ウィンドウの状態を取得する
    ''' </summary>
    ''' <param name="hWnd">ウィンドウハンドル</param>
    ''' <returns>ウィンドウの状態</returns>
    ''' <remarks></remarks>
    Public Shared Function GetWindowState(ByVal hWnd As IntPtr) As FormWindowState
        Dim plmt As clsWinApi.WINDOWPLACEMENT

        ' An invalid handle and a failed placement call both report Normal, so callers cannot tell
        ' them from a normal window.
        If clsWinApi.IsWindow(hWnd) = 0 Then
            ' ウィンドウハンドルが正しくない
            Return FormWindowState.Normal
        End If

        ' The structure's length field must hold its size before the placement call, as the Win32
        ' placement API requires.
        plmt.length = Len(plmt)
        ' ウィンドウプレースメントを取得する
        If clsWinApi.GetWindowPlacement(hWnd, plmt) = 0 Then
            ' ウィンドウプレースメントが取得できないため異常終了
            Return FormWindowState.Normal
        End If

        ' Only these three exact show commands are mapped; any other showCmd value falls through
        ' to Normal.
        Select Case plmt.showCmd
            Case clsWinApi.ShowWindowStatuses.SW_SHOWMAXIMIZED
                '最大表示する
                Return FormWindowState.Maximized

            Case clsWinApi.ShowWindowStatuses.SW_SHOWMINIMIZED
                '最小表示する
                Return FormWindowState.Minimized
            Case clsWinApi.ShowWindowStatuses.SW_SHOWNORMAL
                Return FormWindowState.Normal
        End Select

        Return FormWindowState.Normal
    End Function

    ''' <summary>
    ''' ウィンドウの状態を設定する
    ''' </summary>
    ''' <param name="hWnd">ウィンドウハンドル</param>
    ''' <param name="state">設定する状態</param>
    ''' <remarks></remarks>
    Public Shared Sub SetWindowState(ByVal hWnd As IntPtr, ByVal state As FormWindowState)
        Dim showStatus As clsWinApi.ShowWindowStatuses = clsWinApi.ShowWindowStatuses.SW_SHOWNORMAL

        If clsWinApi.IsWindow(hWnd) = 0 Then
            Exit Sub
        End If

        ' ウィンドウステータスを設定する方法を変換
        Select Case state
            Case FormWindowState.Maximized
                ' 最大化して表示する
                showStatus = clsWinApi.ShowWindowStatuses.SW_SHOWMAXIMIZED

            Case FormWindowState.Minimized
                ' 最小化して表示する
                showStatus = clsWinApi.ShowWindowStatuses.SW_SHOWMINIMIZED

            Case Else
                ' 標準ウィンドウに設定する
                showStatus = clsWinApi.ShowWindowStatuses.SW_SHOWNORMAL

        End Select


        ' ShowWindow runs only when the state read back differs, so asking for the current state
        ' does nothing. Because unmapped show commands read as Normal, a Normal request leaves
        ' such windows unchanged.
        Dim prevState As FormWindowState = GetWindowState(hWnd)
        If state = prevState Then
            Return
        End If

        ' ウィンドウの表示の設定
        clsWinApi.ShowWindow(hWnd, showStatus)
    End Sub

    ''' <summary>
    ''' ウィンドウの状態が指定の状態になっているか判断する
    ''' </summary>
    ''' <param name="hWnd">確認するウィンドウのウィンドウハンドル</param>
    ''' <param name="baseRect">比較対象の矩形</param>
    ''' <param name="position">比較の種類</param>
    ''' <returns>チェック不可能（完了）の場合は、true. 不一致の場合は、false</returns>
    ''' <remarks></remarks>
    Public Shared Function CheckWindowRect(ByVal hWnd As IntPtr, _
                                           ByVal baseRect As Rectangle, _
                                           ByVal position As ArrangePositionStyle) As Boolean
        ' result starts False, so a position outside the enum reports a normal window as
        ' mismatched.
        Dim result As Boolean = False

        Dim rect As clsWinApi.RECT
        Dim wdp As clsWinApi.WINDOWPLACEMENT

        ' A zero handle, a failed placement call and a failed rectangle read all return True,
        ' meaning the window cannot be checked, and they skip the restore below.
        If hWnd = IntPtr.Zero Then
            Return True
        End If

        wdp.length = Len(wdp)

        ' ウィンドウプレースメント情報を取得する
        If clsWinApi.GetWindowPlacement(hWnd, wdp) = 0 Then
            Return True
        End If

        ' Only a window in the normal show state is measured; every other state counts as a
        ' mismatch.
        Select Case wdp.showCmd
            Case clsWinApi.ShowWindowStatuses.SW_SHOWNORMAL
                ' ウィンドウの矩形を取得する
                If clsWinApi.GetWindowRect(hWnd, rect) = 0 Then
                    Return True
                End If

                ' ウィンドウの大きさをチェックする
                Select Case position
                    ' Full expects the window to cover baseRect exactly; the right and bottom
                    ' edges become width and height before the comparison.
                    Case ArrangePositionStyle.Full
                        If rect.Left <> baseRect.X Or _
                           rect.Top <> baseRect.Y Or _
                           rect.Right - rect.Left <> baseRect.Width Or _
                           rect.Bottom - rect.Top <> baseRect.Height Then

                            result = False
                        Else
                            result = True
                        End If

                    Case ArrangePositionStyle.HorizontalTop
                        If rect.Left <> baseRect.X Or _
                           rect.Top <> baseRect.Y Or _
                           rect.Right - rect.Left <> baseRect.Width Or _
                           rect.Bottom - rect.Top <> baseRect.Height / 2 Then

                            result = False
                        Else
                            result = True
                        End If

                    ' With baseRect at 0,0 and 1920 by 1080, HorizontalBottom expects top 540 and
                    ' height 540. The / operator divides as Double, so integer edges can match
                    ' only when the height is even; an odd 1081 gives 540.5.
                    Case ArrangePositionStyle.HorizontalBottom
                        If rect.Left <> baseRect.X Or _
                           rect.Top <> baseRect.Y + baseRect.Height / 2 Or _
                           rect.Right - rect.Left <> baseRect.Width Or _
                           rect.Bottom - rect.Top <> baseRect.Height / 2 Then

                            result = False
                        Else
                            result = True
                        End If

                    ' VerticalLeft keeps the origin and height at half the width. VerticalRight
                    ' shifts the left edge by that half, so a width of 1920 gives left 960 and
                    ' width 960.
                    Case ArrangePositionStyle.VerticalLeft
                        If rect.Left <> baseRect.X Or _
                           rect.Top <> baseRect.Y Or _
                           rect.Right - rect.Left <> baseRect.Width / 2 Or _
                           rect.Bottom - rect.Top <> baseRect.Height Then

                            result = False
                        Else
                            result = True
                        End If


                    Case ArrangePositionStyle.VerticalRight
                        If rect.Left <> baseRect.X + baseRect.Width / 2 Or _
                           rect.Top <> baseRect.Y Or _
                           rect.Right - rect.Left <> baseRect.Width / 2 Or _
                           rect.Bottom - rect.Top <> baseRect.Height Then

                            result = False
                        Else
                            result = True
                        End If


                End Select

            Case Else
                '最大化・最小化のウィンドウ状態なら、補正が必要
                result = False
        End Select

        ' On a mismatch for any half position, the window is shown at its normal size without
        ' taking focus, so a maximized or minimized window is restored before arranging. A
        ' mismatch for Full is returned without this change.
        If Not result And position <> ArrangePositionStyle.Full Then
            ' ウィンドウをノーマルな大きさにする
            clsWinApi.ShowWindow(hWnd, clsWinApi.ShowWindowStatuses.SW_SHOWNOACTIVATE)
        End If

        Return result

    End Function

    ''' <summary>
    ''' Reads from the current user's hive. A missing key or any error gives Nothing, and an opened
    ''' key is closed in Finally.
    ''' </summary>
    Public Shared Function GetRegValue(ByVal key As String, ByVal name As String) As Object
        Dim value As Object = Nothing
        Dim regWork As RegistryKey = Nothing

        Try
            regWork = Registry.CurrentUser.OpenSubKey(key)
            If Not IsNothing(regWork) Then
                value = regWork.GetValue(name)
            End If
        Catch ex As Exception
            value = Nothing
        Finally
            If Not IsNothing(regWork) Then
                regWork.Close()
            End If
        End Try

        Return value
    End Function

    Public Shared Function SetRegValue(ByVal key As String, ByVal name As String, ByVal value As Object, _
                                           Optional ByVal valueKind As RegistryValueKind = RegistryValueKind.String) As Boolean
        Dim result As Boolean = False
        Dim regWork As RegistryKey = Nothing

        Try
            ' The key is opened writable but never created, so a missing key returns False without
            ' writing anything; valueKind defaults to String.
            regWork = Registry.CurrentUser.OpenSubKey(key, True)
            If Not IsNothing(regWork) Then
                regWork.SetValue(name, value, valueKind)
                result = True
            End If
        Catch ex As Exception
            result = False
        Finally
            If Not IsNothing(regWork) Then
                regWork.Close()
            End If
        End Try

        Return result
    End Function

    Public Shared Function DeleteRegValue(ByVal key As String, ByVal name As String) As Boolean
        Dim result As Boolean = False
        Dim regWork As RegistryKey = Nothing

        Try
            regWork = Registry.CurrentUser.OpenSubKey(key, True)
            If Not IsNothing(regWork) Then
                ' DeleteValue throws when the name does not exist, and the Catch turns that into
                ' False.
                regWork.DeleteValue(name)
                result = True
            End If
        Catch ex As Exception
            result = False
        Finally
            If Not IsNothing(regWork) Then
                regWork.Close()
            End If
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Numbers the layouts CheckWindowRect tests: the whole base rectangle or its top, bottom, left
    ''' or right half.
    ''' </summary>
    Public Enum ArrangePositionStyle As Integer
        Full = 1            ' full size window position
        HorizontalTop = 2   ' horizontal window top position (small size.)
        HorizontalBottom = 3
        VerticalLeft = 4
        VerticalRight = 5
    End Enum

    ''' <summary>
    ''' Holds the horizontal and vertical pixels per logical inch from GetDpi; both are zero when no
    ''' device context was obtained.
    ''' </summary>
    Public Structure Dpi
        Public x As Single
        Public y As Single
    End Structure

End Class
