Option Strict Off
Option Explicit On
''' <summary>
''' A layer window; the map's mouse handler only declares one (frmMap.GraphicsPictureBoxMouseMove), so it holds nothing yet.
''' </summary>
Public Class frmLayer
    Inherits System.Windows.Forms.Form
End Class
