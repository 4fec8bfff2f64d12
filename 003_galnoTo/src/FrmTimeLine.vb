''' <summary>
''' The time lines of a timetable (TS_CalculationEngine.GenerateTimeLinesFromTimeTable): for the
''' chosen day, its service and break spans drawn under a 0-24 ruler and listed with the day's
''' service and break minutes.
''' </summary>
Public Class FrmTimeLine

    Private ReadOnly TimeLines As List(Of TS_TimeLine)
    Private Ruler As TimeLineDisplay

    Public Sub New(ParamArray timelines() As TS_TimeLine)
        InitializeComponent()
        ' Nothing entries are dropped so that each combo index maps to the same TimeLines index,
        ' and a Nothing array becomes an empty list.
        Me.TimeLines = If(timelines, New TS_TimeLine() {}).Where(Function(t) t IsNot Nothing).ToList
    End Sub

    Private Sub FrmTimeLine_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If APP IsNot Nothing AndAlso APP.Icon IsNot Nothing Then Me.Icon = APP.Icon
        cbGiorno.Items.Clear()
        For Each tl As TS_TimeLine In TimeLines
            ' Items are added in TimeLines order, which is what lets Selected turn the combo index
            ' back into a time line.
            cbGiorno.Items.Add(NomeGiorno(tl.Day) & If(tl.Valid, "", " (non valido)"))
        Next
        ' Setting index 0 raises SelectedIndexChanged, which builds the first ruler, span list and
        ' totals.
        If cbGiorno.Items.Count > 0 Then cbGiorno.SelectedIndex = 0
    End Sub

    Private Shared Function NomeGiorno(d As DayOfWeek) As String
        Return Globalization.CultureInfo.GetCultureInfo("it-IT").DateTimeFormat.GetDayName(d)
    End Function

    Private ReadOnly Property Selected As TS_TimeLine
        Get
            ' An empty combo has index -1, so this returns Nothing and the callers exit early.
            If cbGiorno.SelectedIndex < 0 OrElse cbGiorno.SelectedIndex >= TimeLines.Count Then Return Nothing
            Return TimeLines(cbGiorno.SelectedIndex)
        End Get
    End Property

    Private Sub cbGiorno_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbGiorno.SelectedIndexChanged
        Dim tl As TS_TimeLine = Selected
        If tl Is Nothing Then Exit Sub

        ' The previous ruler is removed and disposed before the new day's one is added, so
        ' pRighello holds just one.
        If Ruler IsNot Nothing Then
            pRighello.Controls.Remove(Ruler)
            Ruler.Dispose()
        End If
        Ruler = New TimeLineDisplay(tl) With {.Dock = DockStyle.Fill, .ForeColor = Color.SteelBlue}
        pRighello.Controls.Add(Ruler)

        lvSpans.BeginUpdate()
        lvSpans.Items.Clear()
        For Each s As TS_TimeLine.Span In tl.Spans
            Dim it As New ListViewItem(Ora(s.Start))
            it.SubItems.Add(Ora(s.End))
            it.SubItems.Add(If(s.IsBreak, "Pausa", "Servizio"))
            ' CInt rounds the span's length to whole minutes, with .5 going to the even number.
            it.SubItems.Add(CInt((s.End - s.Start).TotalMinutes).ToString)
            lvSpans.Items.Add(it)
        Next
        lvSpans.EndUpdate()

        labTotali.Text = $"Servizio: {Ora(TimeSpan.FromMinutes(tl.ServiceMinutes))}   Pausa: {Ora(TimeSpan.FromMinutes(tl.PauseMinutes))}   Flessibilità: {tl.Flexibility}"
        ' pSpans draws from Selected, so it is repainted here to show the new day.
        pSpans.Invalidate()
    End Sub

    ''' <summary>hh:mm; past 24:00 (night shift) the hours go on counting.</summary>
    Private Shared Function Ora(t As TimeSpan) As String
        ' Taking the floor of TotalHours lets the hours pass 24. For example, 1530 minutes gives
        ' 25 hours and 30 minutes, shown as "25:30".
        Return $"{Math.Floor(t.TotalHours):00}:{t.Minutes:00}"
    End Function

    ''' <summary>The spans on the ruler's scale: 0 to 24 hours over the middle ten twelfths of the width.</summary>
    Private Sub pSpans_Paint(sender As Object, e As PaintEventArgs) Handles pSpans.Paint
        Dim tl As TS_TimeLine = Selected
        If tl Is Nothing Then Exit Sub
        ' At 600 px wide, x0 is 50 and len is 500, so a span starting at 06:00 (360 minutes) is
        ' drawn from x = 175.
        Dim x0 As Single = CSng(pSpans.Width / 12)
        Dim len As Single = CSng(pSpans.Width / 12 * 10)
        For Each s As TS_TimeLine.Span In tl.Spans
            ' Both ends are clipped to 1440 minutes, so a span starting at or after 24:00 gets b
            ' <= a and is skipped.
            Dim a As Double = Math.Min(s.Start.TotalMinutes, 1440)
            Dim b As Double = Math.Min(s.End.TotalMinutes, 1440)
            If b <= a Then Continue For
            ' A break is a thinner bar (top 14, height 12) inside the service bar's band (top 4,
            ' height 32). Spans are drawn in list order, so later ones paint over earlier ones.
            Dim r As New RectangleF(x0 + CSng(a / 1440 * len), If(s.IsBreak, 14, 4), CSng((b - a) / 1440 * len), If(s.IsBreak, 12, 32))
            Using br As New SolidBrush(If(s.IsBreak, Color.Orange, Color.SteelBlue))
                e.Graphics.FillRectangle(br, r)
            End Using
        Next
    End Sub

    Private Sub pSpans_Resize(sender As Object, e As EventArgs) Handles pSpans.Resize
        ' Every position scales with the panel's width, so a resize needs a full repaint.
        pSpans.Invalidate()
    End Sub

End Class
