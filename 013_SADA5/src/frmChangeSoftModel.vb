' Lets the user pick a threshold and a hard-data chemical through a modal dialog, where the
' chemical is chosen by first picking a media type. ShowChangeSoftModelForm copies the caller's
' contaminant arrays into fields, fills the media combo and preselects the media holding the
' current chemical. Changing the media selection refills the chemical combo through
' FillInContaminantNames, and changing the chemical selection updates mlChemicalId. OK and
' Command1 hide the form to end ShowDialog, after which the threshold and chemical id are written
' back unless the dialog was cancelled.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmChangeSoftModel
	Inherits System.Windows.Forms.Form
	'*****************************************************************************
    '*  SADA : frmChangeSoftModel
	'*****************************************************************************
	Const mclHelpContextID As Integer = 1507
	Private mbAllowUnload As Boolean
	Private msNewDataName As String
	Private mbCanceled As Boolean
	
	''' <summary>
	''' Maps a media combo position to a media id; slot 0 stays 0 for the "None Yet" entry.
	''' </summary>
	Private mlMediaIdIndex() As Integer
	Private mlContaminantIdIndex() As Integer
	Private msContaminantNames() As String
	''' <summary>
	''' Row N holds the contaminant ids of media type N in columns 1 to mlNumberOfMediaTypes(N).
	''' </summary>
	Private mlMediaTypeContaminantArray(,) As Integer
	Private mbContaminantIsIncluded() As Boolean
	Private mlMediaId As Integer
	Private mlChemicalId As Integer
    Private mlNumberOfMediaTypes() As Integer
    Private mclsSADAConstants As New clsSADAConstants
	
	''' <summary>
	''' A valid threshold is non-empty and numeric. abOk is only ever set to True, so the caller
	''' must pass False in.
	''' </summary>
	Public Sub CheckForm(ByRef abOk As Boolean)
        Dim lbMessage As Boolean
		lbMessage = True
		If txtThreshold.Text <> "" Then
			If IsNumeric(txtThreshold.Text) Then
				lbMessage = False
			End If
		End If
		
		If lbMessage Then
			MsgBox("You must enter a valid threshold value.")
		Else
			abOk = True
		End If
	End Sub
	
	Public Sub UnloadTheForm()
		mbAllowUnload = True
		Me.Close()
	End Sub
	
	Public Sub ShowChangeSoftModelForm(ByRef adThreshold As Double, ByRef aclsMediaData As clsMediaData, ByRef asContaminantNames() As String, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef alNumberOfMediaTypes() As Integer, ByRef abContaminantIsIncluded() As Boolean, ByRef alHardDataChemicalId As Integer, ByRef abCanceled As Boolean, ByRef afrmOwner As System.Windows.Forms.Form)
        Dim K, L, N As Integer
        Dim lMediaId As Integer
		Dim lNumberOfChemicals As Integer
		Dim lNumberOfMediaTypes As Integer
		Dim lNumberOfContaminants As Integer
		Dim lColumnPosition As Integer

        txtThreshold.Text = CStr(adThreshold)
		
        ' Stays active for the rest of the method. If either caller array is unallocated, UBound
        ' fails and the count stays 0, which selects the Else branch.
        On Error Resume Next
		lNumberOfContaminants = UBound(asContaminantNames)
		lNumberOfMediaTypes = UBound(alMediaTypeContaminantArray)
        mlChemicalId = alHardDataChemicalId
        ' -1 matches no combo entry, so the first media selection always differs and fills the
        ' chemical list.
        mlMediaId = -1
        If lNumberOfMediaTypes > 0 And lNumberOfContaminants > 0 Then

            ReDim msContaminantNames(lNumberOfContaminants)
            ReDim mlContaminantIdIndex(lNumberOfContaminants)
            ReDim mbContaminantIsIncluded(lNumberOfContaminants)
            ReDim mlMediaTypeContaminantArray(lNumberOfMediaTypes, lNumberOfContaminants)
            ReDim mlNumberOfMediaTypes(lNumberOfMediaTypes)
            For K = 1 To lNumberOfContaminants
                msContaminantNames(K) = asContaminantNames(K)
                mbContaminantIsIncluded(K) = abContaminantIsIncluded(K)
            Next K


            lColumnPosition = 0


            ' lColumnPosition ends as the last media type whose list contains the hard-data
            ' chemical. For example, if the id appears under types 2 and 4, it ends as 4.
            For N = 1 To lNumberOfMediaTypes
                lNumberOfChemicals = alNumberOfMediaTypes(N)
                For K = 1 To lNumberOfChemicals
                    mlMediaTypeContaminantArray(N, K) = alMediaTypeContaminantArray(N, K)
                    mlNumberOfMediaTypes(N) = alNumberOfMediaTypes(N)
                    If (mlMediaTypeContaminantArray(N, K) = alHardDataChemicalId) Then lColumnPosition = N
                Next K
            Next N
            ''Fill in the Media Types
            ReDim mlMediaIdIndex(13)
            L = 0
            cmbMediaType.Items.Clear()
            cmbMediaType.Items.Add("None Yet")
            ' Only available media are listed, and the results-gallery media is skipped, so combo
            ' positions and media ids can differ.
            For lMediaId = 1 To clsMediaTypes.NumberOfMediaTypes
                If aclsMediaData.MediaIsAvailable(lMediaId) Then
                    If lMediaId <> clsMediaTypes.ResultsGalleryMedia Then
                        L = L + 1
                        mlMediaIdIndex(L) = lMediaId
                        cmbMediaType.Items.Add(aclsMediaData.MediaName(lMediaId))
                    End If
                End If
            Next lMediaId
            ' Repeats the same filter to turn the media id into its combo position. For example,
            ' with media 1 and 3 available and lColumnPosition 3, the second entry gives L=2.
            L = 0
            For lMediaId = 1 To clsMediaTypes.NumberOfMediaTypes
                If aclsMediaData.MediaIsAvailable(lMediaId) Then
                    If lMediaId <> clsMediaTypes.ResultsGalleryMedia Then
                        L = L + 1
                        If lMediaId = lColumnPosition Then
                            lColumnPosition = L
                            Exit For
                        End If
                    End If
                End If
            Next lMediaId

            ' Fires cmbMediaType_SelectedIndexChanged, which fills the chemical combo and selects
            ' the hard-data chemical.
            cmbMediaType.SelectedIndex = lColumnPosition
        Else  'no hard data
            cmbMediaType.Items.Clear()
            cmbMediaType.Items.Add("None Yet")
            cmbChemicalName.Items.Clear()
            cmbChemicalName.Items.Add("Not Used")


            cmbMediaType.Enabled = True
            cmbChemicalName.Enabled = True
        End If
        ' Blocks until OK or Command1 hides the form.
        ShowDialog(afrmOwner)
        abCanceled = mbCanceled

        If Not abCanceled Then
            alHardDataChemicalId = mlChemicalId
            ' OK only hides the form after CheckForm confirms the text is numeric.
            adThreshold = CDbl(txtThreshold.Text)
        End If
		
	End Sub
	
	''' <summary>
	''' Rebuilds the chemical combo for one media id. It lists only included contaminants and
	''' records each one's id in alContaminantListIndex at the matching zero-based combo position.
	''' </summary>
	Public Sub FillInContaminantNames(ByRef alContaminantListIndex() As Integer, ByRef asContaminantNames() As String, ByRef abContaminantIsIncluded() As Boolean, ByRef alMediaId As Integer, ByRef alNumberOfMediaTypes() As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef alPreferredChemicalId As Integer)
		
        Dim K As Integer
        Dim lContaminantId As Integer

		cmbChemicalName.Items.Clear()
        Dim lColumnPosition As Integer
        Dim lLoopCount As Integer
        lColumnPosition = 0
        If alMediaId > 0 Then
            ReDim alContaminantListIndex(alNumberOfMediaTypes(alMediaId))
            For K = 1 To alNumberOfMediaTypes(alMediaId)
                lContaminantId = alMediaTypeContaminantArray(alMediaId, K)
                If abContaminantIsIncluded(lContaminantId) Then
                    lLoopCount = lLoopCount + 1
                    ' lColumnPosition is one-based among the listed items. For example, with ids
                    ' 7, 3 and 9, where 3 is excluded and 9 is preferred, 7 gets 1 and 9 gets 2.
                    If lContaminantId = alPreferredChemicalId Then lColumnPosition = lLoopCount
                    cmbChemicalName.Items.Add(asContaminantNames(lContaminantId))
                    alContaminantListIndex(lLoopCount - 1) = lContaminantId
                End If
            Next K
            cmbChemicalName.Enabled = True
        Else
            cmbChemicalName.Enabled = False
            cmbChemicalName.Items.Add("Not Used")
            ' The resulting selection of index 0 sets mlChemicalId to 0 through
            ' cmbChemicalName_SelectedIndexChanged.
            alContaminantListIndex(0) = 0
        End If

        ' Converts the one-based position to a combo index, so 2 becomes 1. With no preferred
        ' match, the first entry is selected.
        cmbChemicalName.SelectedIndex = Max(0, lColumnPosition - 1)
	End Sub
	
	
	Private Sub cmbChemicalName_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbChemicalName.SelectedIndexChanged
		' Relies on mlContaminantIdIndex being filled in the same order as the combo items.
		mlChemicalId = mlContaminantIdIndex((cmbChemicalName.SelectedIndex))
	End Sub
	
	
	Private Sub cmbMediaType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMediaType.SelectedIndexChanged
		' Refills only when the media actually changes. Passing mlChemicalId as the preferred id
		' keeps the current chemical selected if the new media also lists it.
		If mlMediaId <> mlMediaIdIndex((cmbMediaType.SelectedIndex)) Then
			mlMediaId = mlMediaIdIndex(cmbMediaType.SelectedIndex)
			FillInContaminantNames(mlContaminantIdIndex, msContaminantNames, mbContaminantIsIncluded, mlMediaId, mlNumberOfMediaTypes, mlMediaTypeContaminantArray, mlChemicalId)
		End If
	End Sub
	
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		Dim lbOK As Boolean
		'Check Form
		mbCanceled = False
		CheckForm(lbOK)
		' An invalid threshold leaves the dialog open.
		If lbOK Then
			Me.Hide()
		End If
	End Sub
	
	
	Private Sub cmdStepHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepHelp.Click
        ShowHelpFile(Me, cmdStepHelp.Tag)
	End Sub
	
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		' With the flag set, ShowChangeSoftModelForm leaves the caller's threshold and chemical id
		' untouched.
		mbCanceled = True
		Me.Hide()
	End Sub
End Class
