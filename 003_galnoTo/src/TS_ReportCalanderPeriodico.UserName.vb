Partial Public Class TS_ReportCalanderPeriodico

    ''' <summary>
    ''' The name on a user's rows of the periodic report: surname and name, or the user number when
    ''' both are empty (the number in brackets is added by the layouts that show it).
    ''' </summary>
    Private Function GetUserNameForPeriodico(Usr As CTS_User) As String
        Dim FullName As String = (Usr.Cognome & " " & Usr.Nome).Trim
        Return If(FullName = "", Usr.idUser.ToString, FullName)
    End Function

End Class
