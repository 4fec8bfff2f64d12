Imports tscore

''' <summary>The controls whose events the program joins by Handles, driven as a user would.</summary>
<Collection("App")>
Public Class ControlTests
    Private ReadOnly App As AppFixture

    ''' <summary>
    ''' xUnit passes in the one AppFixture shared by the "App" collection, so the folders,
    ''' settings.ini, APP and the tests' database are already set up when these tests run.
    ''' </summary>
    Public Sub New(app As AppFixture)
        Me.App = app
    End Sub

    <Fact>
    Public Sub Weekday_buttons_copy_one_day_onto_others_until_the_copied_day_is_clicked_again()
        Using f As New Form, uc As New galnoTo.UC_TimeSegment
            f.Controls.Add(uc)
            f.Show()
            ' Monday gets a service of 7 hours from 8:00 and a 45-minute break from 12:00; every
            ' other day is left as the new segment has it.
            Dim seg As New TS_TimeSegment(SegmentType.TimeWithPauseSegment)
            seg.Days(DayOfWeek.Monday).ServiceChunk.StartTime = TimeSpan.FromHours(8)
            seg.Days(DayOfWeek.Monday).ServiceChunk.Duration = TimeSpan.FromHours(7)
            seg.Days(DayOfWeek.Monday).BreakChunk.StartTime = TimeSpan.FromHours(12)
            seg.Days(DayOfWeek.Monday).BreakChunk.Duration = TimeSpan.FromMinutes(45)
            uc.LoadTS(seg)
            Dim Bu = Function(day As String) AppFixture.Find(Of Button)(uc, $"Bu_{day}_Azione")
            Dim Tip = Function(day As String) CType(AppFixture.Member(uc, "TT_Azioni"), ToolTip).GetToolTip(Bu(day))

            ' Clicking a day's button makes that day the copied one: its own tooltip turns to
            ' "Annulla" and the other days' tooltips to "Incolla".
            Bu("Lun").PerformClick()
            Assert.Equal({"Annulla", "Incolla"}, {Tip("Lun"), Tip("Mar")})
            Bu("Mar").PerformClick()
            ' Copy mode stays on after a paste, so Saturday takes Monday's times as Tuesday did.
            Bu("Sab").PerformClick()
            Assert.Equal({TimeSpan.FromHours(8), TimeSpan.FromHours(7), TimeSpan.FromMinutes(45)},
                         {AppFixture.Find(Of galnoTo.TimeSpanBox)(uc, "TSB_Mar_Inizio").Value, AppFixture.Find(Of galnoTo.TimeSpanBox)(uc, "TSB_Mar_Durata").Value,
                          AppFixture.Find(Of galnoTo.TimeSpanBox)(uc, "TSB_Sab_Pausa_Durata").Value})
            ' The end label adds the break to the service: 8:00 + 7:00 + 0:45 gives 15:45.
            Assert.Equal("15:45", AppFixture.Find(Of Label)(uc, "lFineSab").Text)

            ' A second click on the copied day leaves copy mode, and the other days' tooltips go
            ' back to "Copia".
            Bu("Lun").PerformClick()
            Assert.Equal("Copia", Tip("Mar"))
            ' Sunday, never set, becomes the copied day, and pasting it on Wednesday leaves a zero
            ' duration in seg itself, so the control writes into the segment LoadTS was given.
            Bu("Dom").PerformClick()
            Bu("Mer").PerformClick()
            Assert.Equal(TimeSpan.Zero, seg.Days(DayOfWeek.Wednesday).ServiceChunk.Duration)
        End Using
    End Sub

    <Fact>
    Public Sub The_smart_export_window_is_dragged_by_its_background_until_the_button_is_released()
        Using f As New galnoTo.FrmSmartExport
            Dim pa = AppFixture.Find(Of Panel)(f, "pa_container")
            f.Location = New Point(100, 100)
            ' The form moves by the cursor's screen offset since the mouse went down: from
            ' (300,300) to (340,320) is (+40,+20), so (100,100) becomes (140,120).
            Cursor.Position = New Point(300, 300)
            AppFixture.Raise(pa, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 200, 200, 0))
            Cursor.Position = New Point(340, 320)
            AppFixture.Raise(pa, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 240, 220, 0))
            Assert.Equal(New Point(140, 120), f.Location)

            ' After the button is released, a move with no button held leaves the form where it
            ' was.
            AppFixture.Raise(pa, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 240, 220, 0))
            Cursor.Position = New Point(400, 400)
            AppFixture.Raise(pa, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 300, 300, 0))
            Assert.Equal(New Point(140, 120), f.Location)
        End Using
    End Sub

    <Fact>
    Public Sub Rounding_boxes_take_digits_and_control_keys_only()
        Using f As New galnoTo.frmUserDept
            For Each nud In {"Nud_RoundIn", "Nud_RoundOut", "Nud_RoundOvertime", "Nud_RoundTotal"}.Select(Function(n) AppFixture.Find(Of NumericUpDown)(f, n))
                ' Each character of "5a-," and Backspace is raised as a key press, and only those
                ' the box leaves unhandled are kept, so only the digit and Backspace should
                ' remain.
                Dim kept = ("5a-," & ControlChars.Back).Where(Function(c)
                                                                  Dim e As New KeyPressEventArgs(c)
                                                                  AppFixture.Raise(nud, "OnKeyPress", e)
                                                                  Return Not e.Handled
                                                              End Function)
                Assert.Equal("5" & ControlChars.Back, New String(kept.ToArray()))
            Next
        End Using
    End Sub
End Class
