' Lets the user choose a named converter set and edit it: the ranges that map a continuous
' interval [minimum, maximum) to a category value, and the value used where no range applies
' (everything else). Sets can also be saved as a copy under a new name or deleted. ShowTheForm
' keeps the caller's collection, database and owner form in fields, fills the combo box, makes the
' chosen set current and shows the form modally. OK and Cancel set mbUserCanceled, which is passed
' back through abOk. mbThisFormCanRespondToEvents is cleared while the combo box is refilled, and
' mlListBoxToCategory links sorted list rows back to range indices.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Public Class frmContinuousToCategorical
    Private mcolContinuousToCategory As colContinuousToCategory
    Private mdbSADAFile As DAO.Database
    Private mclsSADAConstants As clsSADAConstants
    ''' <summary>
    ''' Starts True, and only cmdOK_Click sets it False, after validation passes. Any other way of
    ''' closing the dialog is therefore reported to the caller as a cancel.
    ''' </summary>
    Private mbUserCanceled As Boolean = True
    ''' <summary>
    ''' Kept False while the form is being filled or refilled, so the SelectedIndexChanged raised by
    ''' PopulateComboBox does not store text into a set or switch sets. The edit and delete handlers
    ''' also check it.
    ''' </summary>
    Private mbThisFormCanRespondToEvents As Boolean

    Private mfrmTheOwner As Form               'Me is used when showing any children forms of this form


    ''' <summary>
    ''' Maps a 1-based list box row to the index of that range in the current set. It is rebuilt by
    ''' SortSingleArray each time FillInTheListBox runs with at least one category.
    ''' </summary>
    Private mlListBoxToCategory() As Integer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub ShowTheForm(ByRef aclsSADAConstants As clsSADAConstants, ByRef acolContinuousToCategory As colContinuousToCategory, ByRef abOk As Boolean, ByRef adbSADAFile As DAO.Database, ByRef afrmOwner As System.Windows.Forms.Form)
        'declare local objects
        Dim rs As DAO.Recordset

        'Initialize objects
        Me.mbThisFormCanRespondToEvents = False

        'Stuff local objects that have the same names as objects in other subs into global variables
        mdbSADAFile = adbSADAFile
        mcolContinuousToCategory = acolContinuousToCategory
        mclsSADAConstants = aclsSADAConstants
        mfrmTheOwner = afrmOwner

        'Load stuff
        Call PopulateComboBox(mcolContinuousToCategory, mdbSADAFile)
        ' PopulateComboBox has just selected index 0, so this is the first name in alphabetical
        ' order.
        mcolContinuousToCategory.CurrentContinuousCategory = mcolContinuousToCategory.Item(cmbConverterChart.Text)
        Call FillInTheForm(mcolContinuousToCategory.CurrentContinuousCategory)

        'Show the form
        mbUserCanceled = True
        Me.mbThisFormCanRespondToEvents = True
        ' Blocks until cmdOK_Click or cmdCancel_Click hides the form. Only then is mbUserCanceled
        ' read.
        Me.ShowDialog(afrmOwner)

        'Check for user cancel
        If mbUserCanceled = True Then
            abOk = False
        Else
            abOk = True
        End If
        Exit Sub

    End Sub
    ''' <summary>
    ''' Names are taken from the collection and alphabetized through the database. The loop starts
    ''' at 1, so element 0 of the sorted array is never shown. Setting SelectedIndex to 0 assumes at
    ''' least one name was added, and it raises SelectedIndexChanged, which is why callers clear
    ''' mbThisFormCanRespondToEvents first.
    ''' </summary>
    Public Sub PopulateComboBox(ByRef acolContinuousToCategory As colContinuousToCategory, ByRef adbSADAFile As DAO.Database)
        'declare local objects
        Dim alphabetizedContinuousName As String()
        Dim unalphabetizedContinuousName As String()
        Dim i As Integer

        'Alphabetize the chart names
        acolContinuousToCategory.ReturnNamesAsString(unalphabetizedContinuousName, True)
        Call SimpleAlphabetizeRoutine(adbSADAFile, unalphabetizedContinuousName, alphabetizedContinuousName)

        'Fill in combo box
        Me.cmbConverterChart.Items.Clear()
        For i = 1 To (alphabetizedContinuousName.GetUpperBound(0))
            cmbConverterChart.Items.Add(alphabetizedContinuousName(i))
        Next

        'Add the selected converter set
        cmbConverterChart.SelectedIndex = 0

    End Sub
    Public Sub FillInTheForm(ByRef aclsConToCat As clsContinuousToCategory)

        Call FillInTheListBox(aclsConToCat)
        txtEverythingElse.Text = aclsConToCat.EverythingElse

    End Sub

    ''' <summary>
    ''' The upper bound of CategoryValue is used as the count, with element 0 unused. Rows are
    ''' ordered by category value through the index array returned in mlListBoxToCategory. For
    ''' example, category 2 with minimum 10 and maximum 20 is shown as "2:  10&lt;= value &lt; 20".
    ''' If the upper bound is 0, the list stays empty and the previous row map is left unchanged.
    ''' </summary>
    Public Sub FillInTheListBox(ByRef aclsConToCat As clsContinuousToCategory)
        Dim bResult As Boolean
        Dim dblSort() As Double
        Dim continuousLow As String
        Dim continuousHigh As String

        'first clear out the listbox
        Me.lstConversion.Items.Clear()

        Dim i As Integer
        'Add to the list box
        Dim NumberOfCategories As Integer
        NumberOfCategories = aclsConToCat.CategoryValue.GetUpperBound(0)
        If NumberOfCategories > 0 Then
            Call SortSingleArray(aclsConToCat.CategoryValue, True, dblSort, mlListBoxToCategory, bResult)
            For i = 1 To NumberOfCategories
                Me.lstConversion.Items.Add((aclsConToCat.CategoryValue(mlListBoxToCategory(i))) & ":  " & _
                     aclsConToCat.ContinuousMinimum(mlListBoxToCategory(i)) & "<= value < " & _
                     aclsConToCat.ContinuousMaximum(mlListBoxToCategory(i)))
            Next
        End If

    End Sub
    ''' <summary>
    ''' abOk starts False and becomes True only if the text passes the numeric check and is not
    ''' empty. The empty check means LoadTheForm's CDbl receives non-empty text.
    ''' </summary>
    Public Sub CheckTheForm(ByRef abOk As Boolean)
        Dim strText As String
        Dim bOkParse As Boolean
        Dim perror As String
        abOk = False

        perror = "You must enter a valid numerical value to fill in everywhere no range is specified (everything else)."
        bOkParse = HalfwayCheckPassesForDoubleParameter(txtEverythingElse.Text)
        If bOkParse = False Then
            Call MsgBox(perror)
            Exit Sub
        End If
        If txtEverythingElse.Text = "" Then
            Call MsgBox(perror)
            Exit Sub
        End If
        abOk = True
    End Sub

    ''' <summary>
    ''' EverythingElse is zeroed before validation. If the text is invalid, the set therefore keeps
    ''' 0, which is what the message in cmbConverterChart_SelectedIndexChanged refers to. Ranges are
    ''' not read here, because they are edited directly on the set.
    ''' </summary>
    Public Sub LoadTheForm(ByRef aclsCurrentConttoCat As clsContinuousToCategory, ByRef abOk As Boolean)
        Dim bResult As Boolean
        Dim sARiskName As String

        'Initialize
        aclsCurrentConttoCat.EverythingElse = 0

        'Check form
        Call CheckTheForm(abOk)
        If abOk = False Then Exit Sub

        'load form
        aclsCurrentConttoCat.EverythingElse = CDbl(txtEverythingElse.Text)

        abOk = True

    End Sub

    ''' <summary>
    ''' First stores the everything-else value into the set named in the combo box. It then asks for
    ''' a name, passing all existing names to the name form.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        'This routine saves the current risks to the current risk collection
        'and then adds the current risks with a new name to the current risk
        'collection. This allows the user to save and reuse risk variables.

        'declare local objects
        Dim bLoadOK As Boolean
        Dim frmNewNameForRisksAndContCats As frmNewConverterName
        Dim sCurrentRiskName As String
        Dim bDidTheUserReallyWantToRemoveIt As Boolean
        Dim sExistingSarNames() As String
        Dim clsAddOne As clsContinuousToCategory
        Dim strConvertername As String

        Call LoadTheForm(mcolContinuousToCategory.Item(cmbConverterChart.Text), bLoadOK)
        If bLoadOK = False Then Exit Sub

        Call mcolContinuousToCategory.ReturnNamesAsString(sExistingSarNames, False)
        'Ask the user for a new name for this case
        frmNewNameForRisksAndContCats = New frmNewConverterName

        frmNewNameForRisksAndContCats.ShowTheForm(strConvertername, sExistingSarNames, True, bLoadOK, bDidTheUserReallyWantToRemoveIt, mfrmTheOwner)

        If bLoadOK = True Then
            ' Choosing the current name needs no copy, because LoadTheForm above has already
            ' written the value into this set.
            If strConvertername = cmbConverterChart.Text Then
                Call MsgBox("Saved.")
                Exit Sub
            End If
            ' The name form reports that the user chose to replace an existing name. That set is
            ' removed first, so the collection holds only the copy under that name.
            If bDidTheUserReallyWantToRemoveIt = True Then
                Call mcolContinuousToCategory.Remove(strConvertername)
            End If

            'Otherwise, save to a new form
            clsAddOne = New clsContinuousToCategory
            ' The copy is taken from the set now shown, after its everything-else value was
            ' loaded, and is then renamed and added.
            clsAddOne = mcolContinuousToCategory.Item(cmbConverterChart.Text).Clone

            clsAddOne.Name = strConvertername
            Call mcolContinuousToCategory.Add(clsAddOne)
            Call MsgBox("Saved.")

            ' After the refill the combo box selects the first name alphabetically, not
            ' necessarily the new copy.
            Me.mbThisFormCanRespondToEvents = False
            'Refill the combo box
            Call PopulateComboBox(mcolContinuousToCategory, mdbSADAFile)
            mcolContinuousToCategory.CurrentContinuousCategory = mcolContinuousToCategory.Item(cmbConverterChart.Text)
            Call FillInTheForm(mcolContinuousToCategory.CurrentContinuousCategory)
            Me.mbThisFormCanRespondToEvents = True
            Exit Sub
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.mbUserCanceled = True
        Me.Hide()

    End Sub

    ''' <summary>
    ''' The combo selection is made current first, so the validation and range checks apply to the
    ''' set the user is looking at. The form hides only when both checks pass.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim bLoadOK As Boolean
        Dim bContAbort As Boolean

        Me.mcolContinuousToCategory.CurrentContinuousCategory = Me.mcolContinuousToCategory.Item(cmbConverterChart.Text)


        Call LoadTheForm(mcolContinuousToCategory.CurrentContinuousCategory, bLoadOK)
        If bLoadOK = False Then Exit Sub

        Call CheckRanges(mcolContinuousToCategory.CurrentContinuousCategory, bLoadOK)
        If bLoadOK = False Then Exit Sub


        Me.mbUserCanceled = False
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Compares every ordered pair of ranges as half-open intervals [min, max). A pair overlaps if
    ''' min1 lies inside range 2, or max1 lies strictly inside it, or range 1 encloses range 2. For
    ''' example, [0,10) and [10,20) give 0&gt;=10 false, 10&gt;10 false and 10&gt;=20 false, so
    ''' touching ranges pass. [0,10) and [5,20) overlap because 10&gt;5 and 10&lt;20.
    ''' </summary>
    Sub CheckRanges(ByRef aclsContinuousCategory As clsContinuousToCategory, ByRef abProceed As Boolean)
        'Check the form to see if the values overlap
        'This determines whether or not they have to do "Cont1<Cont2" instead of "Cont1<=Cont2"
        'when they print out .sar files.

        'Declare local objects
        Dim i As Integer
        Dim j As Integer
        Dim bOK As Boolean
        Dim dblMin1 As Double
        Dim dblMin2 As Double
        Dim dblMax1 As Double
        Dim dblMax2 As Double
        Dim Categories() As Double
        Dim iNumberOfCats As Integer
        Dim sWarningMessage As String
        Dim k As Integer

        'Initialize local objects
        sWarningMessage = "Warning: you have overlapping ranges. Do you wish to proceed?"
        abProceed = True
        ' NumberOfValues is the count for both loops, and indices run from 1.
        iNumberOfCats = aclsContinuousCategory.NumberOfValues

        'Check for overlapping ranges
        With aclsContinuousCategory
            For i = 1 To iNumberOfCats
                dblMin1 = .ContinuousMinimum(i)
                dblMax1 = .ContinuousMaximum(i)
                For j = 1 To iNumberOfCats
                    If i <> j Then
                        bOK = False
                        dblMin2 = .ContinuousMinimum(j)
                        dblMax2 = .ContinuousMaximum(j)
                        If dblMin1 >= dblMin2 And dblMin1 < dblMax2 Then
                            bOK = True
                        End If
                        If dblMax1 > dblMin2 And dblMax1 < dblMax2 Then
                            bOK = True
                        End If
                        If dblMin1 < dblMin2 And dblMax1 >= dblMax2 Then
                            bOK = True
                        End If

                        ' The first overlap found ends the routine whatever the answer is. The
                        ' duplicate-category check below then never runs, even if the user chooses
                        ' to proceed.
                        If bOK = True Then
                            If MsgBox(sWarningMessage, MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                abProceed = False
                            End If
                            Exit Sub
                        End If
                    End If
                Next j
            Next i


            'Check for doublicaded categories
            For i = 1 To iNumberOfCats
                For j = 1 To iNumberOfCats
                    If i <> j Then
                        If .CategoryValue(i) = .CategoryValue(j) Then
                            If MsgBox("At least 2 of your categories are the same. Do you wish to proceed?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                abProceed = False
                            End If
                            Exit Sub
                        End If
                    End If
                Next j
            Next i

        End With

    End Sub


    Private Sub cmbConverterChart_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbConverterChart.SelectedIndexChanged
        Dim bLoadOK As Boolean

        ' Skipped while the form is being filled. Otherwise the everything-else text is written
        ' into the set that was current before the switch. If the text is invalid, that set keeps
        ' 0.
        If mbThisFormCanRespondToEvents = True Then

            Call LoadTheForm(mcolContinuousToCategory.CurrentContinuousCategory, bLoadOK)
            If bLoadOK = False Then Call MsgBox("Replacing this parameter with a zero for now.")

            'Find the appropriate ConvertrToUse
            mcolContinuousToCategory.CurrentContinuousCategory = mcolContinuousToCategory.Item(cmbConverterChart.Text)

            Call FillInTheForm(mcolContinuousToCategory.CurrentContinuousCategory)

        End If

    End Sub

    ''' <summary>
    ''' Deletes the set named in the combo box, unless it is the collection's default set.
    ''' Afterwards the combo box is refilled and the first name alphabetically becomes current.
    ''' </summary>
    Private Sub Button1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button1.Click

        If cmbConverterChart.Text = mcolContinuousToCategory.DefaultName Then
            Call MsgBox("You can't delete the default set.")
            Exit Sub
        End If

        If MsgBox("Are you sure you want to delete this converter set?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Call mcolContinuousToCategory.Remove(cmbConverterChart.Text)
        Call MsgBox("Removed.")

        Me.mbThisFormCanRespondToEvents = False
        'Refill the combo box
        Call PopulateComboBox(mcolContinuousToCategory, mdbSADAFile)
        mcolContinuousToCategory.CurrentContinuousCategory = mcolContinuousToCategory.Item(cmbConverterChart.Text)
        Call FillInTheForm(mcolContinuousToCategory.CurrentContinuousCategory)
        Me.mbThisFormCanRespondToEvents = True

        Exit Sub
    End Sub

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim frmContToCatConvertRanges1 As New frmContToCatConvertRanges
        Dim dblValue As Double
        Dim dblContMin As Double
        Dim dblContMax As Double
        Dim bOk As Boolean

        ' Adding is refused once the current set holds the maximum number of ranges it allows.
        If mcolContinuousToCategory.CurrentContinuousCategory.NumberOfValues >= mcolContinuousToCategory.CurrentContinuousCategory.MaximumNumberOfConversionRanges Then
            Call MsgBox("The maximum number of conversion ranges you can have is " & mcolContinuousToCategory.CurrentContinuousCategory.MaximumNumberOfConversionRanges & ".")
            Exit Sub
        End If

        ' The range form returns the minimum, maximum and category value through its ByRef
        ' arguments. bOk is False when the user backs out.
        frmContToCatConvertRanges1.ShowTheForm(dblContMin, dblContMax, dblValue, bOk, mfrmTheOwner)
        If bOk = False Then Exit Sub

        Call mcolContinuousToCategory.CurrentContinuousCategory.AddARange(dblContMin, dblContMax, dblValue)

        ' Refilling re-sorts the list and rebuilds mlListBoxToCategory, so row indices stay
        ' consistent with the new range.
        Call FillInTheListBox(mcolContinuousToCategory.CurrentContinuousCategory)

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        'declare local objects
        Dim iSelected As Integer
        Dim iSelectedCat As Integer
        Dim clsConToCat As clsContinuousToCategory
        Dim iNumberOfCats As Integer
        Dim sAreYouSureMessage() As String

        If mbThisFormCanRespondToEvents = False Then Exit Sub

        'Find the category that they selected
        iSelected = lstConversion.SelectedIndex + 1        'Counts from 0.
        ' SelectedIndex is -1 when no row is selected, which makes iSelected 0.
        If iSelected <= 0 Then
            Call MsgBox("No conversion range in your list is selected. Select one to delete.")
            Exit Sub
        End If

        ' Rows are sorted by category value, so the row number must go through the map to find the
        ' range index.
        iSelectedCat = mlListBoxToCategory(iSelected)

        'Check to make sure that they really want to delete this range
        With mcolContinuousToCategory.CurrentContinuousCategory
            iNumberOfCats = .NumberOfValues()
            ' The last remaining range cannot be deleted, so a set always keeps at least one
            ' range.
            If iNumberOfCats > 1 Then
                ReDim sAreYouSureMessage(6)
                ' Joined, the pieces read, for example, "Are you sure you want to delete [10 <=
                ' Value < 20] = 2?".
                sAreYouSureMessage(0) = "Are you sure you want to delete [" : sAreYouSureMessage(1) = .ContinuousMinimum(iSelectedCat) : sAreYouSureMessage(2) = " <= Value < " : sAreYouSureMessage(3) = .ContinuousMaximum(iSelectedCat) : sAreYouSureMessage(4) = "] = " : sAreYouSureMessage(5) = .CategoryValue(iSelectedCat) : sAreYouSureMessage(6) = "?"
                If MsgBox(Join(sAreYouSureMessage, ""), MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
                Call .DeleteARange(iSelectedCat)
                Call MsgBox("Deleted.")

                Call FillInTheListBox(mcolContinuousToCategory.CurrentContinuousCategory)
            Else
                Call MsgBox("You cannot delete because there must be at least one conversion range.")
            End If
        End With


    End Sub

    ''' <summary>
    ''' Opens the range form prefilled with the selected range's values. They are written back only
    ''' if the user confirms.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim iSelected As Integer
        Dim iSelectedCat As Integer
        Dim clsConToCat As clsContinuousToCategory
        Dim iNumberOfCats As Integer
        Dim frmContToCatConvertRanges1 As New frmContToCatConvertRanges
        Dim dblValue As Double
        Dim dblContMin As Double
        Dim dblContMax As Double
        Dim bOk As Boolean

        If mbThisFormCanRespondToEvents = False Then Exit Sub

        'Find the category that they selected
        iSelected = lstConversion.SelectedIndex + 1        'Counts from 0.
        If iSelected <= 0 Then
            Call MsgBox("No conversion range in your list is selected. Select one to delete.")
            Exit Sub
        End If

        iSelectedCat = mlListBoxToCategory(iSelected)

        With mcolContinuousToCategory.CurrentContinuousCategory
            iNumberOfCats = .NumberOfValues()
            If iNumberOfCats >= 1 Then
                dblContMin = .ContinuousMinimum(iSelectedCat)
                dblContMax = .ContinuousMaximum(iSelectedCat)
                dblValue = .CategoryValue(iSelectedCat)
                Call frmContToCatConvertRanges1.ShowTheForm(dblContMin, dblContMax, dblValue, bOk, mfrmTheOwner)
                If bOk = False Then Exit Sub

                .ContinuousMinimum(iSelectedCat) = dblContMin
                .ContinuousMaximum(iSelectedCat) = dblContMax
                .CategoryValue(iSelectedCat) = dblValue

                ' An edited category value can change the sort order, so the list and the row map
                ' are rebuilt.
                Call FillInTheListBox(mcolContinuousToCategory.CurrentContinuousCategory)
            End If
        End With

    End Sub

End Class
