Partial Public Class UC_TimeSegment
    Inherits UserControl

#Region "Copia giorno"
    ''' <summary>
    ''' The weekday buttons copy one day onto others. The first click picks the day (its Tag is the
    ''' DayOfWeek) and the other buttons turn into "Incolla"; each of them then gets the day's
    ''' service and break. Clicking the picked day again ends the copy.
    ''' </summary>
    Private Sub Bu_Azione_Click(sender As Object, e As EventArgs) Handles Bu_Dom_Azione.Click, Bu_Gio_Azione.Click, Bu_Lun_Azione.Click, Bu_Mar_Azione.Click, Bu_Mer_Azione.Click, Bu_Sab_Azione.Click, Bu_Ven_Azione.Click
        Dim Day As TS_TimeSegment_Day = Segment.Days(CInt(sender.Tag))
        If _CopyDay_Selected Is Nothing Then
            _CopyDay_Selected = Day
        ElseIf _CopyDay_Selected Is Day Then
            _CopyDay_Selected = Nothing
        Else
            CopyChunk(_CopyDay_Selected.ServiceChunk, Day.ServiceChunk)
            CopyChunk(_CopyDay_Selected.BreakChunk, Day.BreakChunk)
            ' The day's boxes read the new values back (Mono's bindings don't follow the chunks' changes).
            For Each TSB In FindByType(Of TimeSpanBox)(flp_times).Where(Function(t) CInt(t.Tag) = Day.DayType)
                TSB.DataBindings(0).ReadValue()
            Next
        End If
        For Each Bu In FindByType(Of Button)(Pa_Azioni)
            If _CopyDay_Selected Is Nothing Then
                Bu.BackgroundImage = My.Resources.Resources.copy_black
                TT_Azioni.SetToolTip(Bu, "Copia")
            ElseIf CInt(Bu.Tag) = _CopyDay_Selected.DayType Then
                Bu.BackgroundImage = My.Resources.Resources.undo_black
                TT_Azioni.SetToolTip(Bu, "Annulla")
            Else
                Bu.BackgroundImage = My.Resources.Resources.paste_2_38
                TT_Azioni.SetToolTip(Bu, "Incolla")
            End If
        Next
    End Sub

    Private Sub CopyChunk(Source As TS_TimeChunk, Target As TS_TimeChunk)
        Target.StartTime = Source.StartTime
        Target.Duration = Source.Duration
        Target.MaxDuration = Source.MaxDuration
        Target.MinimumService = Source.MinimumService
    End Sub
#End Region

End Class
