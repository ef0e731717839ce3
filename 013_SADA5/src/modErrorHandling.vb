' Reports runtime errors for the whole program. A procedure traps its own error with On Error GoTo
' and passes the file name, procedure name, description, number and Erl line to
' TELVIMEXErrorHandler. That handler formats a report, appends it to a log file kept for the run
' in the SADA directory, and shows it in a modal box, except for error 440 with bReturntoRoutine
' set. RaiseError works the other way: it turns a custom number into a raised error whose text
' comes from the string resources. GetUniqueID hands out increasing numbers. The only state kept
' between calls is that counter and the handler's static log-file name, and both last for the
' whole run.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
''' <summary>
''' Members of a Module are shared and visible across the project without qualification, so any
''' procedure can call TELVIMEXErrorHandler or RaiseError directly. Each public field below exists
''' as a single copy for the whole program.
''' </summary>
Module modErrorHandling

    Public Const fsResume As Short = 1
    Public Const fsResumeNext As Short = 2
    Public Const fsResumeExit As Short = 3
    ''' <summary>
    ''' Index value for the GetClassLong declaration below; in the Win32 API, -16 requests the
    ''' module handle of a window's class.
    ''' </summary>
    Public Const GCL_HMODULE As Short = -16
    Public Const msgModule As Short = 19
    Public Const msgProcedure As Short = 30
    Public Const msgErrorIn As Short = 34
    Public Const msgLineNo As Short = 35
    Public Const msgErrorNo As Short = 36
    Public Const msgErrText As Short = 37
    Public Const msgErrType As Short = 38
    Public Const msgBytes As Short = 39
    Public Const msgYES As Short = 40
    Public Const msgNO As Short = 41
    Public Const msgCONT As Short = 42
    Public Const msgGOTO As Short = 43
    Public Const msgMORE As Short = 44
    Public Const msgARGS As Short = 55
    Public Const msgErrSrc As Short = 61
    Public Const msgWho As Short = 62
    Public Const mci_General_Error As Short = 2
    Public Const mci_FileSystem_Error As Short = 3
    Public Const mci_Variant_Error As Short = 4
    Public Const mci_DDE_Error As Short = 5
    Public Const mci_Property_Error As Short = 6
    Public Const mci_Form_Error As Short = 7
    Public Const mci_ObjectReference_Error As Short = 8
    Public Const mci_Clipboard_Error As Short = 9
    Public Const mci_Picturebox_Error As Short = 10
    Public Const mci_Printer_Error As Short = 11
    Public Const mci_DesignTime_Error As Short = 12
    Public Const mci_OLEAutomation_Error As Short = 13
    Public Const mci_CustomControl_Error As Short = 14
    Public Const mci_Unknown_Error As Short = 15
    Public Const mci_Grid_Error As Short = 45
    Public Const mci_ODBC_Error As Short = 46
    Public Const mci_CommonDialog_Error As Short = 47
    Public Const mci_DataAccess_Error As Short = 54
    Public Const mci_Object_Error As Short = 56
    Public Const mci_OLEContainer_Error As Short = 57
    Public Const mci_ODBCNetwork_Error As Short = 59
    Public Const mci_Network_Error As Short = 60
    Public Const mci_Remote_OLE As Short = 62
    Public Const mci_Replication_Error As Short = 63
    Public Const mci_Win95Control_Error As Short = 64
    Public Const mci_RemoteDataObject_Error As Short = 65
    Public Const mci_RemoteDataControl_Error As Short = 66

    ''' <summary>
    ''' Public fields start at their type defaults (False, 0 or Nothing) and keep whatever any code
    ''' in the program assigns to them for the rest of the run.
    ''' </summary>
    Public gfT2dbwin As Boolean
    Public fsRaiseToParent As Boolean
    Public vbfsTracehwnd As Integer
    ''' <summary>
    ''' These dynamic arrays have no bounds until ReDim runs, so they are Nothing before that and
    ''' indexing them raises an error.
    ''' </summary>
    Public gsProcsNS() As String
    Public giLinNoNS() As Short
    Public gsCR As String
    Public gsLogFileNameNS As String
    Public gsKeywordNS As String
    Public gnDepthNS As Short
    Public gfGotoNS As Short
    Public fsDesignTime As Short
    Public gfTrcAvailNS As Short
    Public gfLogFileWriteNS As Short
    Public gfSilentRunNS As Short
    Public fsDISABLED As Short
    Public gfErrFrmVisible As Short
    Public gfShowFullErrorNS As Short
    Public gfCustomWriteToDisk As Short
    Public gfForceSysInfo As Short
    Public fIncludeArgs As Short
    Public fIncludeMem As Short
    Public fIncludeRes As Short
    Public fIncludeUser As Short
    Public fsEmailAddress As String
    Public giPointValue() As Short
    Public lfInitedNS As Short

    Private Const gcVersionNS As String = "5.2 (for Visual Basic 5.0 and 6.0)"
    Private Const gnNumProcsNS As Short = 1000
    Private Const msgEndProgram As Short = 1
    Private Const msgError As Short = 16
    Private Const msgNoLineNos As Short = 17
    Private Const msgErrExc As Short = 18
    Private Const msgStartDump As Short = 20
    Private Const msgIntErr1 As Short = 21
    Private Const msgIntErr2 As Short = 22
    Private Const msgIntErr3 As Short = 23
    Private Const msgIntErr4 As Short = 24
    Private Const msgIntErr5 As Short = 25
    Private Const msgIntErr6 As Short = 26
    Private Const msgErrInf As Short = 27
    Private Const msgCallTree As Short = 28
    Private Const msgState As Short = 29
    Private Const msgStopDump As Short = 31
    Private Const msgProgStart As Short = 32
    Private Const msgStart As Short = 33
    Private Const msgUnBal1 As Short = 48
    Private Const msgUnBal2 As Short = 49
    Private Const msgChGo1 As Short = 50
    Private Const msgChGo2 As Short = 51
    Private Const msgNot386Enh As Short = 52
    Private Const msgFailSafe As Short = 53
    Private Const msgTE As Short = 58
    Private Const WM_FAILSAFE As Integer = 1124
    Private Const WM_BREAKMODE As Short = 1
    Private Const WM_STEP As Short = 2
    Private Const WM_SETTEXT As Short = 12
    Private Const PM_PAUSE As Short = 128
    Private Const wPeriod As Short = 1

    Public Const bAddAllErrorTraps As Boolean = True
    ''' <summary>
    ''' If one of these is passed to RaiseError, it serves as both the string-resource ID and the
    ''' offset added to vbObjectError; MyObjectErrorN, 1234, would be raised as -2147220270.
    ''' </summary>
    Public Const MyObjectError1 As Short = 1000
    Public Const MyObjectError2 As Short = 1010
    Public Const MyObjectErrorN As Short = 1234
    Public Const MyUnhandledError As Short = 9999

    ''' <summary>
    ''' Declare statements with no charset keyword marshal strings as ANSI, which matches the
    ''' A-suffixed aliases such as GetWindowTextA and GetProfileStringA.
    ''' </summary>
    Private Declare Sub GlobalMemoryStatus Lib "kernel32" (ByRef lpBuffer As MEMORYSTATUS)
    Private Declare Sub EnableWindow Lib "user32" (ByVal hwnd As Integer, ByVal fEnable As Integer)
    Private Declare Function SetErrorMode Lib "kernel32" (ByVal wMode As Integer) As Integer
    Private Declare Function timeBeginPeriod Lib "winmm.dll" (ByVal uPeriod As Integer) As Integer
    Private Declare Function timeEndPeriod Lib "winmm.dll" (ByVal uPeriod As Integer) As Integer
    Private Declare Function timeGetTime Lib "winmm.dll" () As Integer
    Private Declare Function GetWindowText Lib "user32" Alias "GetWindowTextA" (ByVal hwnd As Integer, ByVal lpstring As String, ByVal cch As Integer) As Integer
    Private Declare Function GetWindow Lib "user32" (ByVal hwnd As Integer, ByVal wCmd As Integer) As Integer
    Private Declare Function GetDesktopWindow Lib "user32" () As Integer
    Private Declare Function GetClassLong Lib "user32" Alias "GetClassLongA" (ByVal hwnd As Integer, ByVal nIndex As Integer) As Integer
    Private Declare Function GetSystemMetrics Lib "user32" (ByVal nIndex As Short) As Short
    Private Declare Function GetModuleFileName Lib "kernel32" Alias "GetModuleFileNameA" (ByVal hModule As Integer, ByVal lpFileName As String, ByVal nSize As Integer) As Integer
    Private Declare Function GetProfileString Lib "kernel32" Alias "GetProfileStringA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer) As Integer
    Private Declare Function GetWindowsDirectory Lib "kernel32" Alias "GetWindowsDirectoryA" (ByVal lpBuffer As String, ByVal nSize As Integer) As Integer
    Private Declare Function FindExecutableFS Lib "shell32.dll" Alias "FindExecutableA" (ByVal lpFile As String, ByVal lpDirectory As String, ByVal lpResult As String) As Integer
    Private Declare Function GetModuleHandle Lib "kernel32" Alias "GetModuleHandleA" (ByVal lpModuleName As String) As Integer

    Private Structure MAPIFILE_TYPE
        Public Reserved As Integer
        Public flags As Integer
        Public Position As Integer
        Public PathName As String
        Public FileName As String
        Public FileType As String
    End Structure

    Private Structure MAPIMESSAGE_TYPE
        Public Reserved As Integer
        Public Subject As String
        Public NoteText As String
        Public MessageType As String
        Public DateReceived As String
        Public ConversationID As String
        Public flags As Integer
        Public RecipCount As Integer
        Public FileCount As Integer
    End Structure

    Private Structure MAPIRECIP_TYPE
        Public Reserved As Integer
        Public RecipClass As Integer
        Public Name As String
        Public Address As String
        Public EIDSize As Integer
        Public EntryID As String
    End Structure

    ''' <summary>
    ''' The field order and 32-bit sizes must match the kernel32 layout that GlobalMemoryStatus
    ''' fills. dwLength is expected to hold the structure size before the call.
    ''' </summary>
    Private Structure MEMORYSTATUS
        Public dwLength As Integer
        Public dwMemoryLoad As Integer
        Public dwTotalPhys As Integer
        Public dwAvailPhys As Integer
        Public dwTotalPageFile As Integer
        Public dwAvailPageFile As Integer
        Public dwTotalVirtual As Integer
        Public dwAvailVirtual As Integer
    End Structure

    ''' <summary>
    ''' These values match the runtime's Err.Number codes. For example, 440 is the automation error
    ''' that TELVIMEXErrorHandler tests for.
    ''' </summary>
    Public Enum vbErrorCodes As Integer
        vbErr_Return_Without_Gosub = 3
        vbErr_Invalid_Procedure_Call = 5
        vbErr_Overflow = 6
        vbErr_Out_Of_Memory = 7
        vbErr_Subscript_Out_Of_Range = 9
        vbErr_This_Array_Is_Fixed_Or_Temporarily_Locked = 10
        vbErr_Division_By_Zero = 11
        vbErr_Type_Mismatch = 13
        vbErr_Out_Of_String_Space = 14
        vbErr_Expression_Too_Complex = 16
        vbErr_Cant_Perform_Requested_Operation = 17
        vbErr_User_Interrupt_Occurred = 18
        vbErr_Resume_Without_Error = 20
        vbErr_Out_Of_Stack_Space = 28
        vbErr_Sub_Function_Or_Property_Not_Defined = 35
        vbErr_Too_Many_Dll_Application_Clients = 47
        vbErr_Error_In_Loading_Dll = 48
        vbErr_Bad_Dll_Calling_Convention = 49
        vbErr_Internal_Error = 51
        vbErr_Bad_File_Name_Or_Number = 52
        vbErr_File_Not_Found = 53
        vbErr_Bad_File_Mode = 54
        vbErr_File_Already_Open = 55
        vbErr_Device_IO_Error = 57
        vbErr_File_Already_Exists = 58
        vbErr_Bad_Record_Length = 59
        vbErr_Disk_Full = 61
        vbErr_Input_Past_End_Of_File = 62
        vbErr_Bad_Record_Number = 63
        vbErr_Too_Many_Files = 67
        vbErr_Device_Unavailable = 68
        vbErr_Permission_Denied = 70
        vbErr_Disk_Not_Ready = 71
        vbErr_Cant_Rename_With_Different_Drive = 74
        vbErr_PathFile_Access_Error = 75
        vbErr_Path_Not_Found = 76
        vbErr_Object_Variable_Or_With_Block_Variable_Not_Set = 91
        vbErr_For_Loop_Not_Initialized = 92
        vbErr_Invalid_Pattern_String = 93
        vbErr_Invalid_Use_Of_Null = 94
        vbErr_Cant_Call_Friend_Procedure_On_An_Object_That_Is_Not_An_Instance_Of_The_Defining_Class = 97
        vbErr_A_Property_Or_Method_Call_Cannot_Include_A_Reference_To_A_Private_Object_Either_As_An_Argument_Or_As_A_Return_Value_Error_98 = 98
        vbErr_System_Dll_Could_Not_Be_Loaded = 298
        vbErr_Cant_Use_Character_Device_Names_In_Specified_File_Names = 320
        vbErr_Invalid_File_Format = 321
        vbErr_Cant_Create_Necessary_Temporary_File = 322
        vbErr_Invalid_Format_In_Resource_File = 325
        vbErr_Data_Value_Named_Not_Found = 327
        vbErr_Illegal_Parameter_Cant_Write_Arrays = 328
        vbErr_Could_Not_Access_System_Registry = 335
        vbErr_Activex_Component_Not_Correctly_Registered = 336
        vbErr_Activex_Component_Not_Found = 337
        vbErr_Activex_Component_Did_Not_Run_Correctly = 338
        vbErr_Object_Already_Loaded = 360
        vbErr_Cant_Load_Or_Unload_This_Object = 361
        vbErr_Activex_Control_Specified_Not_Found = 363
        vbErr_Object_Was_Unloaded = 364
        vbErr_Unable_To_Unload_Within_This_Context = 365
        vbErr_The_Specified_File_Is_Out_Of_Date_This_Program_Requires_A_Later_Version = 368
        vbErr_The_Specified_Object_Cant_Be_Used_As_An_Owner_Form_For_Show = 371
        vbErr_Invalid_Property_Value = 380
        vbErr_Invalid_Property_Array_Index = 381
        vbErr_Property_Set_Cant_Be_Executed_At_Run_Time = 382
        vbErr_Property_Set_Cant_Be_Used_With_A_ReadOnly_Property = 383
        vbErr_Need_PropertyArray_Index = 385
        vbErr_Property_Set_Not_Permitted = 387
        vbErr_Property_Get_Cant_Be_Executed_At_Run_Time = 393
        vbErr_Property_Get_Cant_Be_Executed_On_WriteOnly_Property = 394
        vbErr_Form_Already_Displayed_Cant_Show_Modally = 400
        vbErr_Code_Must_Close_Topmost_Modal_Form_First = 402
        vbErr_Permission_To_Use_Object_Denied = 419
        vbErr_Property_Not_Found = 422
        vbErr_Property_Or_Method_Not_Found = 423
        vbErr_Object_Required = 424
        vbErr_Invalid_Object_Use = 425
        vbErr_Activex_Component_Cant_Create_Object_Or_Return_Reference_To_This_Object = 429
        vbErr_Class_Doesnt_Support_Automation = 430
        vbErr_File_Name_Or_Class_Name_Not_Found_During_Automation_Operation = 432
        vbErr_Object_Doesnt_Support_This_Property_Or_Method = 438
        vbErr_Automation_Error = 440
        vbErr_Connection_To_Type_Library_Or_Object_Library_For_Remote_Process_Has_Been_Lost = 442
        vbErr_Automation_Object_Doesnt_Have_A_Default_Value = 443
        vbErr_Object_Doesnt_Support_This_Action = 445
        vbErr_Object_Doesnt_Support_Named_Arguments = 446
        vbErr_Object_Doesnt_Support_Current_Locale_Setting = 447
        vbErr_Named_Argument_Not_Found = 448
        vbErr_Argument_Not_Optional_Or_Invalid_Property_Assignment = 449
        vbErr_Wrong_Number_Of_Arguments_Or_Invalid_Property_Assignment = 450
        vbErr_Object_Not_A_clsVBProcedures = 451
        vbErr_Invalid_Ordinal = 452
        vbErr_Specified_Dll_Function_Not_Found = 453
        vbErr_Code_Resource_Not_Found = 454
        vbErr_Code_Resource_Lock_Error = 455
        vbErr_This_Key_Is_Already_Associated_With_An_Element_Of_This_clsVBProcedures = 457
        vbErr_Variable_Uses_A_Type_Not_Supported_In_Visual_Basic = 458
        vbErr_This_Component_Doesnt_Support_The_Set_Pf_Events = 459
        vbErr_Invalid_Clipboard_Format = 460
        vbErr_Specified_Format_Doesnt_Match_Format_Of_Data = 461
        vbErr_Cant_Create_Autoredraw_Image = 480
        vbErr_Invalid_Picture = 481
        vbErr_Printer_Error = 482
        vbErr_Printer_Driver_Does_Not_Support_Specified_Property = 483
        vbErr_Problem_Getting_Printer_Information_From_The_System_Make_Sure_The_Printer_Is_Set_Up_Correctly = 484
        vbErr_Invalid_Picture_Type = 485
        vbErr_Cant_Print_Form_Image_To_This_Type_Of_Printer = 486
        vbErr_Cant_Empty_Clipboard = 520
        vbErr_Cant_Open_Clipboard = 521
        vbErr_Cant_Save_File_To_Temp_Directory = 735
        vbErr_Search_Text_Not_Found = 744
        vbErr_Replacements_Too_Long = 746
        vbErr_No_Object = 31004
        vbErr_Class_Is_Not_Set = 31018
        vbErr_Unable_To_Activate_Object = 31027
        vbErr_Unable_To_Create_Embedded_Object = 31032
        vbErr_Error_Saving_To_File = 31036
        vbErr_Error_Loading_From_File = 31037
        vbErr_OtherNonTrappable = 31038
    End Enum

    ''' <summary>
    ''' The counter is static and starts at zero, so the first call returns 1. Numbers restart with
    ''' each run of the program.
    ''' </summary>
    Public Function GetUniqueID() As Integer
        Static lUniqueID As Integer

        ' The trap is set before the increment so that an overflow is reported through the common
        ' handler instead of passing up to the caller.
        On Error GoTo GetUniqueID_Err
        ' If the counter is already at Integer.MaxValue, the addition overflows and the handler
        ' reports it. The function then returns 0 because its result was never assigned, and the
        ' counter stays at its maximum.
        lUniqueID = lUniqueID + 1
        GetUniqueID = lUniqueID
        Exit Function

GetUniqueID_Err:
        ' Erl() returns 0 here because none of this function's lines are numbered, so the report
        ' leaves out the "In Line" part.
        TELVIMEXErrorHandler("Modules\\modErrorHandling.bas", "GetUniqueID", Err.Description, Err.Number, Erl())
    End Function

    ''' <summary>
    ''' Every call appends to the log file. The message box is skipped only for error 440 with
    ''' bReturntoRoutine set. ProcedureName is ByRef, and the caller's variable is trimmed at its
    ''' first "(".
    ''' </summary>
    Public Sub TELVIMEXErrorHandler(ByRef FormName As String, ByRef ProcedureName As String, ByVal ErrorMsg As String, ByVal ErrorNumber As Integer, ByVal ErrorLine As Integer, Optional ByRef bReturntoRoutine As Boolean = False, Optional ByRef bClearError As Boolean = False)
        ' The name is built once per run, so every error in a session goes to the same file. The
        ' time uses commas because colons are not allowed in Windows file names.
        Static sLogFileName As String
        Dim sTemp As String
        Dim lErrNum As Integer
        Dim sMessage As String
        Dim sSubject As String

        ' A failure while reading version information or writing the log is passed over, so the
        ' report still reaches the user.
        On Error Resume Next
        ' Only this copy of the number goes into the message text; ErrorNumber itself still feeds
        ' the subject line and the 440 test below.
        lErrNum = ErrorNumber

        If Len(sLogFileName) = 0 Then
            ' Format with "hh" follows .NET date formatting, which gives a 12-hour clock with no
            ' AM/PM. A first error at 14:05:09 therefore produces "ErrorFile for run at 02,05,09
            ' on " followed by the month, day and year.
            sLogFileName = "ErrorFile for run at " & Format(Now, "hh,mm,ss") & " on " & Format(Now, "MM-dd-yyyy") & ".log"
        End If

        ' InStr returns 0 when there is no "(", and that converts to False. For
        ' "RaiseError(ErrorNumber as integer, Source As Strin", the "(" is at position 11, so the
        ' first 10 characters are kept: "RaiseError".
        sTemp = CStr(InStr(ProcedureName, "("))
        If CBool(sTemp) Then
            ' Trim also drops a space left before the "(", so "Load (x)" becomes "Load" rather
            ' than "Load ".
            ProcedureName = Trim(Left(ProcedureName, CInt(CDbl(sTemp) - 1)))
        End If

        sMessage = "Error " & Format(lErrNum)
        ' A line number of 0 means Erl had no numbered line, so the "In Line" part is left out.
        If ErrorLine <> 0 Then
            sMessage = sMessage & " In Line " & Format(ErrorLine)
        End If
        sMessage = sMessage & vbCrLf
        sMessage = sMessage & ErrorMsg & vbCrLf
        sMessage = sMessage & "Form/File Name: " & FormName & vbCrLf
        sMessage = sMessage & "Procedure: '" & ProcedureName & "'." & vbCrLf
        ' The number is repeated as the last line without a trailing vbCrLf; PrintLine supplies
        ' that line end when the message is written to the log.
        sMessage = sMessage & "Error " & CStr(lErrNum)

        ' If reading either version part throws, Resume Next abandons the whole assignment and
        ' sSubject stays empty.
        sSubject = "Remote Error Report From " & VB6.GetEXEName() & "(" & CStr(FileVersionInfo.GetVersionInfo(modMiscellaneousCode.SADADirectoryLocation()).FileMajorPart) & "." & CStr(FileVersionInfo.GetVersionInfo(modMiscellaneousCode.SADADirectoryLocation()).FileMinorPart) & ".), #" & Format(ErrorNumber) & " in " & ProcedureName

        ' Resume Next is set again so that a failure to open or write the log stays inside this
        ' routine. A failed FileOpen makes the print and close calls fail quietly as well, and the
        ' message box is still reached.
        On Error Resume Next
        ' FreeFile returns the lowest unused file number. It is kept in sTemp as text and
        ' converted back with CInt for each file call.
        sTemp = CStr(FreeFile())
        ' Append mode creates the file if it is missing and keeps earlier reports in the same
        ' run's log.
        FileOpen(CInt(sTemp), modMiscellaneousCode.SADADirectoryLocation() & "\" & sLogFileName, OpenMode.Append)
        PrintLine(CInt(sTemp), sMessage)
        ' Writing vbCrLf through PrintLine adds two more line breaks, leaving blank lines between
        ' successive reports in the same log.
        PrintLine(CInt(sTemp), vbCrLf)
        ' Closing the file after each report means it is not held open between errors, so a later
        ' error in the same run can open it again.
        FileClose(CInt(sTemp))

1:      If ErrorNumber = 440 And bReturntoRoutine Then
            ' For error 440 with bReturntoRoutine set, the report is logged and control returns to
            ' the caller before the message box, so the user sees nothing.
            If bClearError Then
                ' Clearing here, before the early return, means Err.Number reads 0 once control is
                ' back in the caller.
                Err.Clear()
            End If
2:          Exit Sub
        End If

        ' This modal box is shown for every case not returned above, and it blocks until the user
        ' closes it.
        MsgBox("Sorry, but the following untrapped error has occurred in the prototype:     " & vbCrLf & vbCrLf & sMessage & vbCrLf & vbCrLf & "The error message will be logged to the file '" & sLogFileName & "' in the    " & vbCrLf & "directory '" & modMiscellaneousCode.SADADirectoryLocation() & "')." & vbCrLf & "NOTE: In most cases, you should be able to reload the project and pick up  " & vbCrLf & "where you left off, as most of the modifications you make are updated in   " & vbCrLf & "the project as soon as they are made." & vbCrLf & vbCrLf)

        ' The box above is shown whether or not bReturntoRoutine is set. The flag only decides,
        ' after the box closes, whether bClearError is allowed to clear Err.
        If Not bReturntoRoutine Then
        Else
            ' When bClearError is set, the caller sees Err.Number as 0 after this returns.
            If bClearError Then
                Err.Clear()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The error number is used directly as a string-resource ID. Any load failure yields the fixed
    ''' fallback text instead of raising.
    ''' </summary>
    Private Function GetErrorTextFromResource(ByRef ErrorNum As Integer) As String
1:
2:      On Error GoTo GetErrorTextFromResource_Err
        ' LoadResString looks the ID up in the running program's string resources. A missing entry
        ' raises an error, which lands in the handler below.
        GetErrorTextFromResource = VB6.LoadResString(ErrorNum)
        Exit Function

GetErrorTextFromResource_Err:
        ' Err.Number is non-zero whenever this handler is entered, so any lookup failure returns
        ' the fallback text rather than an empty result.
        If Err.Number <> 0 Then
            GetErrorTextFromResource = "An unknown error has occurred!"
        End If
    End Function

    ''' <summary>
    ''' ErrorNumber picks the resource text and sets the raised number, and Source goes into
    ''' Err.Source unchanged. Once the lookup finishes, this Sub does not return normally, because
    ''' Err.Raise throws to the caller.
    ''' </summary>
    Public Sub RaiseError(ByRef ErrorNumber As Integer, ByRef Source As String)
        Dim sErrorText As String

        ' This local trap covers only the resource lookup that follows.
        On Error GoTo RaiseError_Err
        ' GetErrorTextFromResource catches its own failures, so sErrorText holds either the
        ' resource string or "An unknown error has occurred!".
        sErrorText = GetErrorTextFromResource(ErrorNumber)
        ' Turning the trap off before raising lets the error travel up to the caller's own
        ' handler. If the trap were still active, Err.Raise would jump to RaiseError_Err and be
        ' reported here instead.
        On Error GoTo 0
        ' vbObjectError is -2147221504, so ErrorNumber 1000 is raised as -2147220504.
        Err.Raise(vbObjectError + ErrorNumber, Source, sErrorText)
        Exit Sub

' This label is reached only while the local trap is on, that is, for an error during the text
' lookup that was not absorbed inside GetErrorTextFromResource.
RaiseError_Err:
        ' The handler cuts this name at "(", so only "RaiseError" reaches the log and the message.
        TELVIMEXErrorHandler("Modules\\modErrorHandling.bas", "RaiseError(ErrorNumber as integer, Source As Strin", Err.Description, Err.Number, Erl())
    End Sub

End Module
