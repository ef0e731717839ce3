' Lets the user pick one included background contaminant and returns its contaminant index, or 0
' for none. ShowTheForm first has PopulateBackgroundListBox fill the combo box and the array that
' maps each combo position to a contaminant index, then shows the dialog modally. OK and Cancel
' only set mbOk and hide the form, so ShowTheForm resumes and reads the selection only after OK.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmSetBackGroundData
	Inherits System.Windows.Forms.Form
	Private Const mclHelpContextID As Integer = 5007
	
	
	''' <summary>
	''' Maps combo position to contaminant index. It is rebuilt on each ShowTheForm call through the
	''' ByRef parameter of PopulateBackgroundListBox.
	''' </summary>
	Private mlComboBoxToContaminantListArray() As Integer
	Private mbOk As Boolean
    Private mbAllowUnload As Boolean
	
	Public Sub PopulateBackgroundListBox(ByRef asContaminantNames() As String, ByRef alNumberOfBackGroundContaminants As Integer, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef abContaminantIsIncluded() As Boolean, ByRef alComboBoxToContaminantListArray() As Integer)
		Dim objMediaTypes As New clsMediaTypes
        Dim lIndex As Integer
        Dim lBackListCount As Integer
		Dim lAvailableBackgroundContaminantList As Integer
		' This pass only counts the qualifying contaminants, so the map can be sized before the
		' second pass fills it in combo order.
		For lIndex = 1 To alNumberOfBackGroundContaminants
			' The background media's row of the media-type array holds the contaminant index. It indexes both the
			' included flags and the names.
			If abContaminantIsIncluded(alMediaTypeContaminantArray(clsMediaTypes.BackGroundMedia, lIndex)) Then
				lAvailableBackgroundContaminantList = lAvailableBackgroundContaminantList + 1
			End If
		Next lIndex
		' The upper bound equals the count, which leaves one extra slot that ReDim sets to 0. With
		' 3 included contaminants, slots 0 to 2 hold their indices and slot 3, lining up with
		' "(none)", holds 0.
		ReDim alComboBoxToContaminantListArray(lAvailableBackgroundContaminantList)
		cmbBackGroundData.Items.Clear()
		For lIndex = 1 To alNumberOfBackGroundContaminants
			If abContaminantIsIncluded(alMediaTypeContaminantArray(clsMediaTypes.BackGroundMedia, lIndex)) Then
				lBackListCount = lBackListCount + 1
				' lBackListCount was already incremented, so subtracting one keeps map slots
				' aligned with the zero-based combo items.
				alComboBoxToContaminantListArray(lBackListCount - 1) = alMediaTypeContaminantArray(clsMediaTypes.BackGroundMedia, lIndex)
                cmbBackGroundData.Items.Add(asContaminantNames(alMediaTypeContaminantArray(clsMediaTypes.BackGroundMedia, lIndex)))
			End If
		Next lIndex
		cmbBackGroundData.Items.Add("(none)")
		' Defaults to the first included contaminant, or to "(none)" when none qualify.
		cmbBackGroundData.SelectedIndex = 0
    End Sub

    Public Sub ShowTheForm(ByRef asContaminantNames() As String, ByRef alMediaTypeContaminantArray(,) As Integer, ByRef abContaminantIsIncluded() As Boolean, ByRef alNumberOfBackGroundContaminants As Integer, ByRef alBackgroundMatch As Integer)


		PopulateBackgroundListBox(asContaminantNames, alNumberOfBackGroundContaminants, alMediaTypeContaminantArray, abContaminantIsIncluded, mlComboBoxToContaminantListArray)
        ' Unless OK is pressed, alBackgroundMatch keeps the value the caller passed in.
        mbOk = False
        Me.ShowDialog()
		If mbOk Then
			If cmbBackGroundData.SelectedIndex = cmbBackGroundData.Items.Count Then ' (none) - last one
				alBackgroundMatch = 0
			Else
				alBackgroundMatch = mlComboBoxToContaminantListArray(cmbBackGroundData.SelectedIndex)
			End If
		End If
	End Sub
	Public Sub UnloadTheForm()
		mbAllowUnload = True
	End Sub


    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        mbOk = False
        Me.Hide()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        mbOk = True
        Me.Hide()
    End Sub

    Private Sub frmSetBackGroundData_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    End Sub
	
	Private Sub frmSetBackGroundData_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
	End Sub

    Private Sub frmSetBackGroundData_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    End Sub
End Class
