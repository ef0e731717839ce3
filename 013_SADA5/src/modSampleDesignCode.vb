Option Strict Off
Option Explicit On
Module modSampleDesignCode
	' This module code is used for Sample Design #201
	' See documentationin:
	' Javascript: ScanAquiferDataaBaseInfoThroughForm.js at line 148 location > misc and sample design
    ' form: frmUSERSSHOULDNEVERSEENTHISANDMIGHTREMOVEDURINGCODING.Frm at 710

    Public Sub SetupThePolygons(ByRef aclsCurrentPolygonLevel As clsPolygonLevel, ByRef apbxPictureBox As System.Windows.Forms.PictureBox)

    End Sub
End Module
