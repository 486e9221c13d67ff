Option Strict On

Imports System.Runtime.InteropServices

''' <summary>
'''   Windows APIを扱うクラス.
''' </summary>
Public Class clsWinApi

    '------------------------------------------------------------
    ' Win32APIの宣言
    '------------------------------------------------------------

    ''' <summary>
    ''' ウィンドウの表示状態を取得する関数
    ''' </summary>
    ''' <param name="hWnd">ウィンドウのハンドル</param>
    ''' <param name="lpwndpl">WINDOWPLACEMENT構造体を受け取る変数へのポインタ</param>
    ''' <returns>関数が成功すると、-1以外の値が返り、失敗すると-1が返ります．</returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function GetWindowPlacement(hWnd As IntPtr, ByRef lpwndpl As WINDOWPLACEMENT) As Integer
    End Function

    ''' <summary>
    ''' ウィンドウの表示状態を設定する関数(16ビット)
    ''' </summary>
    ''' <param name="hWnd">ウィンドウのハンドル</param>
    ''' <param name="nCmdShow">Enumのshow windowの値</param>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function ShowWindow(hWnd As IntPtr, nCmdShow As ShowWindowStatuses) As Integer
    End Function

    ''' <summary>
    '''  指定されたウィンドウのスレッドが作成したメッセージをメッセージキューにポストする APIを呼び出す公開メソッド
    ''' </summary>
    ''' <param name="hWnd"> ウィンドウが作成したスレッドに関連するメッセージキュー内にメッセージがポストされるウィンドウのハンドルを指定します。
    ''' このパラメータがHWND_BROADCASTにセットされているときには、メッセージは作成されたトップレベルの重複していない、
    ''' 子ではないオーバーラップしたウィンドウを含む、システム中のすべてのウィンドウにポストされます。</param>
    ''' <param name="wMsg">ポストされるメッセージを指定します。</param>
    ''' <param name="wParam">メッセージの付加情報を指定します。</param>
    ''' <param name="lParam">メッセージの付加情報を指定します。</param>
    ''' <returns> 関数が成功すると、ゼロ以外の値が返り、すべてのメッセージが成功してポストされたならば、すべてがポストされたポストメッセージの数を返します。
    ''' 関数が失敗すると、ゼロが返ります。拡張エラー情報を得るには、GetLastError関数を呼び出してください。</returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function PostMessage(hWnd As IntPtr, wMsg As Integer, wParam As Integer, lParam As Integer) As Integer
    End Function

    ''' <summary>
    ''' 指定されたウィンドウのウィンドウプロシージャを呼び出す
    ''' </summary>
    ''' <param name="hWnd">ウィンドウのハンドル</param>
    ''' <param name="wMsg">メッセージを指定する</param>
    ''' <param name="wParam">追加の情報を指定する</param>
    ''' <param name="lParam">追加の情報を指定する</param>
    ''' <returns>成功すると: 0以外の値を返します．失敗すると:	0が返されます</returns>
    ''' <remarks> OpenOffice.orgのバージョンをチェックするメソッドから呼び出されます.</remarks>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function SendMessage(hWnd As IntPtr, wMsg As UInteger, wParam As Integer, lParam As Integer) As Integer
    End Function

    ''' <summary>
    ''' ディスプレイのフォント倍率を取得する
    ''' </summary>
    ''' <param name="hdc">デバイスコンテキストのハンドル</param>
    ''' <param name="nIndex">次に一覧から指定する定数．
    ''' LOGPIXELSX:表示倍率（横）
    ''' LOGPIXELSY：表示倍率（縦） 
    ''' </param>
    ''' <returns>
    ''' 関数が成功すると:nIndexの内容をピクセル単位で返します．
    ''' 関数が失敗すると:0を返します.
    ''' </returns>
    <DllImport("gdi32.dll", SetLastError:=True)> _
    Friend Shared Function GetDeviceCaps(hdc As IntPtr, nIndex As Integer) As Integer
    End Function

    ''' <summary>
    ''' 指定されたウィンドウの作業領域 (クライアント領域) に対するデバイスコンテキストのハンドルを取得する
    ''' </summary>
    ''' <param name="hWnd">作業領域にアクセスすることになっているウィンドウのハンド．
    ''' NULLが指定されるとディスプレイ全体が参照されます</param>
    ''' <returns>
    ''' 関数が成功すると:デバイスコンテキストのハンドルが返ります．
    ''' 関数が失敗すると:その値は返されません．
    ''' </returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function GetDC(hwnd As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' デバイスコンテキスト(DC)を解放します
    ''' </summary>
    ''' <param name="hWnd">解放されるデバイスコンテキストの属するウィンドウのハンドル</param>
    ''' <param name="hDC">解放されるデバイスコンテキストのハンドル</param>
    ''' <returns>DCが解放されると: 1が返ります．
    ''' DCが解放されないと:	0が返ります</returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function ReleaseDC(hWnd As IntPtr, hDC As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' クリップボードを開く
    ''' </summary>
    ''' <param name="hWnd">クリップボードを開くウィンドウのハンドル</param>
    ''' <returns>
    ''' 関数が成功すると:0以外の値が返ります．
    ''' 関数が失敗すると:0が返ります
    ''' </returns>
    <DllImport("user32.dll", SetLastError:=True)> _
 Friend Shared Function OpenClipboard(hWnd As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' クリップボードを閉じる
    ''' </summary>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function CloseClipboard() As Integer
    End Function

    ''' <summary>
    ''' クリップボードを空にする
    ''' </summary>
    ''' <returns>関数が成功すると: 0 以外の値が返ります.
    ''' 関数が失敗すると: 0 が返ります.</returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function EmptyClipboard() As Integer
    End Function

    ''' <summary>
    ''' ウィンドウのクラス名を取得
    ''' </summary>
    ''' <param name="hWnd">クラス名を取得するウィンドウハンドル</param>
    ''' <param name="lpClassName">クラス名を返すバッファへのポインタ</param>
    ''' <param name="nMaxCount">lpClassNameが示している文字列バッファへのポインタ</param>
    ''' <returns>関数が成功すると:	コピーされた文字列の長さが返ります．
    ''' 関数が失敗すると:ゼロが返ります．</returns>
    ''' <remarks>ウィンドウが存在するかのチェックに使用</remarks>
    <DllImport("user32.dll", SetLastError:=True)>
    Friend Shared Function GetClassName(
       hWnd As IntPtr,
       <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpClassName As String,
       nMaxCount As Integer) As Integer
    End Function

    ''' <summary>
    ''' 指定されたウィンドウのタイトルバーに表示されている文字列を取得する
    ''' </summary>
    ''' <param name="hWnd">取得するウィンドウのタイトルを持つウィンドウのハンドル．
    ''' コントロールのハンドルが指定された時はタイトル文字列が返らない事がある．</param>
    ''' <param name="lpString">バッファへのポインタ</param>
    ''' <param name="nMaxCount">コピーする最大文字数</param>
    ''' <returns>関数が成功すると	取得されたタイトルの長さ返せれます．
    ''' 関数が失敗すると	:	0が返されます</returns>
    <DllImport("user32.dll", SetLastError:=True)>
    Friend Shared Function GetWindowText(
       hWnd As IntPtr,
       <MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpString As String,
       nMaxCount As Integer) As Integer
    End Function

    ''' <summary>
    ''' 指定されたハンドルのウィンドウが存在するかを調べる
    ''' </summary>
    ''' <param name="hWnd">調べるウィンドウのハンドル</param>
    ''' <returns>ウィンドウが存在すると0以外の値が返ります．
    ''' 存在しないと0が返ります．</returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function IsWindow(hWnd As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' 指定されたウィンドウ(子)導入を親と特定するウィンドウのハンドル
    ''' </summary>
    ''' <param name="hWndChild">親と特定する子(オブジェクト)</param>
    ''' <param name="hWndParent">新しい親ウィンドウのウィンドウハンドル．NULLが設定すると，
    ''' デスクトップウィンドウが新しい親になります．</param>
    ''' <returns> 関数が成功すると:	以前の親ウィンドウのウィンドウハンドルが返ります．
    ''' 関数が失敗すると:	NULLが返ります．
    ''' </returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function SetParent(hWndChild As IntPtr, hWndParent As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' 指定されたウィンドウを作成したスレッドのIDと任意にプロセスのIDを取得する
    ''' </summary>
    ''' <param name="hWnd">スレッドとプロセスを取得したいウィンドウのハンドル</param>
    ''' <param name="lpdwProcessId">プロセスIDへのポインターを受け取る変数へのポインタ．プロセスIDが必要でない場合はNULLを使ってください．</param>
    ''' <returns>関数が成功すると:	スレッドのIDが返ります．
    ''' 関数が失敗すると:	0が返されます</returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function GetWindowThreadProcessId(hWnd As IntPtr,
                                                    ByRef lpdwProcessId As Integer _
       ) As Integer
    End Function

    ''' <summary>
    ''' ウィンドウのサイズや位置，Z オーダは変更せずウィンドウのサイズを変更する
    ''' </summary>
    ''' <param name="hWnd">ウィンドウを含むウィンドウのハンドル</param>
    ''' <param name="hWndInsertAfter">Z オーダによる操作が必要なウィンドウの 1 つの直前にあるウィンドウを含むウィンドウのハンドル．
    ''' または, 次に掲げる値のいずれか.</param>
    ''' <param name="x">ウィンドウのクライアント領域の左上隅の X 座標をピクセル単位で指定する．</param>
    ''' <param name="y">ウィンドウのクライアント領域の左上隅の Y 座標をピクセル単位で指定する</param>
    ''' <param name="cx">ウィンドウのクライアント領域をピクセル単位で指定する</param>
    ''' <param name="cy">ウィンドウのクライアント領域をピクセル単位で指定する</param>
    ''' <param name="wFlags">Specifies sizing and positioning options. This parameter can be a combination of the following values.</param>
    ''' <returns>Returns TRUE if the function succeeds, or FALSE if it fails. 
    ''' To get extended error information, call the GetLastError function.</returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function SetWindowPos(
      hWnd As IntPtr,
      hWndInsertAfter As SpecialWindowHandles,
      x As Integer, y As Integer,
      cx As Integer, cy As Integer,
      wFlags As SetWindowPosFlags) As Integer
    End Function

    ''' <summary>
    ''' ウィンドウの画面上での座標を取得する
    ''' </summary>
    ''' <param name="hWnd">取得するウィンドウのハンドル</param>
    ''' <param name="lpRect">ウィンドウのスクリーン座標を受け取る変数へのポインタ</param>
    ''' <returns>関数が成功すると：0以外の値を返します．
    '''関数が失敗すると：0を返します．</returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Public Shared Function GetWindowRect(
             hWnd As IntPtr,
             ByRef lpRect As RECT
      ) As Integer
    End Function

    ''' <summary>
    ''' ウィンドウを手前に表示する
    ''' </summary>
    ''' <param name="hwnd">一番手前に表示されるウィンドウのハンドル</param>
    ''' <returns>ウィンドウがアクティブになった場合は0以外の値が返ります．
    ''' ウィンドウがアクティブにならなかった場合には0が返ります．</returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Public Shared Function SetForegroundWindow(hwnd As IntPtr) _
     As Integer
    End Function

    ''' <summary>
    ''' 一番手前に表示されているウィンドウのハンドルを取得する
    ''' </summary>
    ''' <returns>一番手前に表示されているウィンドウのハンドル</returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Public Shared Function GetForegroundWindow(
      ) As IntPtr
    End Function

    ''' <summary>
    ''' 指定されたウィンドウを最小化(アイコン化)する
    ''' </summary>
    ''' <param name="hwnd">最小化するウィンドウのハンドル</param>
    ''' <returns>関数が成功すると: 0 以外の値が返ります
    ''' 関数が失敗すると:0が返ります</returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function CloseWindow(hwnd As IntPtr) As Integer
    End Function


    ''' <param name="dwThreadId">列挙するウィンドウを作成したスレッドの識別子</param>
    ''' <param name="lpfn">ウィンドウに適用するアプリケーション定義のコールバック関数へのポインタ</param>
    ''' <param name="lParam">アプリケーション定義の値．列挙関数にパラメータとして渡されます</param>
    ''' <returns> 最後のCALLBACK中を返した場合、列挙子コールバック関数により返された最後の値は真です。
    ''' 失敗した場合、GetLastError によって返されたエラー コードが明らかにする原因を返す間、返された値は偽です。</returns>
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Friend Shared Function EnumThreadWindows(
    ByVal dwThreadId As Integer, ByVal lpfn As EnumThreadProc, ByRef lParam As Integer
    ) As Boolean
    End Function

    ''' <summary>
    ''' ウィンドウの表示状態を取得する
    ''' </summary>
    ''' <param name="hwnd">ウィンドウのハンドル</param>
    ''' <returns> ウィンドウが可視の状態だと、0以外の値が返り、不可視の状態だと0が返ります。</returns>
    <DllImport("user32.dll", SetLastError:=True)>
    Friend Shared Function IsWindowVisible(hwnd As IntPtr) _
      As Integer
    End Function

    ''' <summary>
    ''' マウス入力，キーボード入力する
    ''' </summary>
    ''' <param name="hWnd">ウィンドウのハンドル</param>
    ''' <param name="fEnable">入力を許可/禁止を指定する．TRUE/FALSE</param>
    ''' <returns>ウィンドウは、無効にする前に有効された場合、0以外の値が返ります。
    ''' ウィンドウは、無効にする前に無効にされる場合、関数は0を返します。
    ''' 関数が失敗すると、0が返ります。拡張エラー情報を得るには、GetLastError関数を呼び出してください。</returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function EnableWindow(
     hWnd As IntPtr,
     fEnable As Integer) As Integer

    End Function

    ''' <summary>
    ''' Excelのシート名を取得するために必要
    ''' </summary>
    ''' <param name="lpClassName">ウィンドウのクラス名 を示す．ウィンドウのクラス名は， RegisterClassEx．で登録されている. 0x0000の場合，
    ''' ウィンドウ名にマッチするウィンドウのハンドルを返す．</param>
    ''' <param name="lpWindowName">ウィンドウのタイトルバーに表示されている文字列．
    ''' NULL の場合は，全てのタイトルにマッチする．</param>
    ''' <returns>関数が成功すると: 発見したウィンドウのハンドル が返ります．
    ''' 関数が失敗すると: NULL が返ります． </returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function FindWindow(
      ByVal lpClassName As String,
      ByVal lpWindowName As String
      ) As IntPtr
    End Function


    ''' <param name="hWnd1">親ウィンドウのハンドル．0x0000が指定された場合，
    ''' hWnd2 と合致するハンドルを持つデスクトップウィンドウの子ウィンドウが検索される</param>
    ''' <param name="hWnd2">発見するウィンドウのハンドル．0x0000 の場合，hWnd1 の最初の子ウィンドウが返る．
    ''' この値がワイルドカードの場合はhWnd1 に合致する全ての子ウィンドウが検索される．</param>
    ''' <param name="lpsz1">ウィンドウのクラス名を示す．0x0000 の場合，
    ''' ウィンドウ名にマッチするハンドルを返す．</param>
    ''' <param name="lpsz2">ウィンドウの名前．NULL の場合は，全てマッチする．</param>
    ''' <returns>ウィンドウが見つかれば見つかったウィンドウのハンドル．
    '''見つからないか，エラーが発生した場合は 0x0000 を返す．
    '''エラーの原因を得るには GetLastError を使用する．</returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function FindWindowEx(
           hWnd1 As IntPtr,
           hWnd2 As IntPtr,
            ByVal lpsz1 As String,
           ByVal lpsz2 As String
      ) As IntPtr
    End Function

    ''' <summary>
    ''' Openoffice.orgのウィザードのコンテキストメニューがシステムメニューを使っているために必要
    ''' </summary>
    ''' <param name="hWnd">基準とするウィンドウのハンドル．</param>
    ''' <param name="cmd">取得するウィンドウ な関係を指定する（GW_*）．</param>
    ''' <returns>成功すると: 指定された関係にあるウィンドウのハンドルが返ります．
    ''' 失敗すると: NULL が返ります．このとき GetLastError により理由が分かります．関係の定義にはエラーはありません．
    ''' NULL が返った時，GetLastError が ERROR_SUCCESS を返す場合も，使用したウィンドウが見つからなかったことを表します．</returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function GetWindow(
         hWnd As IntPtr,
         cmd As GetWindowCommands) As IntPtr
    End Function

    ''' <summary>
    ''' システムメニュー  や、タスクメニューをゲットする
    ''' </summary>
    ''' <param name="hwnd">システムメニューのコピーを所有するウィンドウのハンドル．</param>
    ''' <param name="revert">取得動作を指定するときは TRUE, 標準のシステムメニューを取得するときは FALSE を指定する</param>
	''' <returns>GetSystemMenu の戻り値は bRevert の 値に依存する. 
	'''bRevert が FALSE の場合，関数の戻り値はシステムメニューのコピーのハンドル．ハンドルが不正の場合 NULL を返す. 
	'''bRevert が TRUE の場合，GetSystemMenuの戻り値はゼロ．
	'''bReverrt が TRUEの場合，このハンドルはMenuItem32 APIs 関数のいくつかのグループにより働く． DestroyMenu は使ってはいけないことに注意するべし。</returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function GetSystemMenu(hwnd As IntPtr, revert As APIBool) As IntPtr
    End Function

    ''' <summary>
    ''' メニューアイテムを削除したいから
    ''' </summary>
    ''' <param name="hMenu">削除するメニュー項目をもつメニューハンドルを指定する．</param>
    ''' <param name="nPosition">どのようにメニュー項目が取り上げられるかを指定する．</param>
    ''' <param name="wFlags">nPositionパラメータが，メニュープロットのデフォルトの方法を使用するメニュー項目を示すかを指定する．
    ''' ここでは，オーナー描画されたメニュー項目を含み
    ''' MF_BYCOMMAND
    ''' nPositionにより指定されたメニュー項目をリストする．（デフォルト）
    ''' MF_BYPOSITION
    ''' メニューのメニュー項目の位置のゼロのベースのインデックスを使用する．</param>
    ''' <returns>関数が成功すると: ゼロ以外の値が返ります．
    ''' 関数が失敗すると: 0 が返ります.</returns>
    <DllImport("user32.dll", SetLastError:=True)> _
    Friend Shared Function RemoveMenu(hMenu As IntPtr, nPosition As Integer, wFlags As enmSelectMenuMethod) As Integer

    End Function

    '------------------------------------------------------------
    ' Win32APIの宣言(定数と構造体と列挙体)
    '------------------------------------------------------------

    ''' <summary>
    ''' For Win32API ウインドウの表示状態を取得するAPIの定数
    ''' </summary>
    Friend Enum ShowWindowStatuses As Integer
        ''' <summary>
        ''' These are the Win32 SW_ values passed to ShowWindow and stored in
        ''' WINDOWPLACEMENT.showCmd. Only the numbers matter, not the order they are listed in.
        ''' SW_HIDE hides the window and activates another one.
        ''' </summary>
        SW_HIDE = 0
        ''' <summary>
        ''' SW_MINIMIZE minimizes the window and activates the next top-level window in Z order.
        ''' SW_SHOWMINIMIZED instead leaves the minimized window active.
        ''' </summary>
        SW_MINIMIZE = 6
        ''' <summary>
        ''' Restores a minimized or maximized window to its normal size and position, and activates
        ''' it.
        ''' </summary>
        SW_RESTORE = 9
        SW_SHOW = 5
        SW_SHOWMAXIMIZED = 3
        SW_SHOWMINIMIZED = 2
        ''' <summary>
        ''' Like SW_SHOWMINIMIZED, but the window that is currently active stays active.
        ''' </summary>
        SW_SHOWMINNOACTIVE = 7
        ''' <summary>
        ''' Shows the window in its current state without activating it.
        ''' </summary>
        SW_SHOWNA = 8
        ''' <summary>
        ''' Shows the window at its most recent size and position without activating it.
        ''' </summary>
        SW_SHOWNOACTIVATE = 4
        ''' <summary>
        ''' Activates and restores the window. This is the value to use the first time a window is
        ''' shown.
        ''' </summary>
        SW_SHOWNORMAL = 1
        ''' <summary>
        ''' Takes the show state from the startup information given by the process that started the
        ''' program.
        ''' </summary>
        SW_SHOWDEFAULT = 10
    End Enum

    ''' <summary>
    ''' ディスプレイのフォント倍率を取得する定数
    ''' </summary>
    Friend Enum DeviceCaps As Integer
        ''' <summary>
        ''' For these indexes GetDeviceCaps returns pixels per logical inch: 96 at 100% scaling and
        ''' 120 at 125%. A scale factor is the value divided by 96, e.g. 120 / 96 = 1.25. A DC taken
        ''' with GetDC is given back with ReleaseDC after reading.
        ''' </summary>
        LOGPIXELSX = 88
        ''' <summary>
        ''' Vertical counterpart of LOGPIXELSX. On ordinary displays both return the same value.
        ''' </summary>
        LOGPIXELSY = 90
    End Enum

    ''' <summary>
    ''' Typed As UInteger so that a member can be passed straight to SendMessage, whose wMsg is
    ''' UInteger.
    ''' </summary>
    Friend Enum SendMessages As UInteger
        ''' <summary>
        ''' Tooltip message whose lParam is the maximum width in pixels. A tooltip wraps its text
        ''' onto several lines only after a maximum width has been set.
        ''' </summary>
        TTM_SETMAXTIPWIDTH = &H418
    End Enum

    ''' <summary>
    ''' MDI関連のメッセージ
    ''' </summary>
    Friend Enum MDIMessages As Integer
        ''' <summary>
        ''' Sent to an MDI client window with the child window handle in wParam. This enum is
        ''' Integer, so passing it to SendMessage (wMsg As UInteger) needs CUInt under Option Strict
        ''' On. PostMessage takes it as is.
        ''' </summary>
        WM_MDIMAXIMIZE = &H225
    End Enum


    ''' <summary>
    ''' Layout must match the Win32 POINT: two 32-bit integers, x then y. VB structures are laid out
    ''' sequentially by default, so reordering or adding fields shifts the offsets of every later
    ''' field in WINDOWPLACEMENT.
    ''' </summary>
    Friend Structure POINTAPI
        Dim x As Integer
        Dim y As Integer
    End Structure

    ''' <summary>
    ''' 座標を含んだオブジェクトの移動や見た目，大きさを調整するのに必要
    ''' </summary>
    Public Structure RECT
        ''' <summary>
        ''' Field order must stay Left, Top, Right, Bottom, because GetWindowRect fills the Win32
        ''' RECT by reference in that order.
        ''' </summary>
        Dim Left As Integer
        Dim Top As Integer
        ''' <summary>
        ''' Right and Bottom lie one past the last pixel, so width is Right - Left. For example,
        ''' Left 100 and Right 467 give a width of 367.
        ''' </summary>
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure

    ''' <summary>
    ''' ウィンドウの表示状態や位置を取得するAPIの定数
    ''' </summary>
    Friend Structure WINDOWPLACEMENT
        ''' <summary>
        ''' Win32 expects length to hold the structure size before GetWindowPlacement is called.
        ''' Three integers (12 bytes), two points (16) and a rectangle (16) make Marshal.SizeOf
        ''' return 44.
        ''' </summary>
        Dim length As Integer
        Dim flags As Integer
        ''' <summary>
        ''' Holds one of the ShowWindowStatuses values, stored as a plain Integer.
        ''' </summary>
        Dim showCmd As Integer
        Dim ptMinPosition As POINTAPI
        Dim ptMaxPosition As POINTAPI
        ''' <summary>
        ''' The normal (restored) position, in workspace coordinates. These differ from screen
        ''' coordinates when the taskbar sits at the top or left.
        ''' </summary>
        Dim rcNormalPosition As RECT
    End Structure

    ''' <summary>
    ''' SetWindowPosメソッドの引数それぞれの指定を代入
    ''' 
    ''' </summary>
    Friend Enum SpecialWindowHandles As Integer

        ''' <summary>
        ''' ウィンドウをZ オーダの一番上に配置する系
        ''' </summary>
        HWND_TOP = 0
        ''' <summary>
        ''' ウィンドウを最上面に置く．
        ''' 最上面のウィンドウは他の全ての最上面でない
        ''' ウィンドウより常に手前に置かれる．
        ''' </summary>
        HWND_TOPMOST = -1
        ''' <summary>
        ''' ウィンドウをその他の全ての最上面でない
        ''' ウィンドウの背後に配置する．
        ''' ウィンドウが最上面ならば非最上面に
        ''' なる
        ''' </summary>
        HWND_NOTOPMOST = -2
        ''' <summary>
        ''' ウィンドウをZ オーダの一番下に配置する．
        ''' hWnd が最上面ウィンドウならば，システムは 
        ''' Z オーダの中で一番上にある最上面でないウィンドウ
        ''' の上へ配置する．
        ''' </summary>
        HWND_BOTTOM = 1
    End Enum

    ''' <summary>
    ''' SetWindowPosメソッドの引数それぞれの指定を代入
    ''' 
    ''' </summary>
    Friend Enum SetWindowPosFlags As Integer
        ''' <summary>
        ''' ウィンドウを表示する．
        ''' </summary>
        SWP_SHOWWINDOW = &H40
        ''' <summary>
        ''' ウィンドウを隠す
        ''' </summary>
        SWP_HIDEWINDOW = &H80
        ''' <summary>
        ''' ウィンドウのサイズを維持する（cx と cy を無視する）．
        ''' </summary>
        SWP_NOSIZE = &H1
        ''' <summary>
        ''' ウィンドウの移動をしない（ x と y を無視する）．
        ''' </summary>
        SWP_NOMOVE = &H2
        ''' <summary>
        ''' ウィンドウのオーナーシップを変えない．
        ''' </summary>
        SWP_NOOWNERZORDER = &H200
        ''' <summary>
        ''' Z オーダを維持する（hWnd_Insert_After 
        ''' を無視する）．
        ''' </summary>
        SWP_NOZORDER = &H4
        ''' <summary>
        ''' ウインドウが移動されたことを WM _ NC CALC SIZE メッセージを
        ''' 送ってウィンドウに知らせる．
        ''' </summary>
        SWP_FRAMECHANGED = &H20
        ''' <summary>
        ''' ウィンドウが位置変更された結果として発生する WM _ WINDOWPOSCHANGED メッセージを送らない．
        ''' </summary>
        SWP_NOACTIVATE = &H10
    End Enum

    ''' <summary>
    '''   見つけたもの nCmdの値を代入するためのタスクバー用列挙体
    ''' </summary>
    Friend Enum GetWindowCommands As Integer
        ''' <summary>
        ''' hWndで指定されたウィンドウの下にあるウィンドウのうち
        ''' 、Zオーダーが最も上のウィンドウを返す。hWndが最上位の
        ''' ウィンドウの場合、関数は最上位ウィンドウの上にあるウィ
        ''' ンドウのうちZオーダーが最も上のウィンドウを返す。
        ''' </summary>
        GW_HWNDFIRST = 0
        ''' <summary>
        ''' hWndで指定されたウィンドウの下にあるウィンドウのうち、Zオー
        '''ダーが最も下のウィンドウを返す。hWndが最上位のウィンドウ
        ''' の場合、関数は最上位ウィンドウの上にあるウィンドウのう
        ''' ちZオーダーが最も下のウィンドウを返す。
        ''' </summary>
        GW_HWNDLAST = 1
        ''' <summary>
        ''' 次のウィンドウを返す
        ''' </summary>
        GW_HWNDNEXT = 2
        ''' <summary>
        ''' 前のウィンドウを返す
        ''' </summary>
        GW_HWNDPREV = 3
        ''' <summary>
        ''' ウィンドウのオーナーウィンドウを返す
        ''' </summary>
        GW_OWNER = 4
        ''' <summary>
        ''' 子ウィンドウを返す
        ''' </summary>
        GW_CHILD = 5
    End Enum

    ''' <summary>
    ''' システムメニューの項目を列挙
    ''' </summary>
    Friend Enum SystemMenuItems As Integer
        'Close
        SC_CLOSE = &HF060
        'Move
        SC_MOVE = &HF010
        'Maximize
        SC_MAXIMIZE = &HF030
        'Minimize
        SC_MINIMIZE = &HF020
        'Size
        SC_SIZE = &HF000
        'TASKBAR RESTORE
        SC_RESTORE = &HF120
    End Enum

    ''' <summary>
    ''' 戻り値としてTrue,Falseを返すメソッドのためのApi列挙体
    ''' </summary>
    Friend Enum APIBool As Integer
        ''' <summary>
        ''' With FALSE, GetSystemMenu returns a copy of the system menu that can be changed, for
        ''' example by RemoveMenu. With TRUE it resets the menu to its default, which brings back
        ''' removed items, and returns zero.
        ''' </summary>
        [TRUE] = 1
        [FALSE] = 0
    End Enum


    ''' <summary>
    ''' EnumThreadWindows APIのコールバック関数用
    ''' </summary>
    Friend Delegate Function EnumThreadProc(
                                            hwnd As IntPtr, ByRef lParam As Integer _
                                          ) As Integer

    ''' <remarks>RemoveMenuの第三引数用列挙体</remarks>
    Friend Enum enmSelectMenuMethod As Integer
        ''' <summary>
        ''' nPosition is a command ID such as SC_CLOSE, so the item is found wherever it sits in the
        ''' menu.
        ''' </summary>
        MF_BYCOMMAND = &H0
        ''' <summary>
        ''' nPosition is a zero-based index. Passing a command ID such as SC_CLOSE (&amp;HF060) with
        ''' this flag matches no item, and RemoveMenu returns 0.
        ''' </summary>
        MF_BYPOSITION = &H400
    End Enum

End Class
