Option Strict Off
Option Explicit On
''' <summary>
''' Modal prompt for a view name and comment. Callers read saveIt, viewName and viewComment after
''' the form hides. saveIt becomes True only through Save View with a non-blank name.
''' </summary>
Friend Class frmGetInfoForSaveView
	Inherits System.Windows.Forms.Form
	
	'------------------------------------------------------------------------------------
	'purpose: allow the user to enter the name of the view that is being saved.  That
	'             name will then show up in the view listbox and can be compared against
	'             other names.
	'inputs: NONE
	'outputs: sName, saveIt
	'------------------------------------------------------------------------------------
	Private m_saveIt As Boolean
	''' <summary>
	''' These track the text boxes through TextChanged, so they hold whatever was last typed, even
	''' after Cancel.
	''' </summary>
	Private m_viewName As String
	Private m_viewComment As String
	
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		Form_Initialize_Renamed()
	End Sub
	
	Public ReadOnly Property viewComment() As String
		Get
			viewComment = m_viewComment
		End Get
	End Property
	
	Public ReadOnly Property viewName() As String
		Get
			viewName = m_viewName
		End Get
	End Property
	
	Public ReadOnly Property saveIt() As Boolean
		Get
			saveIt = m_saveIt
		End Get
	End Property
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		'-------------------------------------------------------------------------------
		'purpose: sets the saveit flag to false and hides the form
		'             inputs: NONE
		'             outputs: NONE
		'--------------------------------------------------------------------------------
		m_saveIt = False
		' Hiding ends the modal loop but keeps the instance, so the caller can still read the
		' properties.
		Me.Hide()
	End Sub
	
	''' <summary>
	''' This tests m_viewName, not the box. Len(Trim(Nothing)) is 0, so a name that was never set
	''' counts as blank, as does one made only of spaces.
	''' </summary>
	Private Sub cmdSaveView_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveView.Click
		'------------------------------------------------------------------------------
		'purpose: sets the saveIt flag to true if the user has entered text.  if not
		'             then it will throw up a dialog and ask them to input a name.
		'             inputs: NONE
		'             outputs: saveIt, sName
		'-----------------------------------------------------------------------------
		If Len(Trim(m_viewName)) <= 0 Then
			MsgBox("The view name cannot be blank")
		Else
			m_saveIt = True
			Me.Hide()
		End If
		
	End Sub
	
	''' <summary>
	''' This resets on every activation, so a form shown again after an earlier Save View starts
	''' with saveIt False.
	''' </summary>
	Private Sub frmGetInfoForSaveView_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		'-------------------------------------------------------------------------
		'purpose: sets the save id flag to false
		'             inputs: NONE
		'             outputs: NONE
		'-------------------------------------------------------------------------
		m_saveIt = False
	End Sub
	
	Private Sub Form_Initialize_Renamed()
		'-----------------------------------------------------------------------------
		'purpose: sets the saveId flag to false
		'             inputs: NONE
		'             outputs: NONE
		'-----------------------------------------------------------------------------
		m_saveIt = False
	End Sub
	
	
	Private Sub frmGetInfoForSaveView_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'-----------------------------------------------------------------------------
		'purpose: sets the saveId flag to false
		'             inputs: NONE
		'             outputs: NONE
		'-----------------------------------------------------------------------------
		m_saveIt = False
	End Sub
	
    ''' <summary>
    ''' The name is cached on every change. cmdSaveView_Click reads this copy, not txtNameForView.
    ''' </summary>
    Private Sub txtNameForView_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNameForView.TextChanged
        '------------------------------------------------------------------------------------------
        'purpose: sets the name in the text box to the global inputed variable
        '             inputs: NONE
        '             outputs: m_viewName
        '------------------------------------------------------------------------------------------
        m_viewName = txtNameForView.Text
    End Sub

    Private Sub txtCommentForView_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCommentForView.TextChanged
        '---------------------------------------------------------------------------------------------------
        'purpose: sets the comment in the comment box to the global veriable
        '             inputs: NONE
        '             outputs: m_viewComment
        '---------------------------------------------------------------------------------------------------
        m_viewComment = txtCommentForView.Text
    End Sub
End Class
