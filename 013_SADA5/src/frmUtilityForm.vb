Partial Friend Class frmUtilityForm
    Inherits System.Windows.Forms.Form

End Class
