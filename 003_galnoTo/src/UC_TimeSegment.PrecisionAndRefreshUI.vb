' Connects a TS_TimeSegment to the editing controls of this UserControl and keeps the two in step.
' LoadTS stores the segment, binds every per-day TimeSpanBox to the day chosen by its Tag, binds
' the segment-level fields, fills the precision page, alignment labels and day summary, links the
' day boxes for keyboard navigation, and finally subscribes OnTimeSegmentPropertyChanged. From
' then on, segment notifications drive the refreshes: type and flexibility rebuild the type UI,
' pause flags reset the time controls, precision resyncs the radio and check boxes, and every
' change updates either the alignment labels or the day summary. While the precision page is set
' from the model, its handlers are detached so those changes are not written back to the segment.
' OnPaint adds a one-pixel outline in BorderColor.
Option Explicit On
Option Strict Off
Imports tscore
Imports ToolKit
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Drawing
Partial Public Class UC_TimeSegment
    Inherits UserControl

#Region "Sub Functions"


#Region "Precision"
    ''' <summary>
    ''' Reads the precision controls as a TimePrecision. Max gives Maximum and Off gives Off. Half
    ''' picks a Partial value from the fill and flip boxes, so Half with only flip checked gives
    ''' Partial_flip. Half with neither box checked, or no radio checked at all, falls back to
    ''' Maximum.
    ''' </summary>
    Private Function GetPrecisionValue() As TimePrecision
        If RB_Precision_Max.Checked Then
            Return TimePrecision.Maximum
        ElseIf RB_Precision_Half.Checked Then
            If CB_Precision_fill.Checked AndAlso CB_Precision_flip.Checked Then
                Return TimePrecision.Partial_flip_fill
            ElseIf CB_Precision_fill.Checked Then
                Return TimePrecision.Partial_fill
            ElseIf CB_Precision_flip.Checked Then
                Return TimePrecision.Partial_flip
            Else
                Return TimePrecision.Maximum
            End If
        ElseIf RB_Precision_Off.Checked Then
            Return TimePrecision.Off
        Else
            Return TimePrecision.Maximum
        End If
    End Function
    ''' <summary>
    ''' Does the reverse of GetPrecisionValue by pushing Segment.Precision into the controls.
    ''' Handlers are detached first and reattached at the end, so these programmatic Checked changes
    ''' do not reach Precision_CheckedChanged while the page is only half updated.
    ''' </summary>
    Private Sub update_precision_page()
        event_rb_cb(False)
        Select Case Segment.Precision
            Case TimePrecision.Maximum
                ' Half is left selected if it already is, because Half with no boxes checked also
                ' reads back as Maximum. Max is forced on only when neither Half nor Max is
                ' checked.
                If Not RB_Precision_Half.Checked AndAlso Not RB_Precision_Max.Checked Then RB_Precision_Max.Checked = True
            Case TimePrecision.Partial_fill
                If Not RB_Precision_Half.Checked Then RB_Precision_Half.Checked = True
                CB_Precision_fill.Checked = True
                CB_Precision_flip.Checked = False
            Case TimePrecision.Partial_flip
                If Not RB_Precision_Half.Checked Then RB_Precision_Half.Checked = True
                CB_Precision_fill.Checked = False
                CB_Precision_flip.Checked = True
            Case TimePrecision.Partial_flip_fill
                If Not RB_Precision_Half.Checked Then RB_Precision_Half.Checked = True
                CB_Precision_fill.Checked = True
                CB_Precision_flip.Checked = True
            Case TimePrecision.Off
                If Not RB_Precision_Off.Checked Then RB_Precision_Off.Checked = True
        End Select
        ' The fill and flip boxes can be edited only while Half is selected.
        Pa_precision_partial.Enabled = RB_Precision_Half.Checked
        event_rb_cb(True)
    End Sub

    ''' <summary>
    ''' True attaches Precision_CheckedChanged and False detaches it, on every RadioButton in
    ''' TP_Precisione and every CheckBox in Pa_precision_partial. AddHandler does not check for an
    ''' existing subscription, so each True call must follow a False call, as in
    ''' update_precision_page, or the handler would run twice per change.
    ''' </summary>
    Private Sub event_rb_cb(ByVal value As Boolean)
        For Each RB In FindByType(Of RadioButton)(TP_Precisione)
            If value Then
                AddHandler RB.CheckedChanged, AddressOf Precision_CheckedChanged
            Else
                RemoveHandler RB.CheckedChanged, AddressOf Precision_CheckedChanged
            End If
        Next
        For Each CB In FindByType(Of CheckBox)(Pa_precision_partial)
            If value Then
                AddHandler CB.CheckedChanged, AddressOf Precision_CheckedChanged
            Else
                RemoveHandler CB.CheckedChanged, AddressOf Precision_CheckedChanged
            End If
        Next
    End Sub
#End Region


#Region "Buttons Behaviour"
    ''' <summary>
    ''' Only raises DeleteRequested. Removing the control and its segment is left to whoever handles
    ''' the event.
    ''' </summary>
    Private Sub Bu_Delete_Click(sender As Object, e As EventArgs) Handles Bu_Delete.Click
        RaiseEvent DeleteRequested(Me, New EventArgs)
    End Sub
#End Region
#End Region

#Region "Refresh UI"
    ''' <summary>
    ''' Bindings are only added here, never cleared. WinForms refuses a second binding on an already
    ''' bound property, so the method suits a control that has not been loaded before.
    ''' </summary>
    Public Sub LoadTS(ByVal TimeSegment_ As TS_TimeSegment)
        ' The backing field is set first because every binding below reads it through Segment.
        _Segment = TimeSegment_
        '-------------------------
        '       BINDINGS
        '-------------------------
        'Turno
        For Each TSB In FindByType(Of TimeSpanBox)(Pa_Servizio_Inizio)
            ' Each box's Tag selects its day in Segment.Days, so a box edits StartTime of that
            ' day's ServiceChunk. With OnPropertyChanged the model is written on every change of
            ' Value instead of on validation.
            TSB.DataBindings.Add(New Binding("Value", Segment.Days(TSB.Tag).ServiceChunk, "StartTime", True, DataSourceUpdateMode.OnPropertyChanged))
        Next
        'Servizio
        For Each TSB In FindByType(Of TimeSpanBox)(Pa_Servizio_Durata)
            TSB.DataBindings.Add(New Binding("Value", Segment.Days(TSB.Tag).ServiceChunk, "Duration", True, DataSourceUpdateMode.OnPropertyChanged))
        Next
        For Each TSB In FindByType(Of TimeSpanBox)(Pa_Servizio_MaxDurata)
            TSB.DataBindings.Add(New Binding("Value", Segment.Days(TSB.Tag).ServiceChunk, "MaxDuration", True, DataSourceUpdateMode.OnPropertyChanged))
        Next
        'Pause e Inizio pause
        For Each TSB In FindByType(Of TimeSpanBox)(Pa_Pausa_Minimo)
            ' The break boxes follow the same Tag rule but bind to each day's BreakChunk rather
            ' than ServiceChunk.
            TSB.DataBindings.Add(New Binding("Value", Segment.Days(TSB.Tag).BreakChunk, "MinimumService", True, DataSourceUpdateMode.OnPropertyChanged))
        Next
        For Each TSB In FindByType(Of TimeSpanBox)(Pa_Pausa_Inizio)
            TSB.DataBindings.Add(New Binding("Value", Segment.Days(TSB.Tag).BreakChunk, "StartTime", True, DataSourceUpdateMode.OnPropertyChanged))
        Next
        For Each TSB In FindByType(Of TimeSpanBox)(Pa_Pausa_Durata)
            TSB.DataBindings.Add(New Binding("Value", Segment.Days(TSB.Tag).BreakChunk, "Duration", True, DataSourceUpdateMode.OnPropertyChanged))
        Next
        '-----------------
        'Bilanciamento Settimanale
        TUD_Week.DataBindings.Add(New Binding("Value", Segment, "WeekMinutes", True, DataSourceUpdateMode.OnPropertyChanged))


        '-------------------------
        '       CONTROLLI
        '-------------------------
        'Pause
        update_PauseMinServiceMode_page()
        update_PauseAutoBreakRemoveFrom_page()

        'Precisione
        Dim Typ As ComboElement(Of SegmentType) = CB_Type.SelectedItem
        ' The precision page is filled here once, because the PropertyChanged subscription that
        ' keeps it current is added only near the end of LoadTS.
        update_precision_page()

        '-------------------------
        '       LABELS
        '-------------------------
        'Messaggi di errore
        DataBindings.Add(New Binding("DisplayedErrorMessage", Segment, "ErrorMessage", True, DataSourceUpdateMode.OnPropertyChanged))
        Tb_SegmentName.DataBindings.Add(New Binding("Text", Segment, "SegmentName", True, DataSourceUpdateMode.OnPropertyChanged))
        Set_DefaultSegmentName()

        '-------------------------
        '       RB & CB
        '-------------------------
        CB_PauseFlex.DataBindings.Add(New Binding("Checked", Segment, "Pause_ModeFlexEnabled", True, DataSourceUpdateMode.OnPropertyChanged))
        CB_Pause_PunchRequired.DataBindings.Add(New Binding("Checked", Segment, "Pause_PunchRequired", True, DataSourceUpdateMode.OnPropertyChanged))
        NUD_fliprange.DataBindings.Add(New Binding("Value", Segment, "FlipRange", True, DataSourceUpdateMode.OnPropertyChanged))


        '-------------------------
        '       ALLINEAMENTI
        '-------------------------
        'INIZIO
        NUD_In_Pre.DataBindings.Add(New Binding("Value", Segment.allineamento_in, "pre", True, DataSourceUpdateMode.OnPropertyChanged))
        ' pre and post are each bound to two controls, a numeric up-down and a TB control, so both
        ' show the same value and editing either one updates the other through the model.
        TB_In_Pre.DataBindings.Add(New Binding("Value", Segment.allineamento_in, "pre", True, DataSourceUpdateMode.OnPropertyChanged))
        NUD_In_Post.DataBindings.Add(New Binding("Value", Segment.allineamento_in, "post", True, DataSourceUpdateMode.OnPropertyChanged))
        TB_In_Post.DataBindings.Add(New Binding("Value", Segment.allineamento_in, "post", True, DataSourceUpdateMode.OnPropertyChanged))
        'Aggiornamento label
        update_allineamento_in_label()

        'FINE
        NUD_Out_Pre.DataBindings.Add(New Binding("Value", Segment.allineamento_out, "pre", True, DataSourceUpdateMode.OnPropertyChanged))
        TB_Out_Pre.DataBindings.Add(New Binding("Value", Segment.allineamento_out, "pre", True, DataSourceUpdateMode.OnPropertyChanged))
        NUD_Out_Post.DataBindings.Add(New Binding("Value", Segment.allineamento_out, "post", True, DataSourceUpdateMode.OnPropertyChanged))
        TB_Out_Post.DataBindings.Add(New Binding("Value", Segment.allineamento_out, "post", True, DataSourceUpdateMode.OnPropertyChanged))
        'Aggiornamento label
        update_allineamento_out_label()

        ' The label reads this control's DisplayedErrorMessage, which is bound to
        ' Segment.ErrorMessage above, so the message reaches the label through the control.
        Lb_ValidationMessage.DataBindings.Add(New Binding("Text", Me, "DisplayedErrorMessage", True, DataSourceUpdateMode.OnPropertyChanged))
        '-------------------------
        '       Property Handler
        '-------------------------
        AddHandler Segment.PropertyChanged, AddressOf OnTimeSegmentPropertyChanged
        '---------------
        'Nasconde alcuni DateTimePicker
        UpdateTypeUI()
        '---------------------------
        'Aggiorna la segmento summery
        UpdateSegmentSummary()
        ' Tab linking runs last, once every box is already bound.
        SetControlsTabulation()
    End Sub
    ''' <summary>
    ''' Links seven day columns of TimeSpanBoxes, index 0 to 6 after sorting each panel by TabIndex,
    ''' through PrevTSB and NextTSB. For day T the chain runs service duration, service start, max
    ''' duration, break duration, break start, break minimum, then service duration of day T+1. Any
    ''' exception, such as a panel with fewer than seven boxes, is swallowed and keeps the links set
    ''' so far.
    ''' </summary>
    Sub SetControlsTabulation()
        Try
            For T = 0 To 6

                'imposta tabaggio controlli durata
                Dim d As TimeSpanBox = FindByType(Of TimeSpanBox)(Pa_Servizio_Durata).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T)

                ' Day 0 has no earlier day, so its duration box gets no Prev. For T=3, Prev is the
                ' break-minimum box of day 2.
                If T > 0 Then d.PrevTSB = FindByType(Of TimeSpanBox)(Pa_Pausa_Minimo).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T - 1)

                d.NextTSB = FindByType(Of TimeSpanBox)(Pa_Servizio_Inizio).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T)
                d = Nothing

                'imposta tabaggio controlli inizio
                Dim e As TimeSpanBox = FindByType(Of TimeSpanBox)(Pa_Servizio_Inizio).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T)

                e.PrevTSB = FindByType(Of TimeSpanBox)(Pa_Servizio_Durata).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T)

                e.NextTSB = FindByType(Of TimeSpanBox)(Pa_Servizio_MaxDurata).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T)

                'imposta tabaggio controlli max durata
                Dim P As TimeSpanBox = FindByType(Of TimeSpanBox)(Pa_Servizio_MaxDurata).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T)
                P.PrevTSB = FindByType(Of TimeSpanBox)(Pa_Servizio_Inizio).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T)

                P.NextTSB = FindByType(Of TimeSpanBox)(Pa_Pausa_Durata).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T)

                'imposta tabaggio controlli durata pause

                Dim C As TimeSpanBox = FindByType(Of TimeSpanBox)(Pa_Pausa_Durata).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T)

                C.PrevTSB = FindByType(Of TimeSpanBox)(Pa_Servizio_MaxDurata).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T)

                C.NextTSB = FindByType(Of TimeSpanBox)(Pa_Pausa_Inizio).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T)

                'imposta tabaggio controlli inizio pause--------------------------------
                Dim B As TimeSpanBox = FindByType(Of TimeSpanBox)(Pa_Pausa_Inizio).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T)
                B.PrevTSB = FindByType(Of TimeSpanBox)(Pa_Pausa_Durata).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T)
                B.NextTSB = FindByType(Of TimeSpanBox)(Pa_Pausa_Minimo).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T)
                '-----
                Dim A As TimeSpanBox = FindByType(Of TimeSpanBox)(Pa_Pausa_Minimo).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T)

                A.PrevTSB = FindByType(Of TimeSpanBox)(Pa_Pausa_Inizio).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T)

                ' There is no index 7, so the break-minimum box of day 6 ends the chain with no
                ' Next.
                If T < 6 Then
                    A.NextTSB = FindByType(Of TimeSpanBox)(Pa_Servizio_Durata).OrderBy(Function(tsb) tsb.TabIndex).ToArray()(T + 1)
                End If
                A = Nothing
                '-----------
            Next
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Refreshes the per-day labels, matching each label to a day when its Tag equals DayType. Day
    ''' labels are enabled only for days with length. When Segment.isTime, the end labels also show
    ''' the end time, "/" for a valid day with zero length, or a dark red "!" for a day that fails
    ''' Validate. Nothing happens while UC_ready is false.
    ''' </summary>
    Private Sub UpdateSegmentSummary()
        If Not UC_ready Then Exit Sub
        For Each TS_D In Segment.Days
            With TS_D
                FindByType(Of Label)(Pa_La_Giorni).FirstOrDefault(Function(lb_ As Label) lb_.Tag = TS_D.DayType).Enabled = TS_D.HasLength
                If Segment.isTime Then
                    With FindByType(Of Label)(Pa_Fine).FirstOrDefault(Function(lb_ As Label) lb_.Tag = TS_D.DayType)
                        ' Validation is checked before length, so an invalid day shows "!" even at
                        ' zero length. A valid day with Length 0 shows a disabled "/". A valid day
                        ' with positive length shows its end time.
                        If TS_D.Validate Then
                            ' The colour is reset to black here because a label turned dark red by
                            ' an earlier failure keeps that colour otherwise.
                            .ForeColor = Color.Black
                            If TS_D.Length > 0 Then
                                .Enabled = True
                                .Text = TS_D.EndTime_ToString("hh\:mm")
                            Else
                                .Enabled = False
                                .Text = "/"
                            End If
                        Else
                            .Enabled = True
                            .ForeColor = Color.DarkRed
                            .Text = "!"
                        End If
                    End With
                End If
            End With
        Next
    End Sub
    ''' <summary>
    ''' Routes segment notifications by property name. After the Select, a change raised by a
    ''' TS_Allineamento refreshes both alignment labels, and a change from any other sender
    ''' refreshes the day summary.
    ''' </summary>
    Public Sub OnTimeSegmentPropertyChanged(sender As Object, e As PropertyChangedEventArgs)
        Select Case e.PropertyName
            Case "Type", "Flexibility"
                If e.PropertyName = "Flexibility" Then
                    ' On Flexibility, ReadValue pulls the current bound value back into CB_Type
                    ' before the type UI is rebuilt.
                    CB_Type.DataBindings.Item(0).ReadValue()
                End If
                UpdateTypeUI()
            Case "Pause_PunchRequired", "Pause_ModeFlexEnabled", "AutoBreakSegmentExists"
                SetTimesControls()
            Case "Precision"
                update_precision_page()
        End Select
        If TypeOf sender Is TS_Allineamento Then
            update_allineamento_in_label()
            update_allineamento_out_label()
        Else
            UpdateSegmentSummary()
        End If
    End Sub
    ''' <summary>
    ''' The rectangle is one pixel smaller than Bounds, so Right and Bottom fall on the last visible
    ''' pixel. A 200-pixel-wide control gives Right = 199. MyBase.OnPaint runs afterwards, so Paint
    ''' handlers draw over the outline.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        Dim borderWidth As Integer = 1  'How thick you want the border

        ' Draw the border
        Dim border As New Rectangle(0, 0, Bounds.Width - borderWidth, Bounds.Height - borderWidth)
        Dim borderPen As New Pen(BorderColor)
        Dim fillBrush As New SolidBrush(BorderColor)

        ' A Transparent BorderColor skips the outline, but the pen and brush are still disposed
        ' below.
        If BorderColor <> Color.Transparent Then
            e.Graphics.DrawLine(borderPen, border.Left, border.Top, border.Right, border.Top)
            e.Graphics.DrawLine(borderPen, border.Right, border.Top, border.Right, border.Bottom)
            e.Graphics.DrawLine(borderPen, border.Left, border.Bottom, border.Right, border.Bottom)
            e.Graphics.DrawLine(borderPen, border.Left, border.Bottom, border.Left, border.Top)
        End If
        borderPen.Dispose()
        fillBrush.Dispose()
        MyBase.OnPaint(e)
    End Sub
#End Region


End Class
