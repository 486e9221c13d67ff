' Reads and writes REG_SZ and REG_DWORD registry values through the ANSI advapi32 functions,
' asking for the 64-bit registry view with KEY_WOW64_64KEY in both directions. Each public
' function opens its own key handle, works on one value and closes the handle, so no state is kept
' between calls. RegSetValue creates the key when missing and reports success as a Boolean;
' RegGetValue returns defaultValue whenever the key or value can't be read.
Option Strict On
Option Explicit On

Public Class clsRegistryWOW64_64Key
	
	'Declare type
	Public Enum HKeyConstants
		HKEY_CLASSES_ROOT = &H80000000
		HKEY_CURRENT_USER = &H80000001
		HKEY_LOCAL_MACHINE = &H80000002
		HKEY_USERS = &H80000003
		HKEY_PERFORMANCE_DATA = &H80000004
		HKEY_CURRENT_CONFIG = &H80000005
		HKEY_DYN_DATA = &H80000006
	End Enum

    Private Structure SECURITY_ATTRIBUTES
        Public nLength As Long
        Public lpSecurityDescriptor As Long
        Public bInheritHandle As Long
    End Structure

	Private Const ERROR_SUCCESS As Long = 0
	
	Private Const REG_OPTION_NON_VOLATILE As Long = 0
	Private Const KEY_QUERY_VALUE As Integer = &H1
	Private Const KEY_ENUMERATE_SUB_KEYS As Integer = &H8
	Private Const KEY_NOTIFY As Integer = &H10
	Private Const KEY_CREATE_SUB_KEY As Integer = &H4
	Private Const KEY_CREATE_LINK As Integer = &H20
	Private Const KEY_SET_VALUE As Integer = &H2
	''' <summary>
	''' The combined masks are ORs of the single rights above (hex): KEY_ALL_ACCESS 3F =
	''' 1+2+4+8+10+20, KEY_READ 19 = 1+8+10, KEY_WRITE 6 = 2+4.
	''' </summary>
	Private Const KEY_ALL_ACCESS As Integer = &H3F
	Private Const KEY_READ As Integer = &H19
	Private Const KEY_WRITE As Integer = &H6

	
	Public Enum RegTypeConstants
		REG_SZ = 1 'Unicode null terminated string
		REG_DWORD = 4 '32-bit number
	End Enum
	
	'Declare functions:
	Private Declare Function RegCreateKeyEx Lib "advapi32" Alias "RegCreateKeyExA" (ByVal hKey As HKeyConstants, ByVal lpSubKey As String, ByVal Reserved As Integer, ByVal lpClass As String, ByVal dwOptions As Integer, ByVal samDesired As Integer, ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES, ByRef phkResult As IntPtr, ByRef lpdwDisposition As Integer) As Integer
	''' <summary>
	''' Two overloads of one entry point: a String argument is passed as an ANSI text buffer, an
	''' Integer ByRef as a pointer to four bytes.
	''' </summary>
	Private Declare Function RegSetValueEx Lib "advapi32" Alias "RegSetValueExA" (ByVal hKey As IntPtr, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByVal szData As String, ByVal cbData As Integer) As Integer
	Private Declare Function RegSetValueEx Lib "advapi32" Alias "RegSetValueExA" (ByVal hKey As IntPtr, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByRef lpData As Integer, ByVal cbData As Integer) As Integer
	Private Declare Function RegOpenKeyEx Lib "advapi32.dll" Alias "RegOpenKeyExA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As IntPtr) As Integer
	Private Declare Function RegQueryValueEx Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal hKey As IntPtr, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lptype As Integer, ByVal lpData As IntPtr, ByRef lpcbData As Integer) As Integer
	Private Declare Function RegQueryValueEx Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal hKey As IntPtr, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lptype As Integer, ByRef lpData As Integer, ByRef lpcbData As Integer) As Integer
	Private Declare Function RegCloseKey Lib "advapi32" (ByVal hKey As IntPtr) As Integer
	
	'32ビット環境の場合レジストリ 64決裂は取得できない為
	'64ビット環境で32ビットOSの挙動をするよう設定する。
	Private Enum RegWow64Options
		None = 0
		KEY_WOW64_64KEY = &H100
		KEY_WOW64_32KEY = &H200
	End Enum
	
	Public Shared Function RegSetValue(ByVal hKey As HKeyConstants, ByVal subKey As String, ByVal valName As String, ByVal regType As RegTypeConstants, ByVal varValue As Object) As Boolean
        Dim statusCode As Integer
        Dim numValue As Integer
		Dim strValue As String
		Dim ResultOK As Boolean = False

        Dim hResult As IntPtr
        Dim securityAttributes As SECURITY_ATTRIBUTES
		
		'Create/Open a key
		statusCode = RegCreateKeyEx(hKey, subKey, 0, "", REG_OPTION_NON_VOLATILE, KEY_ALL_ACCESS Or RegWow64Options.KEY_WOW64_64KEY, securityAttributes, hResult, 0)
		
		' RegCreateKeyEx opens the key if it exists and creates it otherwise; a failure here skips
		' the write and returns False.
		If statusCode = ERROR_SUCCESS Then
			' A regType other than REG_DWORD or REG_SZ writes nothing, though the key is still
			' created, and the result stays False.
			If regType = RegTypeConstants.REG_DWORD Then
				'Set/Create an integer value
				numValue = CType(varValue, Integer)
				' Len of an Integer is 4, the size of a REG_DWORD.
				statusCode = RegSetValueEx(hResult, valName, 0, RegTypeConstants.REG_DWORD, numValue, Len(numValue))
				ResultOK = (statusCode = ERROR_SUCCESS)
			ElseIf regType = RegTypeConstants.REG_SZ Then 
				'Set/Create a string value
				strValue = CType(varValue, String)
				' The size counts the bytes in the system code page plus one for the terminating
				' null; e.g. "abc" gives 4.
				statusCode = RegSetValueEx(hResult, valName, 0, RegTypeConstants.REG_SZ, strValue, System.Text.Encoding.Default.GetBytes(strValue).Length + 1)
				ResultOK = (statusCode = ERROR_SUCCESS)
			End If
			'Close key
			RegCloseKey(hResult)
		End If
		
		'Return result
		RegSetValue = ResultOK
	End Function
	
	''' <summary>
	''' Returns a boxed Integer for REG_DWORD or a String for REG_SZ; any failing step, including an
	''' exception, leaves defaultValue as the result.
	''' </summary>
	Public Shared Function RegGetValue(ByVal hKey As HKeyConstants, ByVal subKey As String, ByVal valName As String, ByVal regType As RegTypeConstants, ByVal defaultValue As Object) As Object
        Dim statusCode As Integer
        Dim hResult As IntPtr
		Dim byData() As Byte
		Dim gcData As System.Runtime.InteropServices.GCHandle
		Dim gcPtr As IntPtr
		Dim nDec As Integer
		Dim strData As String
		
		'If we fail we'll return the default value
		RegGetValue = defaultValue
		
		Try
			'Open a key
            statusCode = RegOpenKeyEx(hKey, subKey, 0, KEY_READ Or RegWow64Options.KEY_WOW64_64KEY, hResult)
			
			If statusCode = ERROR_SUCCESS Then
				If regType = RegTypeConstants.REG_DWORD Then
					
					'Get REG_DWORD key value
					nDec = 0
					' nDec receives the four bytes in place; on failure the default set above
					' stays.
					statusCode = RegQueryValueEx(hResult, valName, 0, RegTypeConstants.REG_DWORD, nDec, 4)
					
					If statusCode = ERROR_SUCCESS Then
						RegGetValue = nDec
					End If
					
				ElseIf regType = RegTypeConstants.REG_SZ Then 
					
					'Get REG_SZ key value
					ReDim byData(256)
					' Pinned so the garbage collector can't move the array while the native call
					' writes into it; freed right after the call.
					gcData = System.Runtime.InteropServices.GCHandle.Alloc(byData, System.Runtime.InteropServices.GCHandleType.Pinned)
					gcPtr = CType(gcData.AddrOfPinnedObject.ToInt32, IntPtr)
					
					Dim byteLoopVariable As Integer
					' Clears the buffer so every byte past the written text is a null.
					For byteLoopVariable = 0 To byData.Length - 1
						byData(byteLoopVariable) = 0
					Next 
					' The last byte is kept out of the API's reach, so a null always ends the text.
					statusCode = RegQueryValueEx(hResult, valName, 0, RegTypeConstants.REG_SZ, gcData.AddrOfPinnedObject, byData.Length - 1)
					gcData.Free()
					
					' A value longer than the 256 bytes offered makes the call fail, so the
					' default is returned.
					If statusCode = ERROR_SUCCESS Then
						
						'Get null-terminated string
						' Text up to the first null is returned, read in the system code page that
						' the ANSI API writes.
						strData = System.Text.Encoding.Default.GetString(byData)
						'Trim any null bytes - we want them as VB will not display them in it's output resulting in total stuff-up
						RegGetValue = strData.Substring(0, strData.IndexOf(vbNullChar))
					End If
				End If
				
				'Close key
				statusCode = RegCloseKey(hResult)
			End If
		Catch ex As Exception
			'Return the default value if we fail
			RegGetValue = defaultValue
		End Try
	End Function
End Class
