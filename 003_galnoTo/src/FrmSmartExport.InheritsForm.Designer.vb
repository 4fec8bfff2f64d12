Partial Class FrmSmartExport
    Inherits System.Windows.Forms.Form

End Class
