''' <summary>
''' Exposes an absence's reason, length and code as string properties that pass straight through to
''' the Text of three labels, so the labels themselves hold the values and nothing is stored
''' separately.
''' </summary>
Public Class CalPopUp_Absence

    Public Property AbsenceReason As String
        Get
            Return La_AbsReason.Text
        End Get
        Set(value As String)
            La_AbsReason.Text = value
        End Set
    End Property

    Public Property AbsenceLength As String
        Get
            Return La_AbsLength.Text
        End Get
        Set(value As String)
            La_AbsLength.Text = value
        End Set
    End Property

    Public Property AbsenceCode As String
        Get
            Return Lb_AbsInitials.Text
        End Get
        Set(value As String)
            Lb_AbsInitials.Text = value
        End Set
    End Property

End Class
