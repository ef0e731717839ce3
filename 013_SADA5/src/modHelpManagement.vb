Option Strict Off
Option Explicit On

Module modHelpManagement
    ''' <summary>
    ''' Opens the help file for the given form. "TOC" shows the contents, "Index" shows the index,
    ''' and any other string is passed on as a topic name.
    ''' </summary>
    Public Sub ShowHelpFile(ByRef afrmFormNeedingHelp As System.Windows.Forms.Form, ByRef asTopic As String)
        'This module manages the unique relationship between the SADA V5 help file
        'and the main program and its forms
        On Error GoTo ErrHandler
        '******************************************************************************
        'To enable your project to launch instantly to a given topic in the help file -
        'Use "asTopic" (don't forget about forms modality)
        '******************************************************************************
        'If you call the help file from a MODAL form, you can send it a specific topic to go to
        'If called from the "Interviews" user guide landing page, the help file should display a specific interview.
        'for example - IF YOU ARE ON THE POINT RISK MAP INTERVIEW GUIDE
        'AND YOU PRESS THE HELP BUTTON, YOU WANT TO GO TO THAT INTERVIEW'S TOPIC

        Select Case asTopic
            Case "TOC" 'WE NEED TO SEND ONE OF 3 THINGS - GIVE ME THE TABBED H P
                System.Windows.Forms.Help.ShowHelp(afrmFormNeedingHelp, _
                                                    modMiscellaneousCode.SADAHelpFile, _
                                                    HelpNavigator.TableOfContents)
            Case "Index" 'WE NEED TO SEND ONE OF 3 THINGS - SHOW ME THE INDEX PAGE

                System.Windows.Forms.Help.ShowHelp(afrmFormNeedingHelp, _
                                                    modMiscellaneousCode.SADAHelpFile, _
                                                    HelpNavigator.Index)

            ' Every value other than the two above ends up here, including an empty topic from an
            ' interview ID with no page.
            Case Else 'WE NEED TO SEND ONE OF 3 THINGS - GIVE ME A TOPIC
                System.Windows.Forms.Help.ShowHelp(afrmFormNeedingHelp, _
                                                modMiscellaneousCode.SADAHelpFile, _
                                                HelpNavigator.Topic, _
                                                asTopic)


        End Select
        ' Leaves before the handler so that a successful call shows no warning.
        Exit Sub
ErrHandler:
        ' Any error raised by ShowHelp lands here and only warns the user. Nothing is rethrown, so
        ' callers never see the failure.
        MsgBox("An error has occured accessing the help file (SADAV5HELP.HLP).  Make sure that the file exists and is in the application directory (" & modMiscellaneousCode.SADADirectoryLocation & ").")
    End Sub
    ''' <summary>
    ''' Sets asHelpFileTopic to the help page for an interview ID. IDs not listed below get an empty
    ''' string.
    ''' </summary>
    Public Sub DetermineInterviewHelpTopic(ByRef alInterviewID As Integer, ByRef aclsInterviewConstants As clsInterviewTypes, ByRef asHelpFileTopic As String)
        ' Cleared first so that an unmapped ID can never keep a page left over from an earlier
        ' call.
        asHelpFileTopic = ""
        With aclsInterviewConstants
            ' The case order does not matter because each ID appears only once.
            Select Case alInterviewID
                Case 10
                    asHelpFileTopic = "Draw_A_Contoured_Risk_Map_Interview.htm"
                Case 17
                    asHelpFileTopic = "Calculate_Cost_vs_Cleanup_Interview.htm"
                Case 1
                    asHelpFileTopic = "Plot_My_Data_Interview.htm"
                Case 11
                    asHelpFileTopic = "Draw_a_Contoured_Eco_Dose_Map_Interview.htm"
                Case 29
                    asHelpFileTopic = "Draw_Elevation_Interview.htm"
                Case 13
                    asHelpFileTopic = "View_my_model_Interview.htm"
                Case 7
                    asHelpFileTopic = "Interpolate_My_Data_Interview.htm"
                Case 28
                    asHelpFileTopic = "Perform_Geostatistical_Simulation_Interview.htm"
                Case 22
                    asHelpFileTopic = "Draw_a_LISA_Map.htm"
                Case 31
                    asHelpFileTopic = "Simple_Map_Arithmetic.htm"
                Case 24
                    asHelpFileTopic = "MARSSIM_Analysis.htm"
                Case 18
                    asHelpFileTopic = "Develop_a_Sample_Design_Interview.htm"
                Case 5
                    asHelpFileTopic = "Model_Spatial_Correlation_Interview.htm"
                Case 4
                    asHelpFileTopic = "Draw_an_Eco_Point_Dose_Map_Interview.htm"
                Case 3
                    asHelpFileTopic = "Draw_a_Point_Risk_Map_Interview.htm"
                Case 9
                    asHelpFileTopic = "Draw_a_Probability_Map_Interview.htm"
                Case 34
                    asHelpFileTopic = "Draw_a_Ratio_Map.htm"
                Case 12
                    asHelpFileTopic = "Draw_An_Area_Of_Concern_Interview.htm"
                Case 2
                    asHelpFileTopic = "Draw_a_Data_Screen_Map_Interview.htm"
                Case 27
                    asHelpFileTopic = "Setup_My_Site_Interview.htm"
                Case 32
                    asHelpFileTopic = "Smooth_reduce_borehole_data_Interview.htm"
                ' Both 17 and 21 open the cost versus cleanup page.
                Case 21
                    asHelpFileTopic = "Calculate_Cost_vs_Cleanup_Interview.htm"
                ' Both 12 and 20 open the area of concern page.
                Case 20
                    asHelpFileTopic = "Draw_An_Area_Of_Concern_Interview.htm"
                Case 33
                    asHelpFileTopic = "Plot_Sum_of_Fractions_Interview.htm"
                Case 15
                    asHelpFileTopic = "Update_My_Probability_Map_Interview.htm"
                Case 8
                    asHelpFileTopic = "Draw_A_Variance_Map_Interview.htm"
            End Select
        End With
    End Sub
End Module
