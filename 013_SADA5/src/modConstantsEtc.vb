Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32


Module modConstantsEtc

    ''' <summary>
    ''' Both enums number the axes 1 to 3, so X, Y and Z convert directly between them.
    ''' </summary>
    Public Enum enmDimension
        X_dim = 1
        Y_dim = 2
        Z_dim = 3
    End Enum

    Public Enum enmWhichDimension
        enmWhichDimension_X = 1
        enmWhichDimension_Y = 2
        enmWhichDimension_Z = 3
    End Enum

End Module
