' Partial user control that edits one TS_TimeSegment held in Segment, rebuilding its tabs, panels,
' colours and width from the segment type chosen in CB_Type and from the segment's flexibility.
' UpdateTypeUI drives the rebuild: it fixes the default name, reloads the type list and binding
' through SetTypeDataSource, shows the right panels through SetTimesControls, and then adds the
' tab pages. Radio-button groups write enum values into Segment, but only once UC_ready has been
' set at the end of Load. The update_..._page methods do the reverse, pushing segment values into
' the buttons with the handlers detached so those assignments do not write back. The segment name,
' type and pause options therefore stay in step with the controls in both directions.
Option Explicit On

Imports System.ComponentModel

Imports galnoTo.tscore

Imports ToolKit

Partial Public Class UC_TimeSegment
    Inherits System.Windows.Forms.UserControl

    Public Event DeleteRequested As EventHandler

    ''' <summary>
    ''' A non-empty message paints the border dark red and an empty one makes it transparent; since
    ''' VB compares Nothing as equal to "", assigning Nothing also clears the red border.
    ''' </summary>
    Public Property DisplayedErrorMessage As String
        Get
            Return _DisplayedErrorMessage
        End Get
        Set(value As String)
            _DisplayedErrorMessage = value
            If _DisplayedErrorMessage <> "" Then
                Me.BorderColor = Color.DarkRed
            Else
                Me.BorderColor = Color.Transparent
            End If
        End Set
    End Property

    Public Property BorderColor As Color
        Get
            Return _BorderColor
        End Get
        Set(value As Color)
            ' Repaints only on a real change, so setting the same message again does not trigger a
            ' redraw.
            If _BorderColor <> value Then
                _BorderColor = value
                Me.Invalidate()
            End If
        End Set
    End Property

    Public Property DeleteEnabled As Boolean
        Get
            Return _DeleteEnabled
        End Get
        Set(value As Boolean)
            _DeleteEnabled = value
            Bu_Delete.Visible = _DeleteEnabled
            Dim newsize = Tb_SegmentName.Size
            ' The name box shrinks to 182 when the delete button is shown so both fit on one row,
            ' and widens to 270 to take that space back when the button is hidden.
            newsize.Width = If(_DeleteEnabled, 182, 270)
            Tb_SegmentName.Size = newsize
        End Set
    End Property

    ''' <summary>
    ''' Created once with the control and read-only, so the CB_Type binding and every handler here
    ''' always work on the same instance; callers change its contents, never the reference.
    ''' </summary>
    Public ReadOnly Property Segment As TS_TimeSegment = New TS_TimeSegment


    Private Sub update_allineamento_in_label()
        ' Builds the hint from the pre and post minutes of allineamento_in, e.g. pre 5 and post 10
        ' give "... di 5 min o ritardato di 10 min ...".
        La_Allineamento_In_Hint.Text = $"L'ingresso anticipato di {Segment.allineamento_in.pre.ToString()} min o ritardato di {Segment.allineamento_in.post.ToString()} min verrà allineato all'orario di Ingresso del segmento."
    End Sub

    Private Sub update_allineamento_out_label()
        La_Allineamento_Out_Hint.Text = $"L'uscita anticipata di {Segment.allineamento_out.pre.ToString()} min o ritardata di {Segment.allineamento_out.post.ToString()} min verrà allineato all'orario di Uscita del segmento."
    End Sub

    ''' <summary>
    ''' Rebuilds the whole type-dependent UI; it must run after Segment.Type or Segment.Flexibility
    ''' changes, because tabs, panels, back colour and width all derive from them.
    ''' </summary>
    Public Sub UpdateTypeUI()
        ' The current tab is captured before the pages are cleared so it can be reselected at the
        ' end if the new type still includes it.
        Dim selectedTab = TC_TimeSegment.SelectedTab

        If TC_TimeSegment.TabPages.Count > 0 Then TC_TimeSegment.TabPages.Clear()

        '-- segment default name
        Set_DefaultSegmentName()

        '-- refresh type datasource
        SetTypeDataSource()

        ' SelectedItem is typed Object, so .Value is late-bound; it resolves to the ComboElement
        ' placed in the list by SetTypeDataSource.
        Select Case CB_Type.SelectedItem.Value
            Case SegmentType.TimeSegment
                '-- imposta i controlli temporali in funzione della flessibilita dell'orario
                SetTimesControls()
                TC_TimeSegment.TabPages.Add(TP_Times)

                ' The alignment tab only makes sense for fixed times, so it is skipped when the
                ' segment time is flexible.
                If Not Segment.TimeIsFlexible Then TC_TimeSegment.TabPages.Add(TP_Allineamento)

                '-- pagina abilitata solo per segmenti a valore (Week flex = buono pasto)
                If Segment.Flexibility = TimeFlexibility.Week Then TC_TimeSegment.TabPages.Add(TP_Rules_Week)

                TC_TimeSegment.TabPages.Add(TP_Precisione)
                Me.BackColor = Color.FromArgb(247, 249, 252)

            Case SegmentType.PauseSegment
                '-- imposta i controlli temporali in funzione della flessibilita dell'orario
                SetTimesControls()
                TC_TimeSegment.TabPages.Add(TP_Times)

                '-- pagina abilitata solo per segmenti a ore (non a valore => buono pasto)
                If Segment.Flexibility <> TimeFlexibility.Week Then TC_TimeSegment.TabPages.Add(TP_Rules_Pause)

                Me.BackColor = Color.FromArgb(255, 242, 227)

            Case SegmentType.TimeWithPauseSegment
                '-- imposta i controlli temporali in funzione della flessibilita dell'orario

                '-- questa tipologia di segmento non puo' avere flessibilita di tipo "Settimanale", perche' non
                '-- avrebbe senso avere regole di pausa in un servizio a valore (buono pasto)
                SetTimesControls()
                ' This type always gets all four pages, whatever the flexibility, because it has
                ' no Week option in the type list.
                TC_TimeSegment.TabPages.Add(TP_Times)
                TC_TimeSegment.TabPages.Add(TP_Allineamento)
                TC_TimeSegment.TabPages.Add(TP_Precisione)
                TC_TimeSegment.TabPages.Add(TP_Rules_Pause)
                Me.BackColor = Color.FromArgb(248, 252, 242)
        End Select
        ' Contains guards against reselecting a page that the new type no longer shows.
        If selectedTab IsNot Nothing AndAlso TC_TimeSegment.TabPages.Contains(selectedTab) Then
            TC_TimeSegment.SelectedTab = selectedTab
        End If
        ' Uses the combo's display text, so the title follows the default names shown in the list.
        La_Titolo_Blocco.Text = $"Segmento: {CB_Type.Text}"
    End Sub

    ''' <summary>
    ''' Week and Day flexibility offer only the time and pause types; every other flexibility also
    ''' offers the combined time-with-pause type.
    ''' </summary>
    Private Sub SetTypeDataSource()
        ' The old binding is removed first so that replacing DataSource, which changes
        ' SelectedValue, does not write the new list's first item back into Segment.Type.
        CB_Type.DataBindings.Clear()
        Select Case Segment.Flexibility
            Case TimeFlexibility.Week, TimeFlexibility.Day
                CB_Type.DataSource = New BindingList(Of ComboElement(Of SegmentType)) From {
                        New ComboElement(Of SegmentType)(Segment.defaultName_TimeSegment, SegmentType.TimeSegment),
                        New ComboElement(Of SegmentType)(Segment.defaultName_PauseSegment, SegmentType.PauseSegment)
                    }
            Case Else
                CB_Type.DataSource = New BindingList(Of ComboElement(Of SegmentType)) From {
                    New ComboElement(Of SegmentType)(Segment.defaultName_TimeSegment, SegmentType.TimeSegment),
                    New ComboElement(Of SegmentType)(Segment.defaultName_TimeWithPauseSegment, SegmentType.TimeWithPauseSegment),
                    New ComboElement(Of SegmentType)(Segment.defaultName_PauseSegment, SegmentType.PauseSegment)
                }
        End Select

        CB_Type.DisplayMember = "text"
        CB_Type.ValueMember = "value"
        ' OnPropertyChanged writes Segment.Type as soon as the selection changes, not only when
        ' the combo loses focus.
        CB_Type.DataBindings.Add(New Binding("SelectedValue", Segment, "Type", True, DataSourceUpdateMode.OnPropertyChanged))
        ' Pulls the current Segment.Type into the combo right away, so the new list shows the
        ' segment's type instead of its first entry.
        If CB_Type.DataBindings.Count > 0 Then CB_Type.DataBindings(0).ReadValue()
    End Sub

    Private Sub UC_TimeBlock_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TC_TimeSegment.DoubleBuffering(True)
        SendMessage(Tb_SegmentName.Handle, &H1501, 0, "Esempio: 'Ore mattina' o 'Pausa pranzo'")
        SetTypeDataSource()
        CB_Type.AutoSizeDropDown()
        ' Any design-time tabs are removed so nothing shows until UpdateTypeUI picks the pages for
        ' the type.
        TC_TimeSegment.TabPages.Clear()
        ' Set last so that radio and precision handlers ignore the CheckedChanged events raised
        ' while the control is being set up.
        Me.UC_ready = True
    End Sub

    ''' <summary>
    ''' Replaces the name only when it is empty or still equals another type's default name, so a
    ''' name typed by the user survives a type change; e.g. switching to a pause while the name is
    ''' defaultName_TimeSegment gives defaultName_PauseSegment.
    ''' </summary>
    Private Sub Set_DefaultSegmentName()
        Select Case Segment.Type
            Case SegmentType.TimeSegment
                If Segment.SegmentName = "" Or
                    (Segment.SegmentName = Segment.defaultName_PauseSegment Or
                    Segment.SegmentName = Segment.defaultName_TimeWithPauseSegment) Then
                    Segment.SegmentName = Segment.defaultName_TimeSegment
                End If

            Case SegmentType.PauseSegment
                If Segment.SegmentName = "" Or
                    (Segment.SegmentName = Segment.defaultName_TimeSegment Or
                    Segment.SegmentName = Segment.defaultName_TimeWithPauseSegment) Then
                    Segment.SegmentName = Segment.defaultName_PauseSegment
                End If

            Case SegmentType.TimeWithPauseSegment
                If Segment.SegmentName = "" Or
                     (Segment.SegmentName = Segment.defaultName_TimeSegment Or
                     Segment.SegmentName = Segment.defaultName_PauseSegment) Then
                    Segment.SegmentName = Segment.defaultName_TimeWithPauseSegment
                End If
        End Select
    End Sub


    ''' <summary>
    ''' Hides every type-dependent panel first, then shows only those for the selected type, so
    ''' nothing from the previous type stays visible.
    ''' </summary>
    Private Sub SetTimesControls()
        'allows controls to weap 
        flp_times.AutoScroll = False
        '-- hide all dynamic controls
        La_Titolo_Servizio.Visible = False
        La_Titolo_Pausa.Visible = False
        CB_PauseFlex.Visible = False
        Pa_Servizio_Inizio.Visible = False
        Pa_Servizio_Durata.Visible = False
        Pa_Servizio_MaxDurata.Visible = False
        Pa_Pausa_Durata.Visible = False
        Pa_Pausa_Inizio.Visible = False
        Pa_Pausa_Minimo.Visible = False
        Pa_Fine.Visible = False

        Select Case CB_Type.SelectedItem.value
            Case SegmentType.TimeSegment
                '-- panello servizio
                '-- servizio_durata
                '-- servizio inizio (optional) - solo per flexibility != week
                '-- fine

                Pa_Servizio_Durata.Visible = True
                ' Start and end panels appear only for fixed times; a flexible segment shows just
                ' its duration.
                Pa_Servizio_Inizio.Visible = Not Segment.TimeIsFlexible
                Pa_Fine.Visible = Not Segment.TimeIsFlexible
                ' Week flexibility turns the duration into a value with an extra Max panel, while
                ' the other flexibilities keep the "Durata" label.
                If Segment.Flexibility = TimeFlexibility.Week Then
                    La_Servizio_Durata.Text = "Valore"
                    La_Servizio_MaxDurata.Text = "Max"
                    Pa_Servizio_MaxDurata.Visible = True
                Else
                    La_Servizio_Durata.Text = "Durata"
                End If
                Servizio_SetLabel()

            Case SegmentType.PauseSegment
                '-- panello pausa
                Pa_Pausa_Durata.Visible = True
                Pa_Pausa_Minimo.Visible = True
                Pausa_SetLabel()

                '--se il blocco contiene solo pause
                Pa_Pause_autopause.Visible = True
                Pa_Pause_Avanzate.Visible = False

            Case SegmentType.TimeWithPauseSegment
                '-- panello servizio
                '-- servizio_inizio (optional) - solo per FreeTime
                '-- servizio_durata 
                '-- pausa durata 
                '-- fine (optional) - solo per FreeTime

                '-- panello durata
                Pa_Servizio_Inizio.Visible = Not Segment.TimeIsFlexible
                Pa_Servizio_Durata.Visible = True
                Pa_Pausa_Durata.Visible = True

                'scenario: non flessibile + inizio pausa obbligatorio (editabile)
                Pa_Pausa_Inizio.Visible = Segment.Pause_MustHaveStartTime

                'scenario: flessibile + min_durata
                Pa_Pausa_Minimo.Visible = Not Segment.Pause_MustHaveStartTime


                Pa_Fine.Visible = CBool(Not Segment.TimeIsFlexible)
                CB_PauseFlex.Visible = True
                ' With flexible time, the pause-flex and punch-required options are shown but
                ' locked.
                CB_PauseFlex.Enabled = Not Segment.TimeIsFlexible
                CB_Pause_PunchRequired.Enabled = Not Segment.TimeIsFlexible

                Servizio_SetLabel()
                Pausa_SetLabel()

                '-- caso servizio+pusa
                Pa_Pause_autopause.Visible = False
                Pa_Pause_Avanzate.Visible = True

        End Select

        '-- margine controlli
        Dim controls_margin = flp_times.Margin.Left + flp_times.Margin.Right

        '-- largezza massima controlli servizio
        Dim servizio_max_size As Integer = 40 + (Pa_La_Giorni.Width + controls_margin) + (Pa_Azioni.Width + controls_margin)
        ' Visible on a WinForms control reads False while its parent is not displayed, so the sums
        ' test WouldBeVisible for the panels just set above.
        If Pa_Servizio_Durata.WouldBeVisible Then servizio_max_size += Pa_Servizio_Durata.Width + controls_margin
        If Pa_Servizio_Inizio.WouldBeVisible Then servizio_max_size += Pa_Servizio_Inizio.Width + controls_margin
        If Pa_Servizio_MaxDurata.WouldBeVisible Then servizio_max_size += Pa_Servizio_MaxDurata.Width + controls_margin

        If Pa_Pausa_Durata.WouldBeVisible Then servizio_max_size += Pa_Pausa_Durata.Width + controls_margin
        If Pa_Pausa_Inizio.WouldBeVisible Then servizio_max_size += Pa_Pausa_Inizio.Width + controls_margin
        If Pa_Pausa_Minimo.WouldBeVisible Then servizio_max_size += Pa_Pausa_Minimo.Width + controls_margin
        If Pa_Fine.WouldBeVisible Then servizio_max_size += Pa_Fine.Width + controls_margin

        ' The control never gets narrower than 324, so the 218 in the example above becomes 324.
        If servizio_max_size < 324 Then servizio_max_size = 324
        Me.Width = servizio_max_size

        Me.Invalidate()
    End Sub

    Private Sub Servizio_SetLabel()
        ' Aligns the section title's X with the duration panel's offset inside flp_times, so the
        ' title sits over the first service panel.
        La_Titolo_Servizio.Location = New Point(flp_times.Location.X + Pa_Servizio_Durata.Location.X, La_Titolo_Servizio.Location.Y)
        Dim _width As Integer = Pa_Servizio_Durata.Width
        ' The title spans the duration panel plus each other service panel that is shown, adding
        ' both side margins for every extra panel.
        If Pa_Servizio_Inizio.WouldBeVisible Then _width += Pa_Servizio_Inizio.Width + flp_times.Margin.Left + flp_times.Margin.Right
        If Pa_Servizio_MaxDurata.WouldBeVisible Then _width += Pa_Servizio_MaxDurata.Width + flp_times.Margin.Left + flp_times.Margin.Right
        La_Titolo_Servizio.Width = _width
        La_Titolo_Servizio.Visible = True
    End Sub

    Private Sub Pausa_SetLabel()
        ' The pause title always spans the duration panel plus either the start or the minimum
        ' panel, matching the one SetTimesControls shows.
        La_Titolo_Pausa.Location = New Point(flp_times.Location.X + Pa_Pausa_Durata.Location.X, La_Titolo_Pausa.Location.Y)
        Dim _width As Integer = 0
        If Segment.Pause_MustHaveStartTime Then
            _width = (Pa_Pausa_Durata.Width + Pa_Pausa_Inizio.Width + flp_times.Margin.Left + flp_times.Margin.Right)
        Else
            _width = (Pa_Pausa_Durata.Width + Pa_Pausa_Minimo.Width + flp_times.Margin.Left + flp_times.Margin.Right)
        End If
        La_Titolo_Pausa.Width = _width
        La_Titolo_Pausa.Visible = True
    End Sub

    ''' <summary>
    ''' Each of the three buttons raises this on both checking and unchecking, so one click can run
    ''' it more than once; every run recomputes the mode from all the buttons rather than from
    ''' sender.
    ''' </summary>
    Private Sub RB_Pausa_MinService_CheckedChanged(sender As Object, e As EventArgs) Handles RB_Pausa_usa_servizio.CheckedChanged, RB_Pausa_usa_ord.CheckedChanged, RB_Pausa_usa_str.CheckedChanged
        If UC_ready Then Segment.Pause_MinServiceMode = GetPauseMinServiceModeValue()
    End Sub

    ''' <summary>
    ''' When no button is checked it falls back to useServiceMinDuration, the same value as the
    ''' first button.
    ''' </summary>
    Private Function GetPauseMinServiceModeValue() As PauseMinServiceMode
        If RB_Pausa_usa_servizio.Checked Then
            Return PauseMinServiceMode.useServiceMinDuration

        ElseIf RB_Pausa_usa_ord.Checked Then
            Return PauseMinServiceMode.useOrdinaryPauseDuration

        ElseIf RB_Pausa_usa_str.Checked Then
            Return PauseMinServiceMode.useStraordinaryPauseDuration

        Else
            Return PauseMinServiceMode.useServiceMinDuration
        End If
    End Function

    ''' <summary>
    ''' The handlers are detached while the buttons are set from Segment, so the intermediate states
    ''' of these three assignments never write back into Pause_MinServiceMode.
    ''' </summary>
    Private Sub update_PauseMinServiceMode_page()
        RemoveHandler RB_Pausa_usa_ord.CheckedChanged, AddressOf RB_Pausa_MinService_CheckedChanged
        RemoveHandler RB_Pausa_usa_str.CheckedChanged, AddressOf RB_Pausa_MinService_CheckedChanged
        RemoveHandler RB_Pausa_usa_servizio.CheckedChanged, AddressOf RB_Pausa_MinService_CheckedChanged

        RB_Pausa_usa_ord.Checked = Segment.Pause_MinServiceMode = PauseMinServiceMode.useOrdinaryPauseDuration
        RB_Pausa_usa_servizio.Checked = Segment.Pause_MinServiceMode = PauseMinServiceMode.useServiceMinDuration
        RB_Pausa_usa_str.Checked = Segment.Pause_MinServiceMode = PauseMinServiceMode.useStraordinaryPauseDuration

        AddHandler RB_Pausa_usa_ord.CheckedChanged, AddressOf RB_Pausa_MinService_CheckedChanged
        AddHandler RB_Pausa_usa_str.CheckedChanged, AddressOf RB_Pausa_MinService_CheckedChanged
        AddHandler RB_Pausa_usa_servizio.CheckedChanged, AddressOf RB_Pausa_MinService_CheckedChanged
    End Sub


    Private Sub RB_Pausa_ScalaDa_CheckedChanged(sender As Object, e As EventArgs) Handles RB_Pausa_ScalaPrimaDa_notte.CheckedChanged, RB_Pausa_ScalaPrimaDa_auto.CheckedChanged, RB_Pausa_ScalaPrimaDa_giorno.CheckedChanged
        If UC_ready Then Segment.Pause_AutoBreakRemoveFrom = GetPauseRemoveFromValue()
    End Sub

    ''' <summary>
    ''' Falls back to auto when no button is checked, so Segment always receives a defined value.
    ''' </summary>
    Private Function GetPauseRemoveFromValue() As AutoBreakRemoveFrom
        If RB_Pausa_ScalaPrimaDa_auto.Checked Then
            Return AutoBreakRemoveFrom.auto

        ElseIf RB_Pausa_ScalaPrimaDa_giorno.Checked Then
            Return AutoBreakRemoveFrom.day

        ElseIf RB_Pausa_ScalaPrimaDa_notte.Checked Then
            Return AutoBreakRemoveFrom.night

        Else
            Return AutoBreakRemoveFrom.auto
        End If
    End Function

    ''' <summary>
    ''' Same detach-assign-reattach pattern as update_PauseMinServiceMode_page, here for
    ''' Pause_AutoBreakRemoveFrom.
    ''' </summary>
    Private Sub update_PauseAutoBreakRemoveFrom_page()
        RemoveHandler RB_Pausa_ScalaPrimaDa_auto.CheckedChanged, AddressOf RB_Pausa_ScalaDa_CheckedChanged
        RemoveHandler RB_Pausa_ScalaPrimaDa_giorno.CheckedChanged, AddressOf RB_Pausa_ScalaDa_CheckedChanged
        RemoveHandler RB_Pausa_ScalaPrimaDa_notte.CheckedChanged, AddressOf RB_Pausa_ScalaDa_CheckedChanged

        RB_Pausa_ScalaPrimaDa_auto.Checked = Segment.Pause_AutoBreakRemoveFrom = AutoBreakRemoveFrom.auto
        RB_Pausa_ScalaPrimaDa_giorno.Checked = Segment.Pause_AutoBreakRemoveFrom = AutoBreakRemoveFrom.day
        RB_Pausa_ScalaPrimaDa_notte.Checked = Segment.Pause_AutoBreakRemoveFrom = AutoBreakRemoveFrom.night

        AddHandler RB_Pausa_ScalaPrimaDa_auto.CheckedChanged, AddressOf RB_Pausa_ScalaDa_CheckedChanged
        AddHandler RB_Pausa_ScalaPrimaDa_giorno.CheckedChanged, AddressOf RB_Pausa_ScalaDa_CheckedChanged
        AddHandler RB_Pausa_ScalaPrimaDa_notte.CheckedChanged, AddressOf RB_Pausa_ScalaDa_CheckedChanged
    End Sub


    ''' <summary>
    ''' The partial options are enabled only with the Half choice, and the flip range is disabled
    ''' with Max; Segment.Precision is then recomputed from every precision control, after UC_ready
    ''' is set.
    ''' </summary>
    Private Sub Precision_CheckedChanged(sender As Object, e As EventArgs) Handles RB_Precision_Off.CheckedChanged, RB_Precision_Max.CheckedChanged, CB_Precision_flip.CheckedChanged, RB_Precision_Half.CheckedChanged, CB_Precision_fill.CheckedChanged
        If UC_ready Then
            Pa_precision_partial.Enabled = RB_Precision_Half.Checked
            Pa_precision_fliprange.Enabled = Not RB_Precision_Max.Checked
            Segment.Precision = GetPrecisionValue()
        End If
    End Sub

End Class
