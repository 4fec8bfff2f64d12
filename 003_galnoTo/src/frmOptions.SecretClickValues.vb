Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    Partial Public Class Secrets
        ''' <summary>The two values a click gives to IsCorrect, as they stand in Sequence.</summary>
        Public ReadOnly myCustomers As Integer = 5
        Public ReadOnly None As Integer = 0
    End Class

End Class
