' Keeps the option tabs of the 3D options form in step with their show flags, and fills the
' saved-views list and its detail controls from either a folder of .s3d files or a database table.
' Each tab routine checks whether its page is in tabStripOptionsNet and adds or removes it only
' when that differs from its flag, so repeated calls change nothing. The views list is filled by
' the file or database routine, then getCurrentlySelectedView turns the selected name into a
' CViewSaver according to cview3d.currentSaveViewMode, and updateControlsAuxiliaryViewInfo shows
' that view's source, comment and save time.
Option Strict Off
Option Explicit On 'UPGRADE_WARNING: Dependencies will automatically resolve at runtime. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="AC4CC5F0-51BD-4EAC-BB93-97FC4B75873C"'
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Public Class frmStepThreeDOptions
    Inherits System.Windows.Forms.Form

    '----CONSTANTS-----------------------------------------------------------------
    Private Const VIEW_FILE_EXTENSION_NO_PERIOD As String = "s3d"
    '------------------------------------------------------------------------------


    '----MEMBER VARIABLES----------------------------------------------------------

    '------------------------------------------------------------------------------

    '-------TABS--------------------------------------->

    '------SHOW VIEWS TAB-------------------------------

    '------SHOW LABEL TAB-------------------------------

    '------SHOW SCALING TAB-------------------------------
    '------SHOW ROTATION TAB-------------------------------

    '------END TABS--------------------------------
    '--------------------------------------------------------------------

    '-------------------------------------------------------------------------
    ' computes whether the label tab visibility
    '   setting and the label tab actual visibility are in sync and if not syncs them.
    Private Sub updateLabelTabVisibility()

        ' Hiding removes the page from the TabPages collection, and showing adds it back, which
        ' appends it at the end of the strip, so after a hide and show the tab order can differ
        ' from the designer's order.
        Dim IsThere As Boolean = tabStripOptionsNet.TabPages.Contains(tabLabels)

        ' When the flag already matches the page's presence, neither branch runs, so a page is
        ' never added twice or removed when absent.
        If mvarShowLabelTab And (IsThere = False) Then
            tabStripOptionsNet.TabPages.Add(tabLabels)
        ElseIf ((mvarShowLabelTab = False) And IsThere) Then
            tabStripOptionsNet.TabPages.Remove(tabLabels)
        End If


    End Sub
    ''' <summary>
    ''' Same add-or-remove pattern as the label tab, driven by mvarShowMirrorTab.
    ''' </summary>
    Private Sub updateMirrorTabVisibility()

        Dim IsThere As Boolean = tabStripOptionsNet.TabPages.Contains(TabMirrors)

        If mvarShowMirrorTab And (IsThere = False) Then
            tabStripOptionsNet.TabPages.Add(TabMirrors)
        ElseIf ((mvarShowMirrorTab = False) And IsThere) Then
            tabStripOptionsNet.TabPages.Remove(TabMirrors)
        End If


    End Sub

    ''' <summary>
    ''' Builds directory + "\" + selected name whatever the save mode, so in database mode the
    ''' result is not a real file path; an empty result means nothing is selected or the 3D manager
    ''' is not set.
    ''' </summary>
    Public Function getCurrentlySelectedViewFileName_FullPath() As String

        Dim viewName As String
        viewName = getCurrentlySelectedViewName()

        If (Len(viewName) > 0) Then
            getCurrentlySelectedViewFileName_FullPath = Me.CurrentViewDirectory & "\" & viewName
        Else
            getCurrentlySelectedViewFileName_FullPath = ""
        End If

    End Function

    ''' <summary>
    ''' Returns "" when cview3d.getSee3D is Nothing or SelectedIndex is -1; otherwise the text of
    ''' the selected list item.
    ''' </summary>
    Public Function getCurrentlySelectedViewName() As String

        'Check that manager is initialized
        If (Not (Me.cview3d.getSee3D Is Nothing)) And _
               (Me.listAvailableViews.SelectedIndex > -1) Then

            getCurrentlySelectedViewName = VB6.GetItemString(Me.listAvailableViews, Me.listAvailableViews.SelectedIndex)

        Else
            getCurrentlySelectedViewName = ""
        End If

    End Function
    ''' <summary>
    ''' Finds the row whose view-name field equals viewName, splits its view-data field into lines
    ''' and hands them to a new CViewSaver; with no matching row it shows a message and returns
    ''' Nothing.
    ''' </summary>
    Friend Function getViewFromDatabase(ByRef viewName As String) As ThreeD.CViewSaver

        Dim oneRecSet As DAO.Recordset

        Dim db As DAO.Database
        Dim dbHelper As ThreeD.IHasDBForSavingViews

        '----Create a viewsaver object-------------------
        Dim thisView As ThreeD.CViewSaver

        dbHelper = Me.cview3d.whohasDBForSavingViews

        db = dbHelper.getDB()

        ' Table and field names come from the helper as they are; only the view name is passed
        ' through escapeCharsInStringForDB before being placed between single quotes.
        oneRecSet = db.OpenRecordset("SELECT * from " & _
                                         dbHelper.getTableNameForViews & " WHERE " & _
                                        dbHelper.getFieldNameViewName & " = '" & modDBUtilities.escapeCharsInStringForDB(viewName) & "'")

        Dim strVIEW_DATA As String
        Dim astr() As String


        ' Only the first matching record is read, so if several rows share a name the rest are
        ' ignored.
        If (Not oneRecSet.EOF) Then

            strVIEW_DATA = CType(oneRecSet.Fields().Item(dbHelper.getFieldNameViewData).Value, String)
            ' The stored text holds one entry per line, so splitting on vbNewLine gives
            ' loadFromStrings one array element per stored line.
            astr = Split(strVIEW_DATA, vbNewLine)

            thisView = New ThreeD.CViewSaver

            thisView.loadFromStrings(astr)

            getViewFromDatabase = thisView

        Else

            MsgBox("Could not find view named '" & viewName & "' in database")
            getViewFromDatabase = Nothing

        End If

        ' Closed after both branches, so the recordset is released whether or not the view was
        ' found.
        oneRecSet.Close()

    End Function

    '---------------------------------------------------------------------------
    ' revised oct 2015
    Public Function getCurrentlySelectedView() As ThreeD.CViewSaver

        ' If the manager is not set or nothing is selected, no branch assigns the result, so the
        ' function returns Nothing; callers treat Nothing as no valid view.
        Dim SelectedView As String

        'Check that manager is initialized
        If (Not (Me.cview3d.getSee3D Is Nothing)) And _
               (Me.listAvailableViews.SelectedIndex > -1) Then

            SelectedView = VB6.GetItemString(Me.listAvailableViews, Me.listAvailableViews.SelectedIndex)

            If (Me.cview3d.currentSaveViewMode = ThreeD.SaveViewMode.m_FILE_MODE) Then

                Dim thisView As ThreeD.CViewSaver
                Dim strFilePath As String

                ' In file mode the list item text is the file name, so it is joined to
                ' CurrentViewDirectory to get the path.
                strFilePath = Me.CurrentViewDirectory & "\" & SelectedView

                thisView = New ThreeD.CViewSaver

                thisView.loadFromFile(strFilePath)

                'set the default comment   JAN2011
                thisView.saveStringValue("FILE_VIEW_LOADED_FROM", SelectedView)
                ' The file name was stored under FILE_VIEW_LOADED_FROM just before, so
                ' updateControlsAuxiliaryViewInfo can show which file this view came from.
                getCurrentlySelectedView = thisView

            Else

                getCurrentlySelectedView = getViewFromDatabase(SelectedView)

            End If

        End If


    End Function

    ''' <summary>
    ''' Reloads the selected view from file or database on every call, fills the detail controls,
    ''' and can then load the view into the display by running the load button's click handler.
    ''' </summary>
    Private Sub updateControlsAuxiliaryViewInfo(ByRef bUpdateAutomaticallyIfFlagIsSet As Boolean)

        Dim thisView As ThreeD.CViewSaver
        thisView = getCurrentlySelectedView()

        'CHANGED TO USE EITHER A VIEW FILE OR THE MODEL'S DATABASE
        If (Not thisView Is Nothing) Then

            If (Me.cview3d.currentSaveViewMode = ThreeD.SaveViewMode.m_FILE_MODE) Then
                ' Only file mode stores FILE_VIEW_LOADED_FROM, so the label is blanked in database
                ' mode.
                lblViews_CurrentViewFile.Text = thisView.getStringValue("FILE_VIEW_LOADED_FROM", "")

            Else

                lblViews_CurrentViewFile.Text = ""

            End If

            ' Len returns 0 for both Nothing and an empty string, so a missing comment and an
            ' empty one both show the placeholder text.
            If (Len(thisView.getComment) <= 0) Then
                txtViews_CommentForSelectedView.Text = "There is no comment for this view"
            Else
                txtViews_CommentForSelectedView.Text = thisView.getComment
            End If
            lblViews_WhenSaved.Text = "View saved " & thisView.whenSaved

            ' The view is loaded automatically only when the caller allows it and the user's
            ' auto-update setting is on.
            If (bUpdateAutomaticallyIfFlagIsSet And Me.mvarviews_UpdateviewAutomatically) Then

                ' Calls the handler directly, with the button as sender, so an automatic load runs
                ' the same code as a click.
                cmdViews_LoadSelectedView_Click(cmdViews_LoadSelectedView, New System.EventArgs)

            End If

        Else

            ' Reached when nothing is selected, the manager is not set, or the database lookup
            ' returned Nothing.
            lblViews_CurrentViewFile.Text = "No Valid View Selected"
            txtViews_CommentForSelectedView.Text = ""
            lblViews_WhenSaved.Text = ""

        End If

    End Sub


    'Views info from database
    Friend Sub updateViewsInfo_dbBased(ByRef viewNameToSelectIfThere As String)

        ' The names array is read as 1-based: element 0 is skipped and UBound is the last name.
        ' Example: (unused, "A", "B", "C") with "B" requested gives UBound 3, and "B" at index 2
        ' sets SelectedIndex to 1.
        Dim maxViewNumber As Integer
        Dim viewNumber As Integer

        Dim oneArrayView() As String

        Dim bFoundSelection As Boolean

        listAvailableViews.Items.Clear()
        ' Run right after clearing, while nothing is selected, so the detail controls reset to "No
        ' Valid View Selected" before the list is rebuilt.
        updateControlsAuxiliaryViewInfo(True)

        '---Get Matching views --------------------------------------------------------
        cview3d.loadViewNamesFromDatabase(oneArrayView)

        '-----------------------------------------------------------------------------
        maxViewNumber = UBound(oneArrayView)

        'Match view names---------------------------------------------------------------
        If maxViewNumber > 0 Then ' there is at least one view
            For viewNumber = 1 To maxViewNumber
                listAvailableViews.Items.Add(oneArrayView(viewNumber))

                'update selected viewname if matches given
                If (StrComp(oneArrayView(viewNumber), viewNameToSelectIfThere) = 0) Then
                    ' The list box is 0-based and the array is 1-based, hence the minus one; if
                    ' several names match, the last one stays selected.
                    listAvailableViews.SelectedIndex = viewNumber - 1
                    bFoundSelection = True
                End If

            Next viewNumber
        Else 'no views found
            ' UBound 0 means only the unused slot exists, so the list stays empty and nothing is
            ' selected.
            Exit Sub

        End If

        If (bFoundSelection = False) Then
            ' When the requested name is not found, the first view is selected, so a non-empty
            ' list always has a selection.
            listAvailableViews.SelectedIndex = 0
        End If

    End Sub
    ''' <summary>
    ''' Lists the .s3d files in mvar_views_CurrentDirectory in a 1-based array, just like the
    ''' database routine, but always selects the first file instead of keeping a given name.
    ''' </summary>
    Private Sub updateViewsInfo_filebased()

        Dim i As Integer
        Dim maxNumPictures As Integer
        Dim listPictureNames() As String = Nothing

        'REPLACED WITH constant
        modFileUtilities.getListOfFilesInDirectoryWithExtension(VIEW_FILE_EXTENSION_NO_PERIOD, Me.mvar_views_CurrentDirectory, listPictureNames, 0)


        'Clear the contents of the list box----------------------------------------
        listAvailableViews.Items.Clear()

        ' Resets the detail controls while the list is empty, before any file is selected.
        updateControlsAuxiliaryViewInfo(True)

        maxNumPictures = UBound(listPictureNames)

        'Match view names---------------------------------------------------------------
        If maxNumPictures > 0 Then ' there is at least one view
            For i = 1 To maxNumPictures
                listAvailableViews.Items.Add(listPictureNames(i))
            Next i

            ' Selects the first file whenever at least one is found; unlike the database routine,
            ' the earlier selection is not kept.
            listAvailableViews.SelectedIndex = 0
        End If

        ' The label is updated even when no view files are found, so the user still sees which
        ' folder was searched.
        lblCurrentViewDirectory.Text = "Views (extension .s3d) in " & Me.mvar_views_CurrentDirectory

    End Sub
    Private Sub updateViewsControls()

        ' IIf returns Object, which is converted to CheckState because Option Strict is Off.
        Me.chkViewsUpdateAutomatically.CheckState = IIf(Me.mvarviews_UpdateviewAutomatically, System.Windows.Forms.CheckState.Checked, System.Windows.Forms.CheckState.Unchecked)

    End Sub

    '-------------------------------------------------------------------------
    ' computes whether the views tab visibility
    '   setting and the views tab actual visibility are in sync and if not syncs them.
    Private Sub updateViewsTabVisibility()

        ' Same add-or-remove pattern, driven by mvarShowViewsTab.
        Dim IsThere As Boolean = tabStripOptionsNet.TabPages.Contains(tabViews)

        If mvarShowViewsTab And (IsThere = False) Then
            tabStripOptionsNet.TabPages.Add(tabViews)
        ElseIf ((mvarShowViewsTab = False) And IsThere) Then
            tabStripOptionsNet.TabPages.Remove(tabViews)
        End If

    End Sub

    Private Sub updatePerspectiveTabVisibility()

        ' Perspective tab, driven by mvarShowPerspectiveTab, with the same sync rule.
        Dim IsThere As Boolean = tabStripOptionsNet.TabPages.Contains(TabPerspective)

        If mvarShowPerspectiveTab And (IsThere = False) Then
            tabStripOptionsNet.TabPages.Add(TabPerspective)
        ElseIf ((mvarShowPerspectiveTab = False) And IsThere) Then
            tabStripOptionsNet.TabPages.Remove(TabPerspective)
        End If
    End Sub

    'SHOW SLICING TAB
    Private Sub updateSlicingTabVisibility()

        ' The slicing flag controls the TabClippingPlanes_PlanarOnly page.
        Dim IsThere As Boolean = tabStripOptionsNet.TabPages.Contains(TabClippingPlanes_PlanarOnly)

        If mvarShowSlicingTab And (IsThere = False) Then
            tabStripOptionsNet.TabPages.Add(TabClippingPlanes_PlanarOnly)
        ElseIf ((mvarShowSlicingTab = False) And IsThere) Then
            tabStripOptionsNet.TabPages.Remove(TabClippingPlanes_PlanarOnly)
        End If

    End Sub

    'SHOW SCALING TAB
    Private Sub updateScalingTabVisibility()

        Dim IsThere As Boolean = tabStripOptionsNet.TabPages.Contains(TabScaling)

        If mvarShowScalingTab And (IsThere = False) Then
            tabStripOptionsNet.TabPages.Add(TabScaling)
        ElseIf ((mvarShowScalingTab = False) And IsThere) Then
            tabStripOptionsNet.TabPages.Remove(TabScaling)
        End If

    End Sub

    Private Sub updateElevationTabVisibility()


        ' Elevation grid tab; like the others, a re-added page goes to the end of the strip.
        Dim IsThere As Boolean = tabStripOptionsNet.TabPages.Contains(Me.TabElevationGrids)

        If mvarShowElevationTab And (IsThere = False) Then
            tabStripOptionsNet.TabPages.Add(TabElevationGrids)
        ElseIf ((mvarShowElevationTab = False) And IsThere) Then
            tabStripOptionsNet.TabPages.Remove(TabElevationGrids)
        End If

    End Sub
    Private Sub update2DValueGridTabVisibility()


        ' 2D value grid tab, driven by mvarShow2DValueGridTab.
        Dim IsThere As Boolean = tabStripOptionsNet.TabPages.Contains(Me.Tab2DValueGrids)

        If mvarShow2DValueGridTab And (IsThere = False) Then
            Me.tabStripOptionsNet.TabPages.Add(Me.Tab2DValueGrids)
        ElseIf ((mvarShow2DValueGridTab = False) And IsThere) Then
            Me.tabStripOptionsNet.TabPages.Remove(Me.Tab2DValueGrids)
        End If

    End Sub
    'TRANSLATION TAB
    Private Sub updateTranslationTabVisibility()

        ' Translation tab, driven by mvarShowTranslationTab.
        Dim IsThere As Boolean = tabStripOptionsNet.TabPages.Contains(TabTranslation)

        If mvarShowTranslationTab And (IsThere = False) Then
            tabStripOptionsNet.TabPages.Add(TabTranslation)
        ElseIf ((mvarShowTranslationTab = False) And IsThere) Then
            tabStripOptionsNet.TabPages.Remove(TabTranslation)
        End If

    End Sub
    'ROTATION TAB
    Private Sub updateRotationTabVisibility()

        ' Rotation tab, driven by mvarShowRotationTab; nothing changes when the flag and the
        ' page's presence already agree.
        Dim IsThere As Boolean = tabStripOptionsNet.TabPages.Contains(TabRotation)

        If mvarShowRotationTab And (IsThere = False) Then
            tabStripOptionsNet.TabPages.Add(TabRotation)
        ElseIf ((mvarShowRotationTab = False) And IsThere) Then
            tabStripOptionsNet.TabPages.Remove(TabRotation)
        End If

    End Sub

End Class
