Module modAPIRoutines

    Public Const CBM_INIT = 4

    'Pack Constants
    Public Structure BITMAPINFOHEADER
        ''' <summary>
        ''' Field order and sizes must match the Win32 layout of 9 Integers and 2 Shorts, which
        ''' is 40 bytes.
        ''' </summary>
        Dim biSize As Integer
        Dim biWidth As Integer
        Dim biHeight As Integer
        Dim biPlanes As Short
        Dim biBitCount As Short
        Dim biCompression As Integer
        Dim biSizeImage As Integer
        Dim biXPelsPerMeter As Integer
        Dim biYPelsPerMeter As Integer
        Dim biClrUsed As Integer
        Dim biClrImportant As Integer
    End Structure

    Public Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure

    Public Structure RECT
        ''' <summary>
        ''' The order Left, Top, Right, Bottom must stay as it is because this structure is
        ''' passed by reference to Win32 calls.
        ''' </summary>
        Dim Left_Renamed As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure
    Public Structure WINDOWPLACEMENT
        ''' <summary>
        ''' Length must be set to the structure size, 12 + 16 + 16 = 44 bytes, before calling
        ''' GetWindowPlacement.
        ''' </summary>
        Dim Length As Integer
        Dim flags As Integer
        Dim showCmd As Integer
        Dim ptMinPosition As POINTAPI
        Dim ptMaxPosition As POINTAPI
        Dim rcNormalPosition As RECT
    End Structure
    Public Const DIB_RGB_COLORS As Short = 0
    Public Const DIB_PAL_COLORS As Short = 1
    'Standard Bitmap Constants
    Public Const OBM_CLOSE As Short = 32754
    Public Const OBM_UPARROW As Short = 32753
    Public Const OBM_DNARROW As Short = 32752
    Public Const OBM_RGARROW As Short = 32751
    Public Const OBM_LFARROW As Short = 32750
    Public Const OBM_REDUCE As Short = 32749
    Public Const OBM_ZOOM As Short = 32748
    Public Const OBM_RESTORE As Short = 32747
    Public Const OBM_REDUCED As Short = 32746
    Public Const OBM_ZOOMD As Short = 32745
    Public Const OBM_RESTORED As Short = 32744
    Public Const OBM_UPARROWD As Short = 32743
    Public Const OBM_DNARROWD As Short = 32742
    Public Const OBM_RGARROWD As Short = 32741
    Public Const OBM_LFARROWD As Short = 32740
    Public Const OBM_MNARROW As Short = 32739
    Public Const OBM_COMBO As Short = 32738
    Public Const OBM_UPARROWI As Short = 32737
    Public Const OBM_DNARROWI As Short = 32736
    Public Const OBM_RGARROWI As Short = 32735
    Public Const OBM_LFARROWI As Short = 32734

    Public Const OBM_OLD_CLOSE As Short = 32767
    Public Const OBM_SIZE As Short = 32766
    Public Const OBM_OLD_UPARROW As Short = 32765
    Public Const OBM_OLD_DNARROW As Short = 32764
    Public Const OBM_OLD_RGARROW As Short = 32763
    Public Const OBM_OLD_LFARROW As Short = 32762
    Public Const OBM_BTSIZE As Short = 32761
    Public Const OBM_CHECK As Short = 32760
    Public Const OBM_CHECKBOXES As Short = 32759
    Public Const OBM_BTNCORNERS As Short = 32758
    Public Const OBM_OLD_REDUCE As Short = 32757
    Public Const OBM_OLD_ZOOM As Short = 32756
    Public Const OBM_OLD_RESTORE As Short = 32755

    Public Const OIC_SAMPLE As Short = 32512
    Public Const OIC_HAND As Short = 32513
    Public Const OIC_QUES As Short = 32514
    Public Const OIC_BANG As Short = 32515
    Public Const OIC_NOTE As Short = 32516

    Public Const SRCCOPY = &HCC0020 '  dest = source
    Public Const SRCPAINT = &HEE0086 '  dest = source OR dest
    Public Const SRCAND = &H8800C6 '  dest = source AND dest
    Public Const SRCINVERT = &H660046 '  dest = source XOR dest
    Public Const SRCERASE = &H440328 '  dest = source AND (NOT dest )
    Public Const NOTSRCCOPY = &H330008 '  dest = (NOT source)
    Public Const NOTSRCERASE = &H1100A6 '  dest = (NOT src) AND (NOT dest)
    Public Const MERGECOPY = &HC000CA '  dest = (source AND pattern)
    Public Const MERGEPAINT = &HBB0226 '  dest = (NOT source) OR dest
    Public Const PATCOPY = &HF00021 '  dest = pattern
    Public Const PATPAINT = &HFB0A09 '  dest = DPSnoo
    Public Const PATINVERT = &H5A0049 '  dest = pattern XOR dest
    Public Const DSTINVERT = &H550009 '  dest = (NOT dest)
    Public Const BLACKNESS = &H42 '  dest = BLACK
    Public Const WHITENESS = &HFF0062 '  dest = WHITE


    Public Const BLACKONWHITE As Short = 1
    Public Const WHITEONBLACK As Short = 2
    Public Const COLORONCOLOR As Short = 3

    '*========  API Windowing Calls
    Public Const BI_RGB As Short = 0
    Public Const BI_RLE8 As Short = 1
    Public Const BI_RLE4 As Short = 2
    Public Const TRANSPARENT As Short = 1
    Public Const OPAQUE As Short = 2
    Public Const SW_SHOWMAXIMIZED As Short = 3
    Public Const SW_SHOWMINIMIZED As Short = 2
    Public Const WINDING As Short = 2
    Public Const ALTERNATE As Short = 1
    ''' <summary>
    ''' These are stock object indices, and stock objects are not deleted.
    ''' </summary>
    Public Const BLACK_BRUSH As Short = 4
    Public Const WHITE_BRUSH As Short = 0
    Public Const BLACKPEN As Short = 7
    Public Const WHITE_PEN As Short = 6
    Public Const PS_SOLID As Short = 0
    'API to turn off cursor in text boxes within a form
    Declare Function HideCaret Lib "user32" (ByVal hwnd As Integer) As Integer
    Declare Function ShowCaret Lib "user32" (ByVal hwnd As Integer) As Integer
    'API declaration-get from above the name of the user currently logged onto
    'the machine

    Declare Function GetActiveWindow Lib "user32" () As Integer

    ''' <summary>
    ''' lpBuffer must be pre-filled to the capacity given in nSize. On return nSize holds the
    ''' length including the null terminator.
    ''' </summary>
    Declare Function GetUserName Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer

    'Function Call required to verify that a MOUSEMOVE is within
    'the image
    Declare Function PtInRect Lib "user32" (ByRef lpRect As RECT, ByVal ptX As Integer, ByVal ptY As Integer) As Integer

    '21 July 97 API Calls for map operations
    Declare Function CreateDIBPatternBrush Lib "gdi32" (ByVal hPackedDIB As Integer, ByVal wUsage As Integer) As Integer
    Declare Function DeleteDC Lib "gdi32" (ByVal hdc As Integer) As Integer
    Declare Function GetClientRect Lib "user32" (ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer
    ''' <summary>
    ''' GetClientRect always reports Left and Top as 0, so Right and Bottom are the client width
    ''' and height. The success flag is discarded.
    ''' </summary>
    Public Sub GetClientRect_Wrapped(ByRef hwnd As Integer, ByRef lpRect As RECT)
        Dim i As Integer
        i = GetClientRect(hwnd, lpRect)

    End Sub
    Declare Function CreateCompatibleDC Lib "gdi32" (ByVal hdc As Integer) As Integer

    Declare Function SelectObject Lib "gdi32" (ByVal hdc As Integer, ByVal hObject As Integer) As Integer
    Declare Function StretchBlt Lib "gdi32" (ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, _
        ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal dwRop As Integer) As Integer
    Declare Function PatBlt Lib "gdi32" (ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal dwRop As Integer) As Integer
    Declare Function CreatePatternBrush Lib "gdi32" (ByVal hBitMap As Integer) As Integer
    ''' <summary>
    ''' An object should not be deleted while it is still selected into a device context. Select
    ''' the previous object back first.
    ''' </summary>
    Declare Function DeleteObject Lib "gdi32" (ByVal hObject As Integer) As Integer
    Declare Function LoadImage Lib "user32" Alias "LoadImageA" (ByVal hInst As Integer, ByVal lpsz As String, ByVal un1 As Integer, ByVal n1 As Integer, ByVal n2 As Integer, ByVal un2 As Integer) As Integer
    Declare Function GetLastError Lib "kernel32" () As Integer
    Declare Function IsWindow Lib "user32" (ByVal hwnd As Integer) As Integer
    Declare Function GetWindowPlacement Lib "user32" (ByVal hwnd As Integer, ByRef lpwndpl As WINDOWPLACEMENT) As Integer

    'Function Call required to verify that a MOUSEMOVE is within the image - Vector Graphics
    Declare Function GetCursorPos Lib "user32" (ByRef lpPoint As POINTAPI) As Integer

    Declare Function GetDCOrgEx Lib "gdi32" (ByVal hdc As Integer, ByRef lpPoint As POINTAPI) As Integer
    Declare Function LPtoDP Lib "gdi32" (ByVal hdc As Integer, ByRef lpPoint As POINTAPI, ByVal nCount As Integer) As Integer

    Public Sub GetClientWindowCoordinates(ByRef hwnd As Integer, ByRef lpRect As RECT)
        Dim myRect As RECT
        Dim Border As Integer
        Dim B1 As RECT
        Dim i As Integer
        Dim Screen As POINTAPI
        '*==== Set screen point
        Screen.X = 0 : Screen.Y = 0
        ' Converting client point (0,0) gives the screen position of the client area's
        ' top-left corner.
        i = ClientToScreen(hwnd, Screen)
        lpRect.Left_Renamed = Screen.X : lpRect.Top = Screen.Y
        i = GetClientRect(hwnd, myRect)
        Dim WindowRect As RECT
        i = GetWindowRect(hwnd, WindowRect)
        ' Left and Top are the screen position of the client origin, while Right
        ' comes from the window rectangle minus half the non-client excess, so the excess is
        ' treated as split evenly between both sides. Example: a window from 100 to 420 with a
        ' client width of 300 has 20 pixels of excess, so Right = 420 - 10 = 410. The "/"
        ' yields a Double that is rounded to nearest on assignment, with halves going to the
        ' even number, so an excess of 21 gives 10.
        lpRect.Right = WindowRect.Right - (WindowRect.Right - WindowRect.Left_Renamed - (myRect.Right - myRect.Left_Renamed)) / 2
        ' Bottom is the client origin plus the client height, since the caption makes the
        ' vertical non-client excess uneven.
        lpRect.Bottom = lpRect.Top + (myRect.Bottom - myRect.Top)
    End Sub
    Declare Function GetWindowRect Lib "user32" (ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer
    Declare Function ClientToScreen Lib "user32" (ByVal hwnd As Integer, ByRef lpPoint As POINTAPI) As Integer

    Public Function CopyTextboxImageonFormtoPersistentGraphicforForm_ShouldSetAutoredrawtoTrueFirst(ByRef Form As Form, ByRef txt As TextBox)
        'Copy the right portion of the image on the Form
        'to the Persistent Graphic

        'Determine the offset from the form to the textbox
        Dim Screen As POINTAPI
        'Get the offset of the client from the origin of the monitor.

    End Function
    Public Function GetVBWindowClassName(ByRef hwnd As Integer) As String
        'VB Window Class name "ThunderRTAxfx"
        Dim ClassName As String
        ClassName = GetWindowClassName(hwnd)
        ' "ThunderRT" must be tested before "Thunder" because "Thunder" also matches it and
        ' would leave "RT" at the front. Example: "ThunderRT6TextBox" becomes "6TextBox". A
        ' match implies at least 9 characters, so the length passed to Right is never
        ' negative.
        If UCase(Left(ClassName, 9)) = UCase("ThunderRT") Then
            GetVBWindowClassName = Right(ClassName, Len(ClassName) - 9)
        ElseIf UCase(Left(ClassName, 7)) = UCase("Thunder") Then
            GetVBWindowClassName = Right(ClassName, Len(ClassName) - 7)
        Else
            GetVBWindowClassName = ClassName
        End If
    End Function
    Public Function GetWindowClassName(ByRef hwnd As Integer) As String
        Dim result As Integer
        Dim buffer As String
        ' The buffer length matches the 255 passed to GetClassName. The returned length is
        ' unused, and the result depends only on where the first null falls.
        buffer = New String("A", 255)
        result = GetClassName(hwnd, buffer, 255)
        GetWindowClassName = NullTermToVBString(buffer)
    End Function
    Public Function NullTermToVBString(ByRef usestr As String) As String
        Dim N As Short
        ' InStr returns 0 when there is no null, and 1 when the string starts with one. Both
        ' cases return "", so only text before the first null is ever kept.
        N = InStr(usestr, Chr(0))
        If N <= 1 Then
            NullTermToVBString = ""
        Else
            NullTermToVBString = Left(usestr, N - 1)
        End If
    End Function
    Declare Function CreatePen Lib "gdi32" (ByVal nPenStyle As Integer, ByVal nWidth As Integer, ByVal crColor As Integer) As Integer
    Declare Function Polygon Lib "gdi32" (ByVal hdc As Integer, ByRef lpPoint As POINTAPI, ByVal nCount As Integer) As Integer
    Declare Function CreateSolidBrush Lib "gdi32" (ByVal crColor As Integer) As Integer
    Declare Function SetPolyFillMode Lib "gdi32" (ByVal hdc As Integer, ByVal nPolyFillMode As Integer) As Integer
    Declare Function SaveDC Lib "gdi32" (ByVal hdc As Integer) As Integer
    ''' <summary>
    ''' nSavedDC is the value returned by SaveDC, and -1 restores the most recent save.
    ''' </summary>
    Declare Function RestoreDC Lib "gdi32" (ByVal hdc As Integer, ByVal nSavedDC As Integer) As Integer
    Declare Function GetClassName Lib "user32" Alias "GetClassNameA" (ByVal hwnd As Integer, ByVal lpClassName As String, ByVal nMaxCount As Integer) As Integer
End Module
