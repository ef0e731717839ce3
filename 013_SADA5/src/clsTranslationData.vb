' Maps points from one plane coordinate system to another by an affine transform fixed by three
' control point pairs. Each pair is an original point and the point it must land on.
' TranslateNewPoint solves for the transform from these pairs on every call and applies it to one
' point. All six points must be set first, and the three original points must not lie on one line,
' or the equations have no unique solution.
Option Strict Off
Option Explicit On
Public Class clsTranslationData
	
	''' <summary>
	''' Each field starts as a new clsPoint, so a getter returns Nothing only after a setter has
	''' stored Nothing.
	''' </summary>
	Private mclsFirstOriginalPoint As New clsPoint
	Private mclsFirstTranslationPoint As New clsPoint
	
	Private mclsSecondOriginalPoint As New clsPoint
	Private mclsSecondTranslationPoint As New clsPoint
	
	Private mclsThirdOriginalPoint As New clsPoint
	Private mclsThirdTranslationPoint As New clsPoint

Public Property FirstOriginalPoint() As clsPoint
	Get
		
		FirstOriginalPoint = mclsFirstOriginalPoint
		
	End Get
	Set(ByVal Value As clsPoint)
		
		mclsFirstOriginalPoint = Value
		
	End Set
End Property

	
Public Property SecondOriginalPoint() As clsPoint
	Get
		
		SecondOriginalPoint = mclsSecondOriginalPoint
		
	End Get
	Set(ByVal Value As clsPoint)
		
		mclsSecondOriginalPoint = Value
		
	End Set
End Property

	
	
Public Property ThirdOriginalPoint() As clsPoint
	Get
		
		ThirdOriginalPoint = mclsThirdOriginalPoint
		
	End Get
	Set(ByVal Value As clsPoint)
		
		mclsThirdOriginalPoint = Value
		
	End Set
End Property

	
	
Public Property FirstTranslationPoint() As clsPoint
	Get
		
		FirstTranslationPoint = mclsFirstTranslationPoint
		
	End Get
	Set(ByVal Value As clsPoint)
		
		mclsFirstTranslationPoint = Value
		
	End Set
End Property

		
	
Public Property SecondTranslationPoint() As clsPoint
	Get
		
		SecondTranslationPoint = mclsSecondTranslationPoint
		
	End Get
	Set(ByVal Value As clsPoint)
		
		mclsSecondTranslationPoint = Value
		
	End Set
End Property

	
	
Public Property ThirdTranslationPoint() As clsPoint
	Get
		
		ThirdTranslationPoint = mclsThirdTranslationPoint
		
	End Get
	Set(ByVal Value As clsPoint)
		
		mclsThirdTranslationPoint = Value
		
	End Set
End Property

	
	''' <summary>
	''' Solves x' = a·x + b·y + c and y' = d·x + e·y + f for the six coefficients, using the three
	''' control pairs, and applies them to aclsOriginalPoint. For example, originals (0,0), (1,0),
	''' (0,1) mapped to (10,20), (12,20), (10,23) give a=2, b=0, c=10, d=0, e=3, f=20, so (1,1)
	''' becomes (12,23).
	''' </summary>
	Public Sub TranslateNewPoint(ByRef aclsOriginalPoint As clsPoint, ByRef aclsTranslatedPoint As clsPoint, ByRef aclsErrorReport As clsErrorReport)
		
		' The arrays are used from index 1, so row and column 0 stay zero and unused.
		Dim adOriginalConstantMatrix(3, 3) As Double ' 3 X 3 matrix
		Dim adRHSVectorMatrix(3, 2) As Double ' 3 X 2 the second and third vectors are the RHS of the equations
		Dim lclsErrorReport As New clsErrorReport
		
		' Errors are recorded on a clone, so the caller's report changes only when the handler
		' copies the clone back.
		lclsErrorReport = aclsErrorReport.Clone
		
		lclsErrorReport.ErrorLocation = lclsErrorReport.ErrorLocation & "\TranslatNewPoint"
		
		On Error GoTo ErrHandler
		
		'first set up the equations for solving the reverse translation.
		'then just apply the forward translation.
		
		' set up the original control points in the matrix
		
		adOriginalConstantMatrix(1, 1) = mclsFirstOriginalPoint.X
		' Each row is [x y 1] for one original point, and the trailing 1 makes the third unknown
		' the constant term.
		adOriginalConstantMatrix(1, 2) = mclsFirstOriginalPoint.Y
		adOriginalConstantMatrix(1, 3) = 1
		
		adOriginalConstantMatrix(2, 1) = mclsSecondOriginalPoint.X
		adOriginalConstantMatrix(2, 2) = mclsSecondOriginalPoint.Y
		adOriginalConstantMatrix(2, 3) = 1
		
		adOriginalConstantMatrix(3, 1) = mclsThirdOriginalPoint.X
		adOriginalConstantMatrix(3, 2) = mclsThirdOriginalPoint.Y
		adOriginalConstantMatrix(3, 3) = 1
		
		' set up the translation control points in the matrix
		
		adRHSVectorMatrix(1, 1) = mclsFirstTranslationPoint.X
		' Column 1 holds the target X values and column 2 the target Y values, giving two
		' right-hand sides solved against the same matrix.
		adRHSVectorMatrix(2, 1) = mclsSecondTranslationPoint.X
		adRHSVectorMatrix(3, 1) = mclsThirdTranslationPoint.X
		
		adRHSVectorMatrix(1, 2) = mclsFirstTranslationPoint.Y
		adRHSVectorMatrix(2, 2) = mclsSecondTranslationPoint.Y
		adRHSVectorMatrix(3, 2) = mclsThirdTranslationPoint.Y
		
		' solve the set of equations via a linear system of equations solver
		
		GaussJordanSolutionOfMatricesForMultipleRightHandSideVectos(adOriginalConstantMatrix, adRHSVectorMatrix, lclsErrorReport)
		' The solver reports failure through ErrorID rather than a raised error, so ErrorID is
		' checked here and sent to the same handler.
		If lclsErrorReport.ErrorID > 0 Then GoTo ErrHandler
		
		' set up the forward translation equations
		
		aclsTranslatedPoint = New clsPoint
		
		' do the translation for the two coordinates
		
		aclsTranslatedPoint.X = (adRHSVectorMatrix(1, 1) * aclsOriginalPoint.X) + (adRHSVectorMatrix(2, 1) * aclsOriginalPoint.Y) + (adRHSVectorMatrix(3, 1))
		' The lines here read each solved column as rows 1 to 3: the x coefficient, the y
		' coefficient and the constant. Column 1 gives X and column 2 gives Y. The caller's
		' variable now refers to a new clsPoint.
		aclsTranslatedPoint.Y = (adRHSVectorMatrix(1, 2) * aclsOriginalPoint.X) + (adRHSVectorMatrix(2, 2) * aclsOriginalPoint.Y) + (adRHSVectorMatrix(3, 2))
		
		' Leaving here skips the handler, so a successful call leaves aclsErrorReport as it was
		' passed in.
		Exit Sub
		
ErrHandler: 
		aclsErrorReport = lclsErrorReport.Clone
		' When the jump came from the ErrorID check, Err.Number is 0, so the solver's own
		' description is kept.
		If Err.Number <> 0 Then aclsErrorReport.ErrorDescription = Err.Description
		If aclsErrorReport.ShowErrorMessagingInThisSubroutine = True Then MsgBox(aclsErrorReport.ErrorDescription)
		
	End Sub
End Class
