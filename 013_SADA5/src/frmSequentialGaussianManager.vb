Imports System.Threading
''' <summary>
''' Runs the native simulation on a worker thread. The DLL reports progress through a callback, and
''' the dialog stays up until the worker or the user hides it.
''' </summary>
Public Class frmSequentialGaussianManager
    'before calling RunSequentialGaussianModel() set the change date for the delegate (like a function pointer)
    Public theDelegate As receiveUpdatedInfo
    Private dllWorkerThread As Thread
    ''' <summary>
    ''' Stdcall-decorated name with 4 bytes of arguments, which is the single callback pointer.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("sgsimm.dll", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, _
    SetLastError:=True, ExactSpelling:=True, EntryPoint:="_sgsimdll@4")> Public Shared Sub sgsimdll(ByVal callback As receiveUpdatedInfo)
    End Sub
    ''' <summary>
    ''' True while the cancel prompt is open. Callbacks still record values but skip UI updates.
    ''' </summary>
    Private mbUserHasPressedCancel As Boolean
    Private mlMostRecentInfoOneSentByDLL As Integer
    Private mlMostRecentInforTwoSentByDLL As Integer
    Private mlNumberOfBlocks As Integer
    Private mbcanceled As Boolean

    ''' <summary>
    ''' abCanceled comes back True only when the user confirmed the cancel.
    ''' </summary>
    Public Sub ShowTheForm(ByRef alNumberOfSimulations As Integer, ByRef alNumberofBlocks As Integer, ByRef abCanceled As Boolean)

        mbcanceled = False
        prgSimulation.Minimum = 0
        prgSimulation.Maximum = alNumberOfSimulations
        prgBlocks.Minimum = 0
        prgBlocks.Maximum = alNumberofBlocks
        mlNumberOfBlocks = alNumberofBlocks
        ' Started once the dialog is up (ShowDialog blocks until someone hides the form): a worker
        ' that ended before it was shown would hide a form not yet shown.
        AddHandler Me.Shown, AddressOf RunSequentialGaussianModel
        Me.ShowDialog()
        abCanceled = mbcanceled
    End Sub

    'this stuff is to update the form for controlling from a different thread
    Public Delegate Sub SetFormCloseCallback(ByRef afrm As System.Windows.Forms.Form)
    Private Sub HideMeFromAnotherThread(ByRef afrm As System.Windows.Forms.Form)
        On Error Resume Next
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If afrm.InvokeRequired Then
            Dim d As New SetFormCloseCallback(AddressOf HideMeFromAnotherThread)
            Dim tempargs(0) As Object
            tempargs(0) = afrm
            ' Invoke runs on the UI thread and blocks the worker until the hide completes.
            Me.Invoke(d, tempargs)
        Else
            afrm.Hide()
        End If
    End Sub

    'use the following to update the progress bar control from a different thread
    Public Delegate Sub SetBarCallback(ByVal simval As Integer)
    Public Delegate Sub SetLblCallback(ByVal text As String)
    Private Sub SetSimulationProgress(ByVal simval As Integer)
        On Error Resume Next
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.prgSimulation.InvokeRequired Then
            Dim d As New SetBarCallback(AddressOf SetSimulationProgress)
            Me.Invoke(d, New Object() {CObj(simval)})
        Else
            ' A value outside Minimum..Maximum throws. That error is ignored here and the bar
            ' keeps its old value.
            prgSimulation.Value = simval
        End If
    End Sub
    Private Sub SetBlockProgress(ByVal blockval As Integer)
        On Error Resume Next
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.prgBlocks.InvokeRequired Then
            Dim d As New SetBarCallback(AddressOf SetBlockProgress)
            Me.Invoke(d, New Object() {CObj(blockval)})
        Else
            prgBlocks.Value = blockval
        End If
    End Sub

    ''' <summary>
    ''' Must match the native callback. Both arguments are ByRef, so they arrive as pointers.
    ''' </summary>
    Public Delegate Sub receiveUpdatedInfo(ByRef someInfo As Integer, ByRef someOtherInfo As Integer)

    Public Sub updatedInfo(ByRef someInfo As Integer, ByRef someOtherInfo As Integer)
        mlMostRecentInfoOneSentByDLL = someInfo
        mlMostRecentInforTwoSentByDLL = someOtherInfo

        If Not mbUserHasPressedCancel Then
            ' Info two is the simulation count and info one is the block count.
            UpdateTheProgress(mlMostRecentInforTwoSentByDLL, mlMostRecentInfoOneSentByDLL, mlNumberOfBlocks)
        End If
    End Sub
    Public Sub UpdateTheProgress(ByRef alSimulationCount As Integer, ByVal alBlockCount As Integer, ByRef alNumberOfBlocks As Integer)
        SetSimulationProgress(alSimulationCount)
        ' Limits cross-thread Invokes. Example: with 250 blocks the bar moves at 100, 200 and 250.
        If alBlockCount Mod 100 = 0 Or alBlockCount = alNumberOfBlocks Then
            SetBlockProgress(alBlockCount)
        End If
    End Sub
    Public Sub startTheDLLInAThread()
        ' The field keeps the delegate referenced, so it is not collected while native code calls
        ' it.
        theDelegate = AddressOf updatedInfo
        sgsimdll(theDelegate)
        ' If the prompt is open, this thread does not hide the form. The No branch does that
        ' instead.
        If Not mbUserHasPressedCancel Then
            UpdateTheProgress(mlMostRecentInforTwoSentByDLL, mlMostRecentInfoOneSentByDLL, mlNumberOfBlocks)
            HideMeFromAnotherThread(Me)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        'Check with the user and if they didn't mean it then don't cancel
        Dim response As Integer
        ' Set before the prompt so callbacks stop touching the UI while the message box is modal.
        mbUserHasPressedCancel = True
        response = MsgBox("Are you sure you wish to cancel simulations?", MsgBoxStyle.YesNo)
        If response = MsgBoxResult.Yes Then    ' User chose Yes.
            mbcanceled = True
            'see documentation for exit message
            If dllWorkerThread IsNot Nothing Then
                ' An abort is raised only once the thread runs managed code again, such as the
                ' next callback.
                dllWorkerThread.Abort()
                dllWorkerThread = Nothing
            End If
            Me.Hide()
        Else    ' User chose No.
            mbUserHasPressedCancel = False
            UpdateTheProgress(mlMostRecentInforTwoSentByDLL, mlMostRecentInfoOneSentByDLL, mlNumberOfBlocks)
            ' The worker may have finished while the prompt was open and skipped its own hide.
            If Not dllWorkerThread.IsAlive Then
                Me.Hide()
            End If
        End If

    End Sub

    Sub RunSequentialGaussianModel()
        Dim thePath As String
        thePath = System.Reflection.Assembly.GetExecutingAssembly.Location
        thePath = System.IO.Path.GetDirectoryName(thePath)
        ' The current directory is part of the DLL search order, so it points at the executable's
        ' folder.
        ChDir(thePath)
        ' Stops a previous run so only one worker writes the shared progress fields.
        If dllWorkerThread IsNot Nothing Then
            If dllWorkerThread.IsAlive Then
                dllWorkerThread.Abort()
            End If
        End If
        dllWorkerThread = New Thread(AddressOf startTheDLLInAThread)
        dllWorkerThread.Start()
    End Sub
End Class
