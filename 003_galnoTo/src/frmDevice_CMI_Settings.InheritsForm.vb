Partial Public Class frmDevice_CMI_Settings
    Inherits System.Windows.Forms.Form

End Class
