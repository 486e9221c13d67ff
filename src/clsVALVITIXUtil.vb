' Declares entry points of a native helper library as Friend shared functions, callable only from
' within this assembly.
Option Strict Off
Option Explicit On
''' <summary>
''' Bindings to the native VALVITIXUtil library, loaded on first call; strings pass as ANSI since no
''' charset is given.
''' </summary>
Public Class clsVALVITIXUtil
	Friend Declare Function VALVITIXUtilWdIsPP Lib "VALVITIXUtil" (ByVal hwnd As IntPtr) As Integer
	''' <summary>
	''' Unlike VALVITIXUtilWdIsPP, the handle is passed ByRef, so the native side receives a pointer
	''' to it.
	''' </summary>
	Friend Declare Function VALVITIXUtilXlIsPP Lib "VALVITIXUtil" (ByRef hwnd As IntPtr) As Integer
	Friend Declare Function VALVITIXUtilIsCDROMInsert Lib "VALVITIXUtil" (<Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.LPStr)> ByVal lpRootPathName As String, ByVal lpVolumeName As String) As Integer
	Friend Declare Function VALVITIXUtilIsOtherAppRun Lib "VALVITIXUtil" () As Integer
	Friend Declare Function VALVITIXUtilGetScreenSize Lib "VALVITIXUtil" (ByRef lpCX As Integer, ByRef lpCY As Integer) As Integer
	''' <summary>
	''' A StringBuilder is passed as a writable buffer; the native side can write only up to its
	''' capacity, so set that before the call.
	''' </summary>
	Friend Declare Function VALVITIXUtilIsOfficeInstall Lib "VALVITIXUtil" (ByVal lpAppPath As System.Text.StringBuilder, ByVal lpAppName As String, ByVal lpExeName As String) As Integer
	Friend Declare Function VALVITIXUtilKillProcess Lib "VALVITIXUtil" (ByVal lpProcessName As String) As Integer
    ''' <summary>
    ''' Window handles here and in VALVITIXUtilSendEsc are taken as Integer rather than IntPtr.
    ''' </summary>
    Friend Declare Function VALVITIXUtilTransWnd Lib "VALVITIXUtil" (ByVal dwStyle As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hWndParent As Integer, ByVal hWndBack As Integer) As Integer
    Friend Declare Function VALVITIXUtilSendEsc Lib "VALVITIXUtil" (ByVal hwnd As Integer) As Integer
	Friend Declare Function VALVITIXUtilGetPath Lib "VALVITIXUtil" (ByVal lpPath As String, ByVal lpFolder As String) As Integer
End Class
