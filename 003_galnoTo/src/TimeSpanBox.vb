' A user control for picking a time of day as hours and minutes, each typed into its own text box.
' Typing is checked by TB_TextChanged, which caps the number and pushes it into Value. The Value
' setter writes the boxes back with TB_TextChanged detached so the two never re-enter each other,
' then raises PropertyChanged, TimeChanged and ValueChanged. Controls linked through PrevTSB and
' NextTSB form a chain that Tab and Shift+Tab walk, skipping hidden ones.
Imports System.ComponentModel
Imports tscore

Public Class TimeSpanBox
    Inherits System.Windows.Forms.UserControl
    Implements System.ComponentModel.INotifyPropertyChanged
    ''' <summary>
    ''' Track whether TB_TextChanged is attached to each box, so ManageHandle adds or removes it at
    ''' most once; they start True because the Handles clause attaches it at construction.
    ''' </summary>
    Private handle_H As Boolean = True
    Private handle_M As Boolean = True
    ''' <summary>
    ''' Value reads back only the hour and minute parts, so 1 day 2:30:15 here reads as 2:30:00.
    ''' </summary>
    Private _value As New TimeSpan(0, 0, 0)
    Public PrevTSB As TimeSpanBox = Nothing
    Public NextTSB As TimeSpanBox = Nothing
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Public Event TimeChanged As EventHandler
    ''' <summary>Raised with TimeChanged: Mono's bindings follow a control's ValueChanged event, not PropertyChanged.</summary>
    Public Event ValueChanged As EventHandler
    ''' <summary>
    ''' Upper bound that TB_TextChanged applies to the hours box.
    ''' </summary>
    Private max_hours As Integer = 23
    Private max_time As TimeSpan = New TimeSpan(23, 59, 0)

    <Description("Massimale ore utilizzabili sul TimeSpanBox. Limitabile")>
    <Category("Data")>
    Public Property MaxHours As Integer
        Get
            Return max_hours
        End Get
        Set(ByVal Value As Integer)
            max_hours = Value
        End Set
    End Property
    <Description("Massimale tempo utilizzabili sul TimeSpanBox. Limitabile")>
    <Category("Data")>
    Public Property MaxTime As TimeSpan
        Get
            Return max_time
        End Get
        Set(ByVal Value As TimeSpan)
            max_time = Value
        End Set
    End Property
    Private Sub TimeSpanBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Joins the two boxes as "h:m" and parses it with the it-IT culture, so "07" and "45" give
    ''' 7:45:00 in time and True.
    ''' </summary>
    Public Function Valid(Optional ByRef time As TimeSpan = Nothing) As Boolean
        Dim istr As New System.Globalization.CultureInfo("it-IT")
        Valid = TimeSpan.TryParse(String.Format("{0}:{1}", TB_Hours.Text, TB_Minutes.Text), istr, time)
    End Function
    Public Property Value As TimeSpan
        Get
            Return New TimeSpan(_value.Hours, _value.Minutes, 0)
        End Get
        Set(ByVal timeValue As TimeSpan)
            ' The compare covers the whole TimeSpan, so a value that differs only in seconds still
            ' rewrites and raises the events.
            If Not timeValue = _value Then

                ' Detaching first keeps the text writes below from running TB_TextChanged, which
                ' would set Value again.
                ManageHandle(False)

                ' Only the part that changed is rewritten, so the box being typed in keeps its
                ' text and caret; the write is unpadded, 5 minutes gives "5".
                If Not _value.Minutes = timeValue.Minutes Then
                    TB_Minutes.Text = timeValue.Minutes.ToString
                End If

                If Not _value.Hours = timeValue.Hours Then
                    TB_Hours.Text = timeValue.Hours.ToString
                End If

                _value = timeValue
                ' Handlers are back in place before the events are raised, so listeners that edit
                ' the boxes are processed normally.
                ManageHandle(True)
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs("Value"))
                RaiseEvent TimeChanged(Me, New EventArgs)
                RaiseEvent ValueChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    Private Sub ManageHandle(ByVal [add] As Boolean)
        If [add] Then
            If Not handle_H Then
                AddHandler TB_Hours.TextChanged, AddressOf TB_TextChanged
                handle_H = True
            End If
            If Not handle_M Then
                AddHandler TB_Minutes.TextChanged, AddressOf TB_TextChanged
                handle_M = True
            End If
        Else

            If handle_H Then
                RemoveHandler TB_Hours.TextChanged, AddressOf TB_TextChanged
                handle_H = False
            End If
            If handle_M Then
                RemoveHandler TB_Minutes.TextChanged, AddressOf TB_TextChanged
                handle_M = False
            End If
        End If


    End Sub

    ''' <summary>
    ''' Runs on PreviewKeyDown. Shift+Tab in the hours box jumps to the minutes box of the nearest
    ''' visible control up PrevTSB; Tab in the minutes box focuses the nearest visible control down
    ''' NextTSB. Setting IsInputKey keeps the form's own Tab handling out; with no visible target
    ''' the key moves focus as usual.
    ''' </summary>
    Private Sub tb_KeyUp(sender As Object, e As PreviewKeyDownEventArgs) Handles TB_Hours.PreviewKeyDown, TB_Minutes.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            If sender Is TB_Hours Then
                If e.Shift Then

                    If PrevTSB IsNot Nothing Then
                        Dim p As TimeSpanBox = PrevTSB
                        While p IsNot Nothing
                            If p.Visible Then
                                e.IsInputKey = True
                                p.TB_Minutes.Focus()
                                Return
                            End If
                            p = p.PrevTSB
                        End While
                    End If
                End If
            ElseIf sender Is TB_Minutes Then
                If Not e.Shift Then
                    If NextTSB IsNot Nothing Then
                        Dim n As TimeSpanBox = NextTSB
                        While n IsNot Nothing
                            If n.Visible Then
                                e.IsInputKey = True
                                n.Focus()
                                Return
                            End If
                            n = n.NextTSB
                        End While
                    End If
                End If
            End If


        End If

    End Sub

    ''' <summary>
    ''' Up and Down step the box by one; non-numeric text counts as 0 and the result is kept in 0 to
    ''' 99 and padded, so "09" Up gives "10" and "00" Down stays "00".
    ''' </summary>
    Private Sub tb_KeyDown(sender As Object, e As KeyEventArgs) Handles TB_Hours.KeyDown, TB_Minutes.KeyDown
        If (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down) Then
            Dim t As TextBox = CType(sender, TextBox)
            Dim st As String = Trim(t.Text)
            Dim toi As Integer = 0
            If IsNumeric(st) Then
                toi = CInt(st)
            End If
            If e.KeyCode = Keys.Up Then toi += 1
            If e.KeyCode = Keys.Down Then toi -= 1
            If toi < 0 Then toi = 0
            If toi > 99 Then toi = 99
            st = toi.ToString
            Do While st.Length < 2
                st = "0" & st
            Loop
            ' This write runs TB_TextChanged, which caps it further: with MaxHours 23, hours "23"
            ' Up becomes "24" and then "23".
            t.Text = st
            t.SelectAll()
            ' Handled stops the arrow from also moving the caret.
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Pads a box to two digits on leaving, so "" becomes "00" and "7" becomes "07".
    ''' </summary>
    Private Sub tb_Leave(sender As Object, e As EventArgs) Handles TB_Hours.Leave, TB_Minutes.Leave
        Dim t As TextBox = CType(sender, TextBox)
        Dim st As String = Trim(t.Text)
        If st.Length < 2 Then
            Do While st.Length < 2
                st = "0" & st
            Loop
            t.Text = st
        End If
    End Sub
    Private Sub tb_hours_MouseClick(sender As Object, e As MouseEventArgs) Handles TB_Minutes.MouseClick, TB_Hours.MouseClick
        Dim t As TextBox = CType(sender, TextBox)
        t.SelectAll()
    End Sub
    ''' <summary>
    ''' The hours box is told apart by "_H" in its name; hours are capped at MaxHours and minutes at
    ''' 59, with the capped number written back and the caret moved to the end. Value changes only
    ''' when the typed part differs, keeping the other part, so minutes "75" gives 59. Text that is
    ''' not numeric after GetNumbers leaves Value as it is.
    ''' </summary>
    Private Sub TB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_Hours.TextChanged, TB_Minutes.TextChanged
        Dim t As TextBox = CType(sender, TextBox)
        t.Text = Trim(t.Text)
        Dim pl As String = GetNumbers(t.Text)

        If IsNumeric(pl) Then
            Dim p As Integer = CInt(pl)
            If t.Name.IndexOf("_H") > -1 Then
                If p > MaxHours Then
                    p = MaxHours
                    t.Text = MaxHours
                    t.SelectionStart = t.TextLength
                End If
                If Not p = _value.Hours Then Value = New TimeSpan(p, _value.Minutes, 0)
            Else
                If p > 59 Then
                    p = 59
                    t.Text = 59
                    t.SelectionStart = t.TextLength
                End If
                If Not p = _value.Minutes Then Value = New TimeSpan(_value.Hours, p, 0)
            End If

        End If
    End Sub

    Private Sub TB_Minutes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim t As TextBox = TB_Minutes
        Dim pl As String = GetNumbers(t.Text)

        If IsNumeric(pl) Then
            Dim p As Integer = CInt(pl)
            If p > 59 Then
                p = 59
                t.Text = 59
            End If
            Value = New TimeSpan(_value.Hours, p, 0)
        End If

    End Sub

    ''' <summary>
    ''' Drops any typed character that is neither a digit nor a control key, so Backspace still
    ''' works.
    ''' </summary>
    Private Sub TB_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_Hours.KeyPress, TB_Minutes.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

End Class
