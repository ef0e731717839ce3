Option Strict Off
Option Explicit On
Partial Public Class frmStepThreeDOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for a directory through the common dialog: the user opens (or names) a file in the
    ''' directory wanted, starting in asInitialDirectory. Returns that file's directory, or "" when
    ''' the user cancels.
    ''' </summary>
    Public Function strPathNameUseCommonDialog(ByVal cdl As AxMSComDlg.AxCommonDialog, ByVal strDialogTitle As String, ByVal strInitialDirectory As String) As String
        Dim bUserCanceled As Boolean
        Dim strFileName As String

        strFileName = strGetFileNameUseCommonDialog(cdl, "*.s3d", "See3D View files | *.s3d|All files | *.*", strDialogTitle, bUserCanceled, True, "", strInitialDirectory)
        If bUserCanceled Or Len(strFileName) = 0 Then
            strPathNameUseCommonDialog = ""
        Else
            strPathNameUseCommonDialog = System.IO.Path.GetDirectoryName(strFileName)
        End If
    End Function

End Class
