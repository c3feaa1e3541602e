Partial Class frmFileCheck
    Inherits System.Windows.Forms.Form

End Class
