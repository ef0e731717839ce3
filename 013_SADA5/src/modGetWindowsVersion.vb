Option Strict Off
Option Explicit On
Module modGetWindowsVersion
	
	Public Declare Function GetVersionEx Lib "kernel32"  Alias "GetVersionExA"(ByRef lpVersionInformation As OSVERSIONINFO) As Integer
	
	Public Structure OSVERSIONINFO
		Dim OSVSize As Integer
		Dim dwVerMajor As Integer
		Dim dwVerMinor As Integer
		Dim dwBuildNumber As Integer
		Dim PlatformID As Integer
		''' <summary>
		''' The 128-character fixed string keeps the structure the size GetVersionEx expects. The
		''' text inside it ends at the first null character.
		''' </summary>
		<VBFixedString(128),System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr,SizeConst:=128)> Public szCSDVersion As String
	End Structure
	
	Public Const VER_PLATFORM_WIN32s As Short = 0
	Public Const VER_PLATFORM_WIN32_WINDOWS As Short = 1
	Public Const VER_PLATFORM_WIN32_NT As Short = 2
	
	Public Structure RGB_WINVER
		Dim PlatformID As Integer
		Dim VersionName As String
		Dim VersionNo As String
		Dim ServicePack As String
		Dim BuildNo As String
	End Structure
	
	
	Public Function GetWinVersion(ByRef WIN As RGB_WINVER) As String
		Dim vi As OSVERSIONINFO
		Dim nPos As Short
		vi.OSVSize = Len(vi)
		' The OSVSize member of OSVersionInfo must be set to
		' the size of the structure before calling GetVersionEx.
		If GetVersionEx(vi) = 1 Then
			
			' WIN is filled only when GetVersionEx succeeds; otherwise every field keeps what it
			' had.
			WIN.PlatformID = vi.PlatformID
			' Fill WIN structure with found data
			Select Case vi.PlatformID
				Case VER_PLATFORM_WIN32s
					WIN.VersionName = "Win32s"
				Case VER_PLATFORM_WIN32_NT
					WIN.VersionName = "Windows NT"
				Case VER_PLATFORM_WIN32_WINDOWS
					' On the 9x platform, minor version 0 is reported as Windows 95 and any other
					' minor version as Windows 98.
					Select Case vi.dwVerMinor
						Case 0
							WIN.VersionName = "Windows 95"
						Case Else
							WIN.VersionName = "Windows 98"
					End Select
			End Select
			' Major 4 and minor 0 give "4.0".
			WIN.VersionNo = CStr(vi.dwVerMajor) & "." & CStr(vi.dwVerMinor)
			WIN.BuildNo = CStr(vi.dwBuildNumber And &HFFFF)
			' The text ends at the first null character, or at the end of the string if none is found.
			nPos = InStr(vi.szCSDVersion, vbNullChar)
			If nPos = 0 Then nPos = Len(vi.szCSDVersion) + 1
			If nPos <> 0 Then
				WIN.ServicePack = Left(vi.szCSDVersion, nPos - 1)
			End If
			
		End If
		
	End Function
	
	'
	' Returns True if Operating System is Windows 95
	'
	Public Function IsWin95() As Boolean
		Dim vi As OSVERSIONINFO
		vi.OSVSize = Len(vi)
		' If GetVersionEx fails, the result stays at the default, False.
		If GetVersionEx(vi) = 1 Then
			IsWin95 = vi.PlatformID = VER_PLATFORM_WIN32_WINDOWS And (vi.dwVerMajor = 4 And vi.dwVerMinor = 0)
		End If
	End Function
	
	
	'
	' Returns True if Operating System is Windows 98
	'
	Public Function IsWin98() As Boolean
		Dim vi As OSVERSIONINFO
		vi.OSVSize = Len(vi)
		If GetVersionEx(vi) = 1 Then
			IsWin98 = ((vi.PlatformID = VER_PLATFORM_WIN32_WINDOWS) And (vi.dwVerMajor > 4) Or ((vi.dwVerMajor = 4) And (vi.dwVerMinor > 0)))
		End If
	End Function
	
	'
	' Returns True if Operating System is Windows NT4 and the specified Service Pack number
	' is equal to lngQueriedServicePackNumber
	'
	Public Function IsWinNT4ServicePack(ByRef lngQueriedServicePackNumber As Integer) As Boolean
		
		Static winVersionInfo As RGB_WINVER
		Static lngServicePackNumber As Integer
		
		If Not IsWinNT4 Then
			IsWinNT4ServicePack = False
		Else
			Call GetWinVersion(winVersionInfo)
			On Error Resume Next
			If bStringContainsOtherString(winVersionInfo.ServicePack, "Service Pack", True) Then
				' The number is the last character of the trimmed text, e.g. "Service Pack 6"
				' gives 6.
				lngServicePackNumber = CInt(Right(Trim(winVersionInfo.ServicePack), 1))
			Else
				lngServicePackNumber = False
			End If
			On Error GoTo 0
			' With no "Service Pack" text the number is 0, so querying 0 matches NT4 with no
			' service pack installed.
			IsWinNT4ServicePack = lngQueriedServicePackNumber = lngServicePackNumber
		End If
		
	End Function
	
	'
	' Returns True if Operating System is Windows NT4
	'
	Public Function IsWinNT4() As Boolean
		Dim vi As OSVERSIONINFO
		vi.OSVSize = Len(vi)
		If GetVersionEx(vi) = 1 Then
			IsWinNT4 = (vi.PlatformID = VER_PLATFORM_WIN32_NT) And (vi.dwVerMajor = 4)
		End If
	End Function
	
	'
	' Returns True if Operating System is Windows 2000
	'
	Public Function IsWinNT5() As Boolean
		Dim vi As OSVERSIONINFO
		vi.OSVSize = Len(vi)
		If GetVersionEx(vi) = 1 Then
			IsWinNT5 = (vi.PlatformID = VER_PLATFORM_WIN32_NT) And (vi.dwVerMajor = 5)
		End If
	End Function
	
	Public Function GetWinVer() As String
		Dim vi As OSVERSIONINFO
		vi.OSVSize = Len(vi)
		If GetVersionEx(vi) = 1 Then
			Select Case vi.PlatformID
				Case VER_PLATFORM_WIN32s
					GetWinVer = "32s"
				Case VER_PLATFORM_WIN32_NT
					' NT major versions other than 3, 4 and 5, and 3.x minors not listed, leave
					' the result as Nothing.
					Select Case vi.dwVerMajor
						Case 3
							Select Case vi.dwVerMinor
								Case 0
									GetWinVer = "NT3"
								Case 1
									GetWinVer = "NT3.1"
								Case 5
									GetWinVer = "NT3.5"
								Case 51
									GetWinVer = "NT3.51"
							End Select
						Case 4
							GetWinVer = "NT4"
						Case 5
							GetWinVer = "NT5"
					End Select
				Case VER_PLATFORM_WIN32_WINDOWS
					Select Case vi.dwVerMinor
						Case 0
							GetWinVer = "95"
						Case Else
							GetWinVer = "98"
					End Select
			End Select
		End If
	End Function
End Module
