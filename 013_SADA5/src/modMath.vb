Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Module modMath
    'This module is a collection of routines that perform numerical calculations that are
    'necessary in Mathematics, Engineering, and Science programming applications.
    '
    'The following are included:
    '1.  Gauss-Jordan Solution of Simultaneous Equations for Multiple Right Hand Side Vectors
    '2.  Distance Between Two Points, in two or three dimensions
    '3.  Angle Between Three Points
    '=============================================================================

    Public Sub GaussJordanSolutionOfMatricesForMultipleRightHandSideVectos(ByRef adCoefficientMatrix(,) As Double, ByRef adRightHandSideVector(,) As Double, ByRef aclsErrorReport As clsErrorReport)
        '=====================================================================================
        ' Description:  Given N equations with N unknowns of the form
        '               [ mCoeff(1,1) mCoeff(1,2) ... mCoeff(1,N)] *[x1]           [vSoln(1,1)]
        '               [...                                 ... ]  [.. ] =         [.. ]
        '               [ mCoeff(N,1)...                     ... ]  [xn]           [vSoln(N,1)]
        ' this subroutine solves the equations by the Gauss-Jordan elimination technique
        ' with full pivoting.
        ' Requires:  adCoefficientMatrix is the coefficient matrix, entries in this matrix
        '             are destroyed.
        '            adRightHandSideVector holds the right hand side vectors (one per column)
        '             and is destroyed.
        'INPUT: adCoefficientMatrix(1:n,1:n), adRightHandSideVector(1:n,1:k) (n is # of equations,
        ' k is # of right hand sides, k=1 is most common)
        ' OUTPUT:  adRightHandSideVector is the solution vector, adCoefficientMatrix is the inverse matrix.
        ' The pivot rows and columns of every iteration are recorded in qArray and irowMax,
        ' so that the column interchanges can be undone at the end.
        ' If an error occurs (e.g. a singular matrix), aclsErrorReport receives the error information.
        'Reference Numerical Recipes, $2.1, pg 28
        '------------------------------------------------------------------------------
        Dim adAbsCoefficientValue As Double
        Dim Ipivot As Object
        Dim arow As Object
        Dim acol As Object
        Dim aindex As Object
        Dim arowToReduce As Object
        Dim CurrentRowOfMaxElement As Object
        Dim CurrentColumnOfMaxElement As Object
        Dim ipivotCount() As Integer
        Dim qArray() As Integer
        Dim irowMax() As Integer
        Dim adPivotValue As Double
        Dim adTemporary As Double

        ' SB
        Dim aclsMyErrorReport As clsErrorReport

        ' The caller's report is only overwritten in the handler, so on success it comes back
        ' unchanged.
        aclsMyErrorReport = aclsErrorReport.Clone    'avoid monkying with aclsErrorReport, because it comes from the caller location

        aclsMyErrorReport.ErrorLocation = aclsMyErrorReport.ErrorLocation & "\GaussSolution"

        ' Both dimensions of the coefficient matrix are taken from UBound of dimension 1. Index 0
        ' of every array is never read, so the data must sit at 1..n.
        Dim n As Integer = UBound(adCoefficientMatrix, 1)
        Dim ncol As Integer = UBound(adRightHandSideVector, 2)
        ReDim ipivotCount(n)
        ReDim qArray(n)
        ReDim irowMax(n)
        ' Loop over columns to be reduced for the coeff matrix and for the RHS.
        On Error GoTo aHandler ' access error handler

        'Ensure an error does not occur if the coefficient matrix or the right hand side is empty
        If n < 1 Or ncol < 1 Then
            ' An empty matrix or right hand side is reported as an error through the handler
            ' rather than returning silently.
            GoTo aHandler
        End If
        For arow = 1 To n
            ipivotCount(arow) = 0
        Next arow
        For Ipivot = 1 To n
            'search for the largest element among the rows and columns that have not yet been pivoted
            adAbsCoefficientValue = 0
            For arow = 1 To n
                ' A row is skipped once its index has been used as a pivot column, because each
                ' pivot is swapped into the row whose index equals its column.
                If ipivotCount(arow) <> 1 Then
                    For acol = 1 To n
                        If ipivotCount(acol) = 0 Then
                            'In the range where there are still pivots to be found pick the largest value.
                            'If multiple values are equal the last one is picked.
                            If System.Math.Abs(adCoefficientMatrix(arow, acol)) >= adAbsCoefficientValue Then
                                adAbsCoefficientValue = System.Math.Abs(adCoefficientMatrix(arow, acol))

                                CurrentRowOfMaxElement = arow
                                CurrentColumnOfMaxElement = acol
                            End If
                        Else
                            ' A column chosen twice means no independent pivot remained, so the
                            ' matrix is reported as singular.
                            If ipivotCount(acol) > 1 Then
                                GoTo aHandler
                            End If
                        End If
                    Next acol
                End If
            Next arow
            ipivotCount(CurrentColumnOfMaxElement) = ipivotCount(CurrentColumnOfMaxElement) + 1
            If CurrentRowOfMaxElement <> CurrentColumnOfMaxElement Then
                'Interchange the rows to put the pivot element on the diagonal.
                For aindex = 1 To n
                    adTemporary = adCoefficientMatrix(CurrentRowOfMaxElement, aindex)
                    adCoefficientMatrix(CurrentRowOfMaxElement, aindex) = adCoefficientMatrix(CurrentColumnOfMaxElement, aindex)
                    adCoefficientMatrix(CurrentColumnOfMaxElement, aindex) = adTemporary
                Next aindex
                For aindex = 1 To ncol
                    adTemporary = adRightHandSideVector(CurrentRowOfMaxElement, aindex)
                    adRightHandSideVector(CurrentRowOfMaxElement, aindex) = adRightHandSideVector(CurrentColumnOfMaxElement, aindex)
                    adRightHandSideVector(CurrentColumnOfMaxElement, aindex) = adTemporary
                Next aindex
            End If
            'record the pivot row and column of this iteration
            qArray(Ipivot) = CurrentRowOfMaxElement
            irowMax(Ipivot) = CurrentColumnOfMaxElement
            'Divide the pivot row by the pivot element.
            If adCoefficientMatrix(CurrentColumnOfMaxElement, CurrentColumnOfMaxElement) = 0 Then
                GoTo aHandler
            End If
            adPivotValue = 1 / adCoefficientMatrix(CurrentColumnOfMaxElement, CurrentColumnOfMaxElement)
            ' The diagonal is set to 1 before the row is scaled, so after scaling that slot holds
            ' 1/pivot. This builds the inverse in the same array without a separate identity
            ' matrix.
            adCoefficientMatrix(CurrentColumnOfMaxElement, CurrentColumnOfMaxElement) = 1
            For aindex = 1 To n
                adCoefficientMatrix(CurrentColumnOfMaxElement, aindex) = adCoefficientMatrix(CurrentColumnOfMaxElement, aindex) * adPivotValue
            Next aindex
            For aindex = 1 To ncol
                adRightHandSideVector(CurrentColumnOfMaxElement, aindex) = adRightHandSideVector(CurrentColumnOfMaxElement, aindex) * adPivotValue
            Next aindex
            'Reduce the nonpivot rows of the coefficient matrix and of the right hand side.
            For arowToReduce = 1 To n
                If arowToReduce <> CurrentColumnOfMaxElement Then
                    adTemporary = adCoefficientMatrix(arowToReduce, CurrentColumnOfMaxElement)
                    ' Zeroing the pivot-column entry before the subtraction leaves it holding
                    ' -adTemporary times the scaled pivot-row entry, which is the matching entry
                    ' of the inverse.
                    adCoefficientMatrix(arowToReduce, CurrentColumnOfMaxElement) = 0

                    For aindex = 1 To n
                        adCoefficientMatrix(arowToReduce, aindex) = adCoefficientMatrix(arowToReduce, aindex) - adCoefficientMatrix(CurrentColumnOfMaxElement, aindex) * adTemporary
                    Next aindex

                    For aindex = 1 To ncol
                        adRightHandSideVector(arowToReduce, aindex) = adRightHandSideVector(arowToReduce, aindex) - adRightHandSideVector(CurrentColumnOfMaxElement, aindex) * adTemporary
                    Next aindex
                End If
            Next arowToReduce
        Next Ipivot
        'Put the columns back in the order in which they were received.
        For aindex = n To 1 Step -1
            ' Equal entries mean the pivot was already on the diagonal and no row swap took place.
            If qArray(aindex) <> irowMax(aindex) Then
                For acol = 1 To n
                    adTemporary = adCoefficientMatrix(acol, qArray(aindex))

                    adCoefficientMatrix(acol, qArray(aindex)) = adCoefficientMatrix(acol, irowMax(aindex))
                    adCoefficientMatrix(acol, irowMax(aindex)) = adTemporary
                Next acol
            End If
        Next aindex

        ' Without this exit the success path would fall into the handler and report an error.
        Exit Sub

aHandler:      'Error handling area
        aclsMyErrorReport.ErrorID = -1
        aclsMyErrorReport.ErrorDescription = "An error has occured in the matrix solution."
        aclsErrorReport = aclsMyErrorReport.Clone

        ' The user sees a message only when this flag is set; otherwise the error is returned
        ' through aclsErrorReport alone.
        If aclsMyErrorReport.ShowErrorMessagingInThisSubroutine Then
            MsgBox("An error has occured in solving the matrix solution.")
        End If

    End Sub

    ''' <summary>
    ''' Pow with 0.5 is the square root, so the points (0,0) and (3,4) give 5. The ByRef arguments
    ''' are not changed.
    ''' </summary>
    Public Function DistanceBetweenTwoPoints(ByRef adX1 As Double, ByRef adY1 As Double, ByRef adX2 As Double, ByRef adY2 As Double) As Double
        ' Calculates the distance between two dimensional points
        DistanceBetweenTwoPoints = System.Math.Pow(((adX1 - adX2) ^ 2 + (adY1 - adY2) ^ 2), 0.5)
    End Function

    ''' <summary>
    ''' Same as the two dimensional form with the z difference added, so (0,0,0) and (1,2,2) give 3.
    ''' </summary>
    Public Function DistanceBetweenTwoPoints(ByRef adX1 As Double, ByRef adY1 As Double, ByRef adZ1 As Double, ByRef adX2 As Double, ByRef adY2 As Double, ByRef adZ2 As Double) As Double
        ' Calculates the distance between three dimensional points
        DistanceBetweenTwoPoints = System.Math.Pow(((adX1 - adX2) ^ 2 + (adY1 - adY2) ^ 2 + (adZ1 - adZ2) ^ 2), 0.5)
    End Function

    Public Function AngleBetweenThreePoints(ByVal aclsCenterPoint As clsPoint, _
                                            ByVal aclsFirstPoint As clsPoint, _
                                            ByVal aclsSecondPoint As clsPoint) As Double
        '=================================================================================
        ' Description:  Given three points, this function determines the
        '       angle between the first point, the central point, and the second point.
        ' Requires:  Need aclsCenterPoint, aclsFirstPoint, and aclsSecondPoint filled with valid
        '   xy data.  The class clsPoint with the field names .X, .Y, is used.
        ' Returns:
        '   AngleBetweenThreePoints - angle in degrees, or -999 if an error occurs
        '=============================================================================
        Dim adGamma As Double ' the radian measure of the angle at the center point

        ' an argument for cosine of an angle
        Dim adCosineArgument As Double

        ' two vectors pointing from the center point to one of the
        ' other two points.
        Dim clsVectorFromCenterToFirstPoint As New clsPoint
        Dim clsVectorFromCenterToSecondPoint As New clsPoint

        ' arrange for an early exit if we need to respond to an error
        On Error GoTo aHandler ' access error handler

        'vectors from center to each point.
        clsVectorFromCenterToFirstPoint.X = aclsFirstPoint.X - aclsCenterPoint.X
        clsVectorFromCenterToFirstPoint.Y = aclsFirstPoint.Y - aclsCenterPoint.Y
        clsVectorFromCenterToSecondPoint.X = aclsSecondPoint.X - aclsCenterPoint.X
        clsVectorFromCenterToSecondPoint.Y = aclsSecondPoint.Y - aclsCenterPoint.Y

        ' now calculate the inner angle
        Dim aLength As Double
        Dim bLength As Double
        Dim cLength As Double

        'vector a is that from 0 to 1
        aLength = System.Math.Pow(System.Math.Pow(clsVectorFromCenterToFirstPoint.X, 2) + _
        System.Math.Pow(clsVectorFromCenterToFirstPoint.Y, 2), 0.5)

        'vector b is that from 0 to 2
        bLength = System.Math.Pow(System.Math.Pow(clsVectorFromCenterToSecondPoint.X, _
        2) + System.Math.Pow(clsVectorFromCenterToSecondPoint.Y, 2), 0.5)

        ' 1 to 2 = side length
        cLength = System.Math.Pow(System.Math.Pow(clsVectorFromCenterToFirstPoint.X - _
        clsVectorFromCenterToSecondPoint.X, 2) + System.Math.Pow(clsVectorFromCenterToFirstPoint.Y - _
        clsVectorFromCenterToSecondPoint.Y, 2), 0.5)

        'law of cosines
        adCosineArgument = (System.Math.Pow(aLength, 2) + System.Math.Pow(bLength, 2) - _
        System.Math.Pow(cLength, 2)) / (2 * aLength * bLength)

        ' Acos returns 0 to pi, so the angle is 0 to 180 degrees with no sign, and swapping the
        ' first and second points gives the same value. Double division raises no error, so a
        ' center that coincides with either point gives 0/0 and a NaN result rather than -999.
        adGamma = System.Math.Acos(adCosineArgument)
        ' For center (0,0), first (1,0) and second (0,1), a = b = 1 and c = sqrt 2, so the cosine
        ' argument is 0 and the result is 90 degrees.
        AngleBetweenThreePoints = adGamma * 180 / System.Math.PI

        Exit Function

aHandler:       'Error handling area
        ' The value -999 is returned only for errors the runtime raises, such as a point that is
        ' Nothing.
        AngleBetweenThreePoints = -999
    End Function

End Module
