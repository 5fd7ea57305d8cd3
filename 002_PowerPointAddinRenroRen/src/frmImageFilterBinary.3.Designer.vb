Partial Class frmImageFilterBinary
    Inherits System.Windows.Forms.Form

End Class
