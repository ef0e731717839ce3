''' <summary>
''' Lets the user maintain the indicator transform cutoff values held by a clsVariographySet, at
''' most ten of them. ShowCutoffEditor must be called first: it keeps a reference to the caller's
''' set, copies the 1-based data arrays, fills List1 and shows the form modally. The New, Edit,
''' Delete and Recommend buttons change that shared set directly and then rebuild List1 through
''' PopulateListBoxWithIndicatorCutoffs, whose list item i-1 stands for cutoff i of the set. New and
''' edited values pass through CheckNewCutoffValue first, and button states are recomputed from the
''' list after New, Edit, Delete and selection changes. Closing only hides the form until
''' UnloadTheForm has been called.
''' </summary>
Friend Class frmIndicatorCutoffEditor
	Inherits System.Windows.Forms.Form
	
	Private Const mclHelpContextID As Integer = 3506
	''' <summary>
	''' New stays enabled only while List1 holds fewer than this many items, and Recommend picks at
	''' most this many values when the data has enough distinct values.
	''' </summary>
	Private Const mclMaximumNumberOfCutoffs As Integer = 10
	
	''' <summary>
	''' Stays False until UnloadTheForm, so the Closing handler cancels every other close and the
	''' instance can be shown again.
	''' </summary>
	Private mbAllowUnload As Boolean
	Private mclsVariographySet As clsVariographySet
	''' <summary>
	''' Private copies of the caller's data, filled from index 1 by ShowCutoffEditor; element 0 is
	''' never written by that copy.
	''' </summary>
	Private mdX() As Double
	Private mdY() As Double
	Private mdZ() As Double
	Private mdV() As Double
	Private mbInclude() As Boolean
	Private mbThreeDimensional As Boolean
	''' <summary>
	''' Passed on to DevelopDataBasedCDF and CheckIndicatorCutoffs.
	''' </summary>
	Private mbUseOnlySelectedData As Boolean
	Private mclsGeospatialConstants As New clsGeospatialConstants

    ''' <summary>
    ''' Cleared whenever ShowCutoffEditor receives new data, so cached recommendations never outlive
    ''' the data they came from.
    ''' </summary>
    Private mbRecommendationsAlreadyCalculated As Boolean
    Private mdRankedset() As Double
    Private mdSortedDataSet() As Double

    Private mclsSADAConstants As New clsSADAConstants
    ''' <summary>
    ''' 1-based list of the cutoff values Recommend last worked out, reused on later clicks until
    ''' new data arrives.
    ''' </summary>
    Private mdRecommendedCDFValues() As Double

    ''' <summary>
    ''' Appends a cutoff of transform type 2 with the given value. Nothing is checked here, so
    ''' callers must validate the value first.
    ''' </summary>
    Private Sub AddANewCutoff(ByRef adCutoffValue As Double, ByRef aclsVariographySet As clsVariographySet)


        Dim clsVariographyCutoff As New clsVariographyCutoff
        Dim clsVariographyParameters As clsVariographyParameters

        clsVariographyCutoff.ReSetClass(-999, 2)
        clsVariographyCutoff.Cutoff = adCutoffValue
        clsVariographyCutoff.TransformType = 2

        aclsVariographySet.AddIndicatorCutoff(clsVariographyCutoff)

    End Sub

    ''' <summary>
    ''' Sets abOk to False for each rule broken: either undefined-value constant, or a value equal
    ''' to an existing cutoff. Checking goes on after the first failure, so the user can get more
    ''' than one message. The comparison is exact Double equality.
    ''' </summary>
    Public Sub CheckNewCutoffValue(ByRef adCutoffValue As Double, _
                                    ByRef aclsVariographySet As clsVariographySet, _
                                    ByRef abOk As Boolean)

        Dim lLoop As Integer

        abOk = True

        ' New seeds the dialog with this constant, so accepting the dialog without entering a
        ' value is rejected here.
        If (adCutoffValue = mclsGeospatialConstants.NWS_UNDEF_REAL8) Then
            MsgBox("-1e+20 is not a valid cutoff value.")
            abOk = False
        ElseIf adCutoffValue = mclsGeospatialConstants.NWS_DEF_INT Then
            MsgBox("-999 is not a valid cutoff value.")
            abOk = False
        End If

        For lLoop = 1 To aclsVariographySet.IndicatorTransformCount()

            If adCutoffValue = aclsVariographySet(lLoop).Cutoff Then
                MsgBox("Cutoff value of " & adCutoffValue & " already exists.")
                abOk = False

            End If
        Next

    End Sub

    ''' <summary>
    ''' Looks up the value at the 1-based index and deletes by value. That is unambiguous only
    ''' because CheckNewCutoffValue keeps cutoff values unique.
    ''' </summary>
    Private Sub DeleteCutoff(ByRef alCutoffIndex As Integer, _
                             ByRef aclsVariographySet As clsVariographySet)

        aclsVariographySet.DeleteCutoff((aclsVariographySet(alCutoffIndex).Cutoff))

    End Sub

    ''' <summary>
    ''' Asks DevelopDataBasedCDF for the data-based CDF at each cutoff, using mdV, mbInclude and the
    ''' selected-only flag. Each item then shows "value(cdf)", or "value(NA)" for all items when the
    ''' CDF cannot be built. Adding items in set order keeps list index = set index - 1, which the
    ''' Edit and Delete handlers rely on.
    ''' </summary>
    Public Sub PopulateListBoxWithIndicatorCutoffs(ByRef aclsVariographySet As clsVariographySet)

        Dim blnOKFlag As Boolean
        Dim adCutoffValues() As Double
        Dim adCDFValues() As Double
        Dim adData() As Double
        Dim lLoop As Integer

        aclsVariographySet.ReturnArrayOfCutoffValues(adCutoffValues)

        DevelopDataBasedCDF(mdV, mbInclude, True, mbUseOnlySelectedData, _
                            adCutoffValues, adCDFValues, False, blnOKFlag)

        ' After clearing, no item is selected, so Edit and Delete turn off at the next
        ' SetCommandButtonEnabledProperties until the user picks an item.
        List1.Items.Clear()

        If blnOKFlag = True Then
            For lLoop = 1 To aclsVariographySet.IndicatorTransformCount()
                List1.Items.Add(aclsVariographySet(lLoop).Cutoff & "(" & adCDFValues(lLoop) & ")")
            Next lLoop
        Else
            For lLoop = 1 To aclsVariographySet.IndicatorTransformCount()
                List1.Items.Add(aclsVariographySet(lLoop).Cutoff & "(NA)")
            Next lLoop
        End If

    End Sub

    Public Sub SetCommandButtonEnabledProperties()

        ' With the maximum of 10, New is enabled for 0 to 9 items and disabled at 10.
        cmdNew.Enabled = (List1.Items.Count <= mclMaximumNumberOfCutoffs - 1)
        cmdEdit.Enabled = (List1.SelectedIndex >= 0)
        cmdDelete.Enabled = (List1.SelectedIndex >= 0)
        cmdOk.Enabled = True

    End Sub

    ''' <summary>
    ''' The set is held by reference, so every change made here is already in the caller's object
    ''' when ShowDialog returns. Hiding the form, by OK or by the close box, ends the dialog.
    ''' </summary>
    Public Sub ShowCutoffEditor(ByRef aclsVariographySet As clsVariographySet, _
                                ByRef adX() As Double, _
                                ByRef adY() As Double, _
                                ByRef adZ() As Double, _
                                ByRef adV() As Double, _
                                ByRef abInclude() As Boolean, _
                                ByRef abUseOnlySelectedData As Boolean)

        Dim lNumberOfDataPoints As Integer
        Dim lLoop As Integer

        mclsVariographySet = aclsVariographySet

        ' From here on any runtime error, such as UBound on an array that was never dimensioned,
        ' is passed over and the next statement runs.
        On Error Resume Next

        lNumberOfDataPoints = UBound(adV)
        ' With no data points, the previous copies and any cached recommendations are kept.
        If lNumberOfDataPoints > 0 Then
            ReDim mdX(lNumberOfDataPoints)
            ReDim mdY(lNumberOfDataPoints)
            ReDim mdZ(lNumberOfDataPoints)
            ReDim mdV(lNumberOfDataPoints)
            ReDim mbInclude(lNumberOfDataPoints)

            mbUseOnlySelectedData = abUseOnlySelectedData
            mbRecommendationsAlreadyCalculated = False

            For lLoop = 1 To lNumberOfDataPoints

                mdX(lLoop) = adX(lLoop)
                mdY(lLoop) = adY(lLoop)
                mdZ(lLoop) = adZ(lLoop)
                mdV(lLoop) = adV(lLoop)
                mbInclude(lLoop) = abInclude(lLoop)

            Next lLoop
        End If

        PopulateListBoxWithIndicatorCutoffs(aclsVariographySet)

        ' Preselecting the first cutoff lets Edit and Delete start enabled.
        If aclsVariographySet.IndicatorTransformCount() > 0 Then List1.SelectedIndex = 0

        SetCommandButtonEnabledProperties()

        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' Lets the Closing handler allow the close, so this is the only route that really closes the
    ''' form.
    ''' </summary>
    Public Sub UnloadTheForm()

        mbAllowUnload = True
        Me.Close()

    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click

        Dim lCutoffsCount As Integer

        If MsgBox("Are you sure you want to delete this ik transform?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            ' SelectedIndex is 0-based and the set is 1-based, hence the +1.
            DeleteCutoff(List1.SelectedIndex + 1, mclsVariographySet)
            PopulateListBoxWithIndicatorCutoffs(mclsVariographySet)

            lCutoffsCount = mclsVariographySet.IndicatorTransformCount()

            If lCutoffsCount = 1 Then cmdDelete.Enabled = False
            If lCutoffsCount < 9 Then cmdNew.Enabled = True

            SetCommandButtonEnabledProperties()

        End If

    End Sub

    ''' <summary>
    ''' The selected value goes to frmEditCutoff ByRef and comes back edited. Validation and the
    ''' change happen only when the dialog was not cancelled and the value differs. The change is
    ''' keyed by the original value, so the edited cutoff keeps its place in the set.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click

        Dim bCancelled As Boolean
        Dim daCutoffValue As Double
        Dim daOriginalCutoffValue As Double
        Dim frmEditCutoff As New frmEditCutoff
        Dim clsVariographyCutoff As clsVariographyCutoff
        Dim clsVariographyParameters As clsVariographyParameters
        Dim bOk As Boolean

        daCutoffValue = mclsVariographySet(List1.SelectedIndex + 1).Cutoff
        daOriginalCutoffValue = daCutoffValue

        frmEditCutoff.ShowCutoffEditor("Cutoff Editor", daCutoffValue, bCancelled)

        If bCancelled = False Then

            ' Skipping an unchanged value also keeps CheckNewCutoffValue from flagging the cutoff
            ' as a duplicate of itself.
            If Not daCutoffValue = daOriginalCutoffValue Then

                CheckNewCutoffValue(daCutoffValue, mclsVariographySet, bOk)
                If bOk = True Then

                    bOk = mclsVariographySet.ChangeIndicatorCutoffValue(daOriginalCutoffValue, daCutoffValue)

                    If Not bOk Then MsgBox("error updating cutoff values")

                    PopulateListBoxWithIndicatorCutoffs(mclsVariographySet)
                End If

            End If
        End If

        frmEditCutoff.UnloadTheForm()
        frmEditCutoff = Nothing

        SetCommandButtonEnabledProperties()

    End Sub

    ''' <summary>
    ''' The value is added only when the dialog was not cancelled and CheckNewCutoffValue accepts
    ''' it. The helper dialog is released either way.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click

        Dim bCancelled As Boolean
        Dim daNewCutoffValue As Double
        Dim frmEditCutoff As New frmEditCutoff
        Dim lCutoffsCount As Integer
        Dim bOk As Boolean

        daNewCutoffValue = mclsGeospatialConstants.NWS_UNDEF_REAL8

        frmEditCutoff.ShowCutoffEditor("Cutoff Editor", daNewCutoffValue, bCancelled)

        If bCancelled = False Then

            CheckNewCutoffValue(daNewCutoffValue, mclsVariographySet, bOk)

            If bOk = True Then

                AddANewCutoff(daNewCutoffValue, mclsVariographySet)
                PopulateListBoxWithIndicatorCutoffs(mclsVariographySet)

                lCutoffsCount = mclsVariographySet.IndicatorTransformCount()
                If lCutoffsCount = mclMaximumNumberOfCutoffs Then cmdNew.Enabled = False

            End If
        End If

        frmEditCutoff.UnloadTheForm()
        frmEditCutoff = Nothing

        SetCommandButtonEnabledProperties()

    End Sub

    ''' <summary>
    ''' Only hides the form; all changes were already written to the shared set, so there is nothing
    ''' to commit or roll back.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

        Me.Hide()

    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Dim bOk As Boolean

        ' Runs the external cutoff check over the stored data copies and the current set.
        CheckIndicatorCutoffs(mdX, mdY, mdZ, mdV, mbInclude, True, mbUseOnlySelectedData, mclsVariographySet, bOk)

    End Sub

    Private Sub frmIndicatorCutoffEditor_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmIndicatorCutoffEditor_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed

    End Sub

    Private Sub List1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles List1.SelectedIndexChanged

        SetCommandButtonEnabledProperties()

    End Sub

    ''' <summary>
    ''' Cancelling the close and hiding instead keeps the instance and its data for the next
    ''' ShowCutoffEditor call.
    ''' </summary>
    Private Sub frmIndicatorCutoffEditor_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If mbAllowUnload = False Then e.Cancel = True
        Me.Hide()

    End Sub

    ''' <summary>
    ''' After confirmation, replaces every cutoff with values spread over the empirical CDF of
    ''' mdV(1..n). With fewer than 10 distinct values, each distinct value becomes a cutoff.
    ''' Otherwise the threshold starts at 0.05, and the first distinct value whose CDF reaches it is
    ''' picked; each pick raises the threshold by 0.1. Example with 10 distinct values, each seen
    ''' once: CDF is 0.1, 0.2 up to 1.0, so thresholds 0.05, 0.15 through 0.95 pick values 1 to 10.
    ''' </summary>
    Private Sub cmdRecommend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRecommend.Click
        If MsgBox("SADA will now roughly estimate up to 10 indicator transform cutoff values " _
          & "that uniformly represent the cumulative distribution function as much as possible. " _
          & "For example, SADA will attempt to choose cutoff values that are the 10th percentile, 20th percentile and so forth. " _
          & "If you have a particular decision threshold you are interested in, it is advisable that " _
          & "you add this value as transform value as well. " _
          & "Be aware that all current transform modeling and variography parameters will be lost. Would you like to continue?", _
          vbYesNo) = MsgBoxResult.No Then Exit Sub

        Dim k As Integer
        Dim lLoop As Integer
        Dim iLoop As Integer
        Dim lLastUniqueElement As Integer
        Dim lMinUniqueElements As Integer
        Dim daCumulativeDistribution() As Double
        Dim daRankedSetOfPeakValuesUnique() As Double
        Dim dblIndex As Double
        Dim lUBoundOfdmdSortedPeakValues As Integer
        Dim lPreviousNumberOfCutoffs As Integer
        Dim lCurrentNumberOfCutoffs As Integer
        Dim lRecommendedCDFCount As Integer

        ' Recommendations are worked out once per data set; later clicks reuse
        ' mdRecommendedCDFValues.
        If Not mbRecommendationsAlreadyCalculated Then
            lUBoundOfdmdSortedPeakValues = mdV.GetUpperBound(0)
            ReDim daRankedSetOfPeakValuesUnique(lUBoundOfdmdSortedPeakValues)
            ReDim mdSortedDataSet(lUBoundOfdmdSortedPeakValues)
            ' The whole array, element 0 included, is copied, but only elements 1 to n are sorted
            ' and used.
            Array.Copy(mdV, mdSortedDataSet, mdV.GetLength(0))
            QuickSortDouble(mdSortedDataSet, 1, lUBoundOfdmdSortedPeakValues)
            lLastUniqueElement = 1

            daRankedSetOfPeakValuesUnique(lLastUniqueElement) = mdSortedDataSet(1)

            For lLoop = 2 To lUBoundOfdmdSortedPeakValues
                ' On sorted data, equal values are adjacent, so comparing with the last kept value
                ' is enough to drop duplicates.
                If Not mdSortedDataSet(lLoop) = daRankedSetOfPeakValuesUnique(lLastUniqueElement) Then
                    lLastUniqueElement = lLastUniqueElement + 1
                    daRankedSetOfPeakValuesUnique(lLastUniqueElement) = mdSortedDataSet(lLoop)
                End If
            Next lLoop


            ReDim Preserve daRankedSetOfPeakValuesUnique(lLastUniqueElement)

            lMinUniqueElements = System.Math.Min(mclMaximumNumberOfCutoffs, lLastUniqueElement)

            If lMinUniqueElements < mclMaximumNumberOfCutoffs Then
                mdRecommendedCDFValues = daRankedSetOfPeakValuesUnique
            Else
                ReDim daCumulativeDistribution(lLastUniqueElement)
                k = 1
                For lLoop = 1 To lUBoundOfdmdSortedPeakValues
                    ' Counts how often each distinct value occurs; k moves to the next distinct
                    ' value when the sorted data passes the current one.
                    If mdSortedDataSet(lLoop) <= daRankedSetOfPeakValuesUnique(k) Then
                        daCumulativeDistribution(k) = daCumulativeDistribution(k) + 1
                    Else
                        k = k + 1
                        daCumulativeDistribution(k) = 1
                    End If
                Next lLoop

                For lLoop = 2 To lLastUniqueElement
                    daCumulativeDistribution(lLoop) = daCumulativeDistribution(lLoop) + daCumulativeDistribution(lLoop - 1)
                Next lLoop

                For lLoop = 1 To lLastUniqueElement
                    ' Dividing the running totals by n gives the empirical CDF, so the last
                    ' distinct value always gets 1.
                    daCumulativeDistribution(lLoop) = daCumulativeDistribution(lLoop) / lUBoundOfdmdSortedPeakValues
                Next lLoop

                dblIndex = 0.05
                lRecommendedCDFCount = 0
                ' The CDF never decreases, so a pass takes the next value that reaches the current
                ' threshold. Because the last CDF value is 1, the loop ends after the 0.95 level
                ' is met.
                While dblIndex < 1
                    For iLoop = 1 To lLastUniqueElement
                        If daCumulativeDistribution(iLoop) >= dblIndex Then
                            lRecommendedCDFCount = lRecommendedCDFCount + 1
                            ReDim Preserve mdRecommendedCDFValues(lRecommendedCDFCount)
                            mdRecommendedCDFValues(lRecommendedCDFCount) = daRankedSetOfPeakValuesUnique(iLoop)
                            dblIndex = dblIndex + 0.1
                        End If
                    Next iLoop
                End While
            End If


            mbRecommendationsAlreadyCalculated = True

        End If

        lPreviousNumberOfCutoffs = mclsVariographySet.IndicatorTransformCount()
        ' Existing cutoffs and their modelling parameters are discarded before the recommended
        ' values are added.
        mclsVariographySet.ClearAllIndicatorTransformCutoffs()
        For lLoop = 1 To mdRecommendedCDFValues.GetUpperBound(0)
            AddANewCutoff(mdRecommendedCDFValues(lLoop), mclsVariographySet)

        Next lLoop

        PopulateListBoxWithIndicatorCutoffs(mclsVariographySet)
        lCurrentNumberOfCutoffs = mclsVariographySet.IndicatorTransformCount()
        If lCurrentNumberOfCutoffs = mclMaximumNumberOfCutoffs Then cmdNew.Enabled = False

    End Sub

    Private Sub cmdRecommend_ChangeUICues(ByVal sender As Object, ByVal e As System.Windows.Forms.UICuesEventArgs) Handles cmdRecommend.ChangeUICues

    End Sub
End Class
