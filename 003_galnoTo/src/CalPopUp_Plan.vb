''' <summary>
''' Exposes a user name, plan name and plan color as properties backed directly by two labels' text
''' and a panel's back color. The inherited flag is kept only as the name label's fore color,
''' DimGray for true and Black for false, copied to the plan label; any other color reads back as
''' false.
''' </summary>
Public Class CalPopUp_Plan

    Public Property UserName As String
        Get
            Return lSel_nome.Text
        End Get
        Set(value As String)
            lSel_nome.Text = value
        End Set
    End Property

    Public Property PlanName As String
        Get
            Return lSel_plan.Text
        End Get
        Set(value As String)
            lSel_plan.Text = value
        End Set
    End Property

    Public Property PlanColor As Color
        Get
            Return pSel_colore.BackColor
        End Get
        Set(value As Color)
            pSel_colore.BackColor = value
        End Set
    End Property

    Public Property IsInherited() As Boolean
        Get
            Return (lSel_nome.ForeColor = Color.DimGray)
        End Get
        Set(value As Boolean)
            If value Then
                lSel_nome.ForeColor = Color.DimGray
            Else
                lSel_nome.ForeColor = Color.Black
            End If
            lSel_plan.ForeColor = lSel_nome.ForeColor
        End Set
    End Property

End Class
