Option Strict Off
Option Explicit On
''' <summary>
''' Loads and frees native libraries through kernel32. Windows keeps a reference count for each
''' loaded library, and these helpers depend on it.
''' </summary>
Module modDllMemoryManagement
	
	'Loads a library if it is not loaded yet.  If it is loaded, does nothing.
	'If it cannot load it, reports it in the info message.
    Public Function LoadLibraryIfItIsNotLoadedAlready(ByRef strModuleName As String, ByRef strInfoMsg As String) As Integer
        Dim lReturnValue As Integer
        
        ' An already loaded module is not loaded again. Its reference count stays the same, and
        ' the return value is 1 rather than a module handle.
        If bModuleIsLoaded(strModuleName) Then
            strInfoMsg = "No errors. Module was already loaded."
            LoadLibraryIfItIsNotLoadedAlready = 1
        Else
            lReturnValue = LoadLibrary(strModuleName)
            ' LoadLibrary returns 0 when the module cannot be loaded.
            If lReturnValue > 0 Then
                strInfoMsg = "No errors. Had to load module."
                LoadLibraryIfItIsNotLoadedAlready = lReturnValue
            Else
                strInfoMsg = "Error. Could not load module " & strModuleName & "."
                LoadLibraryIfItIsNotLoadedAlready = lReturnValue
            End If
        End If
        
    End Function
    
    'Checks the number of instances that windows believes that the library has been loaded
    'Frees all instances reported by GetModuleHandle.
    Public Sub FreeAllInstancesofLibraryGivenName(ByRef strModuleName As String, ByRef strErrMsg As String, ByRef NumberofTimesItWasLoaded As Integer)
        Dim lModuleHandle As Integer
        Dim lReturnValue As Integer
        
        lModuleHandle = 1
        NumberofTimesItWasLoaded = 0
        
        ' Each FreeLibrary call lowers the reference count by one, and the loop ends once Windows
        ' unloads the module. A library loaded three times takes three passes.
        Do While bModuleIsLoaded(strModuleName)
            lModuleHandle = GetModuleHandle(strModuleName)

            'if the library is loaded into memory, free it!
            'repeat until we don't recieve a valid module handle from getModuleHandle
            If lModuleHandle > 0 Then
                NumberofTimesItWasLoaded = NumberofTimesItWasLoaded + 1
                lReturnValue = FreeLibrary(lModuleHandle)
                'check for error
                If lReturnValue = 0 Then
                    strErrMsg = "Error trying to free instance #" & NumberofTimesItWasLoaded & " of the library " & strModuleName & "."
                    ' When a free fails, the count holds the number of instances tried so far,
                    ' including the failed one.
                    Exit Sub
                End If
            Else
                If NumberofTimesItWasLoaded = 0 Then
                    strErrMsg = "No instances of " & strModuleName & " were found."
                    Exit Sub
                End If
            End If
        Loop
        ' A module that was not loaded on entry skips the loop and also ends here, with a count of
        ' 0.
        strErrMsg = "No errors"
    End Sub
    
    Public Function bModuleIsLoaded(ByRef strModuleName As String) As Boolean

        Dim lModuleHandle As Integer

        ' GetModuleHandle returns 0 for a module that is not loaded and adds no reference, so this
        ' check can run as often as needed.
        lModuleHandle = GetModuleHandle(strModuleName)
        bModuleIsLoaded = (lModuleHandle > 0)

    End Function

	' ---------------------------------------------------------
	' *** Dll handling functions - use extreme caution ***
	' ---------------------------------------------------------
	' Return the handle of a given Dll module.
	' You can pass the complete filename or just the
	' basename: the API function searches for the whole
	' name. If found, returns a handle; otherwise it
	' returns 0.
    Public Declare Function GetModuleHandle Lib "kernel32" Alias "GetModuleHandleA" (ByVal lpModuleName As String) As Integer


	' Free a loaded library and decrement the usage
	' count. If it reaches 0, unload the Dll files.
    Public Declare Function FreeLibrary Lib "kernel32" (ByVal hLibModule As Integer) As Integer

	' Load a library and at the same time increment
	' the usage count for the module. From the MS
	' documentation: you can use the "called first,
	' freed last" rule, so each extra call to
	' LoadLibrary should be ballanced by a corresponding
	' call to FreeLibrary.
    Public Declare Function LoadLibrary Lib "kernel32" Alias "LoadLibraryA" (ByVal lpLibFileName As String) As Integer

End Module
