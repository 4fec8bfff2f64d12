' Walks the user page by page through building a timetable `tt` with one segment `ts`, and closes
' with DialogResult.Yes when finished or No if the user picks free editing. Each "next" handler
' copies its page's controls into `tt`/`ts` and passes the following page to `prepara_tp`. That
' method refills the page from `tt`/`ts` and makes it the only page in `tc_wizard`.
' Weekly-flexible hours go to the week page instead of the pause pages, and "no pause" skips the
' pause options. The wizard/free choice is read from and saved to the ini key timetable/Wizard,
' and `ts` joins `tt` only on the last page.
Imports tscore.mdlComune
Imports CModule
Imports ToolKit
Imports ToolKit.Number
Imports ToolKit.Time

Public Class frmTimeTable_Wizard

    ''' <summary>
    ''' Starts from the ini value in Load and is kept in step by both start radio buttons;
    ''' `bu_start_next` decides the outcome from it.
    ''' </summary>
    Public use_wizard As Boolean

    ''' <summary>
    ''' Public so the caller can read the finished timetable after a Yes result; Load replaces it
    ''' with a new instance each time the form loads.
    ''' </summary>
    Public tt As tscore.TS_TimeTable
    ''' <summary>
    ''' Edited across all pages but added to `tt` only by `bu_name_next`; until then `tt` has no
    ''' segments.
    ''' </summary>
    Dim ts As tscore.TS_TimeSegment

    Private Sub frmTimeTable_Wizard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = APP.Icon

        ' Pages are removed here so that only `prepara_tp` puts one back; the header width is set
        ' to the control width so the single tab's text, the page's question, spans the top.
        tc_wizard.TabPages.Clear()
        tc_wizard.ItemSize = New Size(tc_wizard.Size.Width, tc_wizard.ItemSize.Height)

        ' Defaults to True when the key is missing, so first use opens in wizard mode.
        use_wizard = IniCommands.Read("timetable", "Wizard", True, "")

        tt = New tscore.TS_TimeTable
        ' Created as Divisa, so the pause page first opens with "yes" selected.
        ts = New tscore.TS_TimeSegment(tscore.SegmentType.Divisa)

        prepara_tp(tp_start)

    End Sub

    ''' <summary>
    ''' Each case compares the page by reference (`Is`), so the first matching page runs; `tp` is
    ''' never reassigned, only compared and added.
    ''' </summary>
    Private Sub prepara_tp(ByRef tp As TabPage)

        Select Case True
            Case tp Is tp_start
                tp.Text = "Hai bisogno di aiuto ?"

                rb_start_wizard.Checked = use_wizard
                rb_start_free.Checked = Not use_wizard

            Case tp Is tp_timetype
                tp.Text = "Che tipo di orario sarà ?"

                ' At most one of the four radios ends up checked, the one matching the current
                ' flexibility.
                rb_timetype_fixed.Checked = tt.Flexibility = tscore.TimeFlexibility.Fixed
                rb_timetype_flex_part.Checked = tt.Flexibility = tscore.TimeFlexibility.PartialFlexible
                rb_timetype_flex_daily.Checked = tt.Flexibility = tscore.TimeFlexibility.Flexible
                rb_timetype_flex_weekly.Checked = tt.Flexibility = tscore.TimeFlexibility.WeekFlexible

                nud_timetype_flex_part.Value = tt.PartialFlexAmount
                ' The amount can be edited only while partial flexibility is selected; the
                ' CheckedChanged handler keeps this in step afterwards.
                nud_timetype_flex_part.Enabled = rb_timetype_flex_part.Checked

            Case tp Is tp_pause
                tp.Text = "E' prevista la pausa ?"

                rb_pause_yes.Checked = ts.Type = tscore.SegmentType.Divisa
                rb_pause_no.Checked = ts.Type = tscore.SegmentType.Unica

            Case tp Is tp_pause_opt
                tp.Text = "Personalizza la pausa"

                chb_pause_must_record.Checked = ts.Pause_PunchRequired

                ' Daily flexible hours force a flexible pause and lock the box, so
                ' `bu_pause_opt_next` then stores PauseMode.Flexible; other types unlock it and
                ' show the saved mode.
                If tt.Flexibility = tscore.TimeFlexibility.Flexible Then
                    chb_pause_flex.Checked = True
                    chb_pause_flex.Enabled = False
                Else
                    chb_pause_flex.Checked = ts.Pause_Mode = tscore.PauseMode.Flexible
                    chb_pause_flex.Enabled = True
                End If

            Case tp Is tp_week
                tp.Text = "Valorizza la Settimana"

                Me.TUD_week.Value = ts.WeekMinutes
                ' The daily value comes from day 0 alone; its minutes feed a TimeSpan, e.g. 480
                ' minutes gives 8:00.
                TSB_Valore_Giorno.Value = New TimeSpan(0, ts.Days(0).ServiceChunk.Duration.TotalMinutes, 0)

                ' Each item's Tag holds a day index 0–6 into `ts.Days`; a day shows checked when
                ' its Length is above zero.
                For Each lvi As ListViewItem In lw_week_days.Items
                    lvi.Checked = ts.Days(CInt(lvi.Tag)).Length > 0
                Next

            Case tp Is tp_precision
                tp.Text = "Abilito le correzioni automatiche?"

                ' The three Half variants share one radio and are split across two checkboxes; for
                ' Maximum or Off the checkboxes keep whatever they held before.
                Select Case ts.Precision

                    Case tscore.TimePrecision.Maximum
                        RB_Precision_Max.Checked = True

                    Case tscore.TimePrecision.Off
                        RB_Precision_Off.Checked = True

                    Case Else
                        RB_Precision_Half.Checked = True

                        chb_Precision_fill.Checked = ts.Precision = tscore.TimePrecision.HalfFill _
                                                  Or ts.Precision = tscore.TimePrecision.HalfAll
                        chb_Precision_flip.Checked = ts.Precision = tscore.TimePrecision.HalfFlip _
                                                  Or ts.Precision = tscore.TimePrecision.HalfAll
                End Select

                NUD_fliprange.Value = ts.FlipRange

            Case tp Is tp_name
                tp.Text = "Che nome vuoi dare all'orario?"

                ' A saved name wins; otherwise a default is suggested from flexibility first, then
                ' from segment type.
                If tt.Name.Length > 0 Then
                    tb_name_long.Text = tt.Name
                Else
                    If tt.Flexibility = tscore.TimeFlexibility.WeekFlexible Then
                        tb_name_long.Text = "Nuovo orario flessibile (settimanale)"
                    ElseIf ts.Type = tscore.SegmentType.Divisa Then
                        tb_name_long.Text = "Nuovo orario spezzato"
                    Else
                        tb_name_long.Text = "Nuovo orario continuato"
                    End If
                End If
                tb_name_short.Text = tt.ShortName


        End Select

        ' Only one page is ever in the control. Controls are refilled from tt and ts, so going
        ' back shows saved values, not unsaved edits. (The new page comes in before the old one
        ' goes: Mono moves a removed page's focus onto the tab control, which throws when empty.)
        If Not tc_wizard.TabPages.Contains(tp) Then tc_wizard.TabPages.Add(tp)
        tc_wizard.SelectedTab = tp
        ' The list is copied first because removing pages while looping over the live collection
        ' would change it mid-loop.
        For Each old In tc_wizard.TabPages.Cast(Of TabPage).ToList()
            If old IsNot tp Then tc_wizard.TabPages.Remove(old)
        Next

    End Sub

    ''' <summary>
    ''' This handler and the one for `rb_start_free` set each other; the echo stops because
    ''' assigning an unchanged Checked raises no further event.
    ''' </summary>
    Private Sub rb_start_wizard_CheckedChanged(sender As Object, e As EventArgs) Handles rb_start_wizard.CheckedChanged
        rb_start_free.Checked = Not rb_start_wizard.Checked
        use_wizard = rb_start_wizard.Checked
    End Sub

    Private Sub bu_start_next_Click(sender As Object, e As EventArgs) Handles bu_start_next.Click
        ' Free mode saves 0 to the ini and sets DialogResult.No, which closes a modally shown form
        ' without touching `tt`.
        If Not use_wizard Then
            IniCommands.Write("timetable", "Wizard", 0, "")
            Me.DialogResult = Windows.Forms.DialogResult.No
            Exit Sub
        End If

        Call prepara_tp(tp_timetype)
    End Sub


    Private Sub rb_start_free_CheckedChanged(sender As Object, e As EventArgs) Handles rb_start_free.CheckedChanged
        rb_start_wizard.Checked = Not rb_start_free.Checked
        use_wizard = rb_start_wizard.Checked
    End Sub

    Private Sub bu_timetype_prev_Click(sender As Object, e As EventArgs) Handles bu_timetype_prev.Click
        Call prepara_tp(tp_start)
    End Sub


    Private Sub rb_timetype_flex_part_CheckedChanged(sender As Object, e As EventArgs) Handles rb_timetype_flex_part.CheckedChanged
        nud_timetype_flex_part.Enabled = rb_timetype_flex_part.Checked
    End Sub

    Private Sub bu_timetype_next_Click(sender As Object, e As EventArgs) Handles bu_timetype_next.Click
        ' Every type continues to the pause page except weekly flexible, which changes this to the
        ' week page below.
        Dim tp As TabPage = tp_pause

        ' Stored whatever type is chosen; only the partial type enables the control.
        tt.PartialFlexAmount = nud_timetype_flex_part.Value

        ' se cambia il timetype, default:
        ' - giorni lavorativi a 8 ore ciascuno
        Dim zer As TimeSpan : zer = New TimeSpan
        ' Weekly with day 0 still at zero: all days get 8 hours. Weekly with day 0 already set:
        ' days are kept. Any other type: all seven days are reset to a zero TimeSpan.
        Dim prt As Boolean = False
        If rb_timetype_flex_weekly.Checked Then
            If ts.Days(0).ServiceChunk.Duration.TotalMinutes = 0 Then
                prt = True
                zer = New TimeSpan(8, 0, 0)
            End If
        Else
            prt = True
        End If

        If prt Then
            For i = 0 To 6
                ts.Days(i).ServiceChunk.Duration = zer
            Next
        End If

        If rb_timetype_fixed.Checked Then
            tt.Flexibility = tscore.TimeFlexibility.Fixed
        ElseIf rb_timetype_flex_part.Checked Then
            tt.Flexibility = tscore.TimeFlexibility.PartialFlexible
        ElseIf rb_timetype_flex_daily.Checked Then
            tt.Flexibility = tscore.TimeFlexibility.Flexible
        ElseIf rb_timetype_flex_weekly.Checked Then
            tt.Flexibility = tscore.TimeFlexibility.WeekFlexible
            ' Weekly hours are forced to a single block, so the pause pages are skipped and
            ' `bu_precision_prev` returns to the week page.
            ts.Type = tscore.SegmentType.Unica
            tp = tp_week
        End If
        ' The segment copies the timetable's flexibility so both agree.
        ts.Flexibility = tt.Flexibility

        Call prepara_tp(tp)
    End Sub


    ' TIPO
    ' -------------------------------------------------------------------
    Private Sub bu_pause_prev_Click(sender As Object, e As EventArgs) Handles bu_pause_prev.Click
        Call prepara_tp(tp_timetype)

    End Sub

    Private Sub bu_pause_next_Click(sender As Object, e As EventArgs) Handles bu_pause_next.Click

        If rb_pause_yes.Checked Then
            ts.Type = tscore.SegmentType.Divisa
        Else
            ts.Type = tscore.SegmentType.Unica
        End If

        ' A split schedule goes on to the pause options; a single block skips straight to
        ' precision.
        If ts.Type = tscore.SegmentType.Divisa Then
            Call prepara_tp(tp_pause_opt)
        Else
            Call prepara_tp(tp_precision)
        End If

    End Sub

    ' raffinamento: se la pausa è presente
    Private Sub bu_pause_opt_prev_Click(sender As Object, e As EventArgs) Handles bu_pause_opt_prev.Click
        Call prepara_tp(tp_pause)
    End Sub

    Private Sub bu_pause_opt_next_Click(sender As Object, e As EventArgs) Handles bu_pause_opt_next.Click
        ' With a locked box, daily flexible always stores Flexible here.
        ts.Pause_Mode = If(chb_pause_flex.Checked, tscore.PauseMode.Flexible, tscore.PauseMode.Rigid)
        ts.Pause_PunchRequired = chb_pause_must_record.Checked

        Call prepara_tp(tp_precision)
    End Sub

    Private Sub bu_week_back_Click(sender As Object, e As EventArgs) Handles bu_week_back.Click
        Call prepara_tp(tp_timetype)
    End Sub

    Private Sub bu_week_next_Click(sender As Object, e As EventArgs) Handles bu_week_next.Click
        ts.WeekMinutes = Me.TUD_week.Value
        ' Every day gets the same daily duration; only the checked state differs per day.
        For d As Integer = 0 To 6
            ts.Days(d).ServiceChunk.Duration = Me.TSB_Valore_Giorno.Value

            For Each lvi As ListViewItem In lw_week_days.Items
                ' The matching item sets the day's maximum, 12 hours when worked and zero when
                ' not; reopening the page reads the checked state from Days(d).Length instead.
                If lvi.Tag = d Then
                    If lvi.Checked Then
                        ts.Days(d).ServiceChunk.MaxDuration = New TimeSpan(12, 0, 0)
                    Else
                        ts.Days(d).ServiceChunk.MaxDuration = New TimeSpan(0, 0, 0)
                    End If
                    Exit For
                End If
            Next
        Next

        Call prepara_tp(tp_precision)
    End Sub

    Private Sub bu_precision_prev_Click(sender As Object, e As EventArgs) Handles bu_precision_prev.Click
        ' Going back follows the same branches as going forward: week page for weekly flexible,
        ' otherwise pause options only for a split schedule.
        If tt.Flexibility <> tscore.TimeFlexibility.WeekFlexible Then
            If ts.Type = tscore.SegmentType.Unica Then
                Call prepara_tp(tp_pause)
            Else
                Call prepara_tp(tp_pause_opt)
            End If
        Else
            Call prepara_tp(tp_week)
        End If
    End Sub

    Private Sub bu_precision_next_Click(sender As Object, e As EventArgs) Handles bu_precision_next.Click
        If RB_Precision_Max.Checked Then
            ts.Precision = tscore.TimePrecision.Maximum
        ElseIf RB_Precision_Off.Checked Then
            ts.Precision = tscore.TimePrecision.Off
        Else
            ' Both boxes give HalfAll and one box gives its own variant; Half with neither box
            ' ticked is saved as Maximum, so it reopens on the Max radio.
            If chb_Precision_fill.Checked AndAlso chb_Precision_flip.Checked Then
                ts.Precision = tscore.TimePrecision.HalfAll
            ElseIf chb_Precision_fill.Checked Then
                ts.Precision = tscore.TimePrecision.HalfFill
            ElseIf chb_Precision_flip.Checked Then
                ts.Precision = tscore.TimePrecision.HalfFlip
            Else
                ts.Precision = tscore.TimePrecision.Maximum
            End If
        End If

        Call prepara_tp(tp_name)
        ' Selecting after the page is shown means typing replaces the suggested name.
        tb_name_long.SelectAll()
        tb_name_long.Focus()
    End Sub
    ''' <summary>
    ''' Shared by all three radios: the partial options apply only to Half, and the flip range
    ''' applies to both Half and Off.
    ''' </summary>
    Private Sub RB_Precision_Half_CheckedChanged(sender As Object, e As EventArgs) Handles RB_Precision_Half.CheckedChanged, RB_Precision_Off.CheckedChanged, RB_Precision_Max.CheckedChanged
        Pa_precision_partial.Enabled = RB_Precision_Half.Checked
        Pa_precision_fliprange.Enabled = Not RB_Precision_Max.Checked
    End Sub

    Private Sub bu_name_prev_Click(sender As Object, e As EventArgs) Handles bu_name_prev.Click
        Call prepara_tp(tp_precision)
    End Sub

    ''' <summary>
    ''' Names are trimmed here, matching the trimmed check that enables this button.
    ''' </summary>
    Private Sub bu_name_next_Click(sender As Object, e As EventArgs) Handles bu_name_next.Click
        tt.Name = tb_name_long.Text.Trim
        tt.ShortName = tb_name_short.Text.Trim

        ' The segment is added each time this runs.
        tt.AddSegment(ts)

        ' Finishing saves 1, so the next opening starts in wizard mode.
        IniCommands.Write("timetable", "Wizard", 1, "")
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub
    Private Sub tb_name_long_TextChanged(sender As Object, e As EventArgs) Handles tb_name_long.TextChanged
        ' Next stays disabled for an empty or blank name; filling the box in `prepara_tp` also
        ' fires this, so the button follows the suggested name.
        Dim tx = tb_name_long.Text.Trim
        bu_name_next.Enabled = tx.Length > 0
    End Sub

    ''' <summary>
    ''' Clicking each picture selects its radio, as the three handlers below also do.
    ''' </summary>
    Private Sub pb_timetype_fixed_Click(sender As Object, e As EventArgs) Handles pb_timetype_fixed.Click
        rb_timetype_fixed.Checked = True
    End Sub

    Private Sub pb_timetype_flex_part_Click(sender As Object, e As EventArgs) Handles pb_timetype_flex_part.Click
        rb_timetype_flex_part.Checked = True
    End Sub

    Private Sub pb_timetype_flex_daily_Click(sender As Object, e As EventArgs) Handles pb_timetype_flex_daily.Click
        rb_timetype_flex_daily.Checked = True
    End Sub

    Private Sub pb_timetype_flex_weekly_Click(sender As Object, e As EventArgs) Handles pb_timetype_flex_weekly.Click
        rb_timetype_flex_weekly.Checked = True
    End Sub

End Class
