Option Strict Off
Option Explicit On

Public Class frmPhotoManualOrientation
    Inherits System.Windows.Forms.Form

    Private mbOk As Boolean

    'handles the manual orientation. Shows the form and gets the values that the user has entered.
    'then performs the orientation directly on the orthoquad data structure contained within the
    'passed clsGISInternal data structure
    Public Sub ShowTheForm(ByRef aclsGISInternal As clsGISInternal, ByRef abOk As Boolean)

        Dim dRotatedUpperLeftX As Double
        Dim dRotatedUpperLeftY As Double
        Dim dRotation As Double
        Dim lclsOrthoQuadData As clsOrthoQuadData

        'put original rotation into a local variable and make the rotation
        'negative for correct direction
        dRotation = -aclsGISInternal.OrthoQuadData.Rotation

        'rotate the upper left about the original pindown location
        'and get the resulting location of the upper left
        RotatePointsAboutACenterLocation_Talrovo(aclsGISInternal.OrthoQuadData.PinDownLocation.X, aclsGISInternal.OrthoQuadData.PinDownLocation.Y, aclsGISInternal.OrthoQuadData.CoordinateOfPictureUpperLeft.X, aclsGISInternal.OrthoQuadData.CoordinateOfPictureUpperLeft.Y, dRotation, dRotatedUpperLeftX, dRotatedUpperLeftY)

        lclsOrthoQuadData = aclsGISInternal.OrthoQuadData

        'show values in text boxes
        Me.txtHorizontalExtent.Text = CStr(lclsOrthoQuadData.Dimension.X)
        Me.txtVerticalExtent.Text = CStr(lclsOrthoQuadData.Dimension.Y)
        ' The box shows the upper left after rotation about the old pin, but on OK the typed value
        ' is stored unrotated as the new upper left.
        Me.txtUpperEasting.Text = CStr(dRotatedUpperLeftX)
        Me.txtUpperNorthing.Text = CStr(dRotatedUpperLeftY)
        Me.txtRotation.Text = CStr(lclsOrthoQuadData.Rotation)

        Me.ShowDialog()
        
        abOk = mbOk

        ' On cancel the orthoquad data is left exactly as it was.
        If mbOk = True Then
            ' CDbl cannot fail here because OK only sets mbOk after every box passed IsNumeric.
            lclsOrthoQuadData.Dimension.X = CDbl(txtHorizontalExtent.Text)
            lclsOrthoQuadData.Dimension.Y = CDbl(txtVerticalExtent.Text)
            lclsOrthoQuadData.CoordinateOfPictureUpperLeft.X = CDbl(txtUpperEasting.Text)
            lclsOrthoQuadData.CoordinateOfPictureUpperLeft.Y = CDbl(txtUpperNorthing.Text)
            ' Pin is moved onto the entered upper left, which is the shift the note on the form
            ' warns about.
            lclsOrthoQuadData.PinDownLocation.X = lclsOrthoQuadData.CoordinateOfPictureUpperLeft.X
            lclsOrthoQuadData.PinDownLocation.Y = lclsOrthoQuadData.CoordinateOfPictureUpperLeft.Y
            lclsOrthoQuadData.Rotation = CDbl(txtRotation.Text)
        End If
        lclsOrthoQuadData = Nothing

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        mbOk = False
        ' Hide rather than close, so ShowDialog returns and the text boxes stay readable in
        ' ShowTheForm.
        Me.Hide()
    End Sub


    'code to execute on approval of the data (after performing the error checking)
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim bOk As Boolean

        CheckParameterValues(bOk)

        If bOk = False Then
            ' Leaves the dialog open so the user can correct the entries; mbOk stays unchanged.
            Exit Sub
        End If

        mbOk = True

        Me.Hide()
    End Sub


    'error check to make sure that the values the user is entering are valid
    Public Sub CheckParameterValues(ByRef abOk As Boolean)

        abOk = False

        If Me.txtHorizontalExtent.Text = "" Then
            GoTo bad
        End If

        If Me.txtVerticalExtent.Text = "" Then
            GoTo bad
        End If

        If Me.txtUpperEasting.Text = "" Then
            GoTo bad
        End If

        If Me.txtUpperNorthing.Text = "" Then
            GoTo bad
        End If

        If Me.txtRotation.Text = "" Then
            GoTo bad
        End If

        ' Empty boxes were rejected above, so these checks only see non-blank text.
        If IsNumeric(txtHorizontalExtent.Text) = False Then
            GoTo bad
        End If

        If IsNumeric(txtVerticalExtent.Text) = False Then
            GoTo bad
        End If

        If IsNumeric(txtUpperEasting.Text) = False Then
            GoTo bad
        End If

        If IsNumeric(txtUpperNorthing.Text) = False Then
            GoTo bad
        End If

        If IsNumeric(txtRotation.Text) = False Then
            GoTo bad
        End If

        'make sure rotation is between 0 and 360
        If CDbl(txtRotation.Text) > 360 Then
            GoTo bad
        End If
        ' Both 0 and 360 themselves are accepted.
        If CDbl(txtRotation.Text) < 0 Then
            GoTo bad
        End If

        'if get this far, the parameter values should be ok
        abOk = True
        Exit Sub

bad:
        MsgBox("You must enter valid numbers for each of the parameters. For rotation, the number must be between 0 and 360 degrees.")
        abOk = False
        Exit Sub

    End Sub

  
End Class
