Imports System.ComponentModel.Design
Imports System.Drawing.Drawing2D
Imports tscore
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Draws a 0 to 24 hour ruler whose tick spacing adapts to the available width.
''' </summary>
Public Class TimeLineDisplay
    Inherits Control
    Public TimeLine As TS_TimeLine
    ''' <summary>
    ''' Built once from ForeColor in the constructor and reused by every paint; OnPaint draws all
    ''' lines with this 3 px pen, and Dispose frees it.
    ''' </summary>
    Private ForeColorPen As Pen
    Private ForeColorBrush As Brush
    Private LastResize As Date = Date.MinValue
    Public Sub New(TL As TS_TimeLine)
        TimeLine = TL
        ForeColorPen = New Pen(ForeColor, 3)
        ForeColorBrush = New SolidBrush(ForeColor)
    End Sub
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' Minimum pixel spacing between ticks; the tick-count thresholds below are multiples of
        ' this.
        Dim base As Integer = 14

        ' The ruler spans the middle ten twelfths of the width; for Width 600, X runs from 50 to
        ' 550.
        Dim X_OraInizio As Integer = Width / 12 * 1
        Dim X_OraFine As Integer = Width / 12 * 11
        Dim Y_OraInizio As Integer = Height / 12 * 5
        Dim Y_OraFine As Integer = Height / 12 * 7
        Dim Y_Line As Integer = 0
        ' When the middle band (two twelfths of the height) is under 24 px, the end ticks are
        ' forced to 24 px with the line at their midpoint; Height 120 gives band 50 to 70, so
        ' Y_OraFine becomes 74 and Y_Line 62.
        If Y_OraFine - Y_OraInizio < 24 Then
            Y_Line = Y_OraInizio + 12
            Y_OraFine = Y_OraInizio + 24
        Else
            Y_Line = Height / 12 * 6
        End If
        Dim X_Len As Integer = X_OraFine - X_OraInizio

        e.Graphics.DrawLine(ForeColorPen, X_OraInizio, Y_OraInizio, X_OraInizio, Y_OraFine)
        e.Graphics.DrawLine(ForeColorPen, X_OraFine, Y_OraInizio, X_OraFine, Y_OraFine)

        'Disegno la linea orizzontale
        e.Graphics.DrawLine(ForeColorPen, X_OraInizio, Y_Line, X_OraFine, Y_Line)

        ' The 0 and 24 labels are centred horizontally on the end ticks and sit 8 px above their
        ' top.
        Dim ZeroOra As SizeF = e.Graphics.MeasureString(0, Font)
        Dim FulOra As SizeF = e.Graphics.MeasureString(24, Font)
        Dim PuntoZero As New Point(CInt(X_OraInizio - ZeroOra.Width / 2), CInt(Y_OraInizio - 8 - ZeroOra.Height))
        Dim PuntoFine As New Point(CInt(X_OraFine - FulOra.Width / 2), CInt(Y_OraInizio - 8 - FulOra.Height))
        e.Graphics.DrawString("0", Font, ForeColorBrush, PuntoZero)
        e.Graphics.DrawString("24", Font, ForeColorBrush, PuntoFine)

        Dim Minuti As Integer = 1440
        Dim Tacche As Integer = 1
        ' Picks the largest count whose step exceeds 14 px; X_Len 500 gives 24 ticks about 20.8 px
        ' apart.
        If X_Len > base * 2 Then Tacche = 2
        If X_Len > base * 6 Then Tacche = 6
        If X_Len > base * 12 Then Tacche = 12
        If X_Len > base * 24 Then Tacche = 24
        If X_Len > base * 48 Then Tacche = 48
        If X_Len > base * 96 Then Tacche = 96
        If X_Len > base * 144 Then Tacche = 144
        If X_Len > base * 288 Then Tacche = 288
        ' Minutes per tick: 1440 / 24 = 60, 1440 / 288 = 5.
        Minuti = CInt(Minuti / Tacche)
        ' Passo stays a Double and each tick X is computed as a product, so rounding happens per
        ' tick and does not accumulate; with X_Len 500 and 24 ticks, tick 3 sits near 50 + 62.5.
        Dim Passo As Double = X_Len / Tacche
        Dim Y_TaccaInizio As Integer = Y_Line - 8
        Dim Y_TaccaFine As Integer = Y_Line + 8
        Dim MisuraOra As SizeF

        ' Starts at 1 and stops before Tacche because both end ticks already carry the 0 and 24
        ' labels.
        For Tacca As Integer = 1 To Tacche - 1
            Dim MinutoTacca As Integer = Minuti * Tacca
            Dim X_Tacca As Integer = X_OraInizio + Passo * Tacca
            ' Whole-hour ticks are drawn 4 px longer at each end and labelled with the hour; at
            ' 288 ticks of 5 minutes, every twelfth tick qualifies.
            If MinutoTacca Mod 60 = 0 Then
                e.Graphics.DrawLine(ForeColorPen, X_Tacca, Y_TaccaInizio - 4, X_Tacca, Y_TaccaFine + 4)
                MisuraOra = e.Graphics.MeasureString(CStr(MinutoTacca \ 60), Font)
                Dim PuntoOra As New Point(CInt(X_Tacca - MisuraOra.Width / 2), CInt(Y_TaccaInizio - 12 - MisuraOra.Height))
                e.Graphics.DrawString(CStr(MinutoTacca \ 60), Font, ForeColorBrush, PuntoOra)
            Else
                e.Graphics.DrawLine(ForeColorPen, X_Tacca, Y_TaccaInizio, X_Tacca, Y_TaccaFine)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Repaints after a resize only when enough time has passed since LastResize, measured in UTC
    ''' ticks.
    ''' </summary>
    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        ' 1666666 ticks of 100 ns is about 0.17 s.
        If (Date.UtcNow.Ticks - LastResize.Ticks) > 1666666 Then
            Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' The pen and brush belong to this control, so they are released only on an explicit dispose,
    ''' before the base cleanup.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            ForeColorPen.Dispose()
            ForeColorBrush.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
