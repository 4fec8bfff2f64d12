' Groups seven day objects into one numbered schedule, tracks the selected day, and serialises the
' schedule to a 363-character block. The block holds the three-digit Num, then the days from
' Sunday to Saturday at 40 characters each, then two all-zero 40-character holiday blocks.
' SetScheduleString reads the day blocks back in that same order.
Imports System.ComponentModel
Imports ToolKit
Imports tscore

Public Class Tz_Schedule
    Implements INotifyPropertyChanged

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Private SelDay As TZ_Day
    Private DayList As New List(Of TZ_Day)
    Public Property SelectedDay() As TZ_Day
        Get
            Return SelDay
        End Get
        Set(value As TZ_Day)
            SelDay = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("SelectedDay"))
        End Set
    End Property

    ''' <summary>
    ''' Field initialisers run before the constructor body, so these objects already exist when New
    ''' adds them to DayList. Order runs from Monday at 0 to Sunday at 6.
    ''' </summary>
    Public Monday As New TZ_Day(APP.WriteDay(DayOfWeek.Monday), 0)
    Public Tuesday As New TZ_Day(APP.WriteDay(DayOfWeek.Tuesday), 1)
    Public Wednesday As New TZ_Day(APP.WriteDay(DayOfWeek.Wednesday), 2)
    Public Thursday As New TZ_Day(APP.WriteDay(DayOfWeek.Thursday), 3)
    Public Friday As New TZ_Day(APP.WriteDay(DayOfWeek.Friday), 4)
    Public Saturday As New TZ_Day(APP.WriteDay(DayOfWeek.Saturday), 5)
    Public Sunday As New TZ_Day(APP.WriteDay(DayOfWeek.Sunday), 6)

    Public Num As Integer = 0

    Public Sub New(SchedNumber As Integer)
        DayList = New List(Of TZ_Day)
        DayList.Add(Monday)
        DayList.Add(Tuesday)
        DayList.Add(Wednesday)
        DayList.Add(Thursday)
        DayList.Add(Friday)
        DayList.Add(Saturday)
        DayList.Add(Sunday)
        SelectedDay = Monday
        Num = SchedNumber
    End Sub
    Public Sub NextDay()
        ' Wraps from Sunday (Order 6) to Monday. Single requires exactly one day with the next
        ' Order.
        If SelectedDay.Order > 5 Then
            SelectedDay = DayList.Where(Function(x) (x.Order = 0)).First
        Else
            SelectedDay = DayList.Where(Function(x) (x.Order = SelectedDay.Order + 1)).Single
        End If
    End Sub
    Public Sub PreviousDay()
        ' Wraps from Monday (Order 0) back to Sunday.
        If SelectedDay.Order < 1 Then
            SelectedDay = DayList.Where(Function(x) (x.Order = 6)).First
        Else
            SelectedDay = DayList.Where(Function(x) (x.Order = SelectedDay.Order - 1)).Single
        End If
    End Sub
    Public Function GetScheduleString() As String
        ' Num is padded to three digits, so 1 becomes "001". The total length is 3 + 9 × 40 = 363.
        Dim ReturnString As String = ""
        'Sunday
        'Monday to Saturday
        'Holiday
        ReturnString = ReturnString & Num.ToString.PadLeft(3, "0")
        ' Days are written Sunday first, unlike the Monday-first Order used for navigation.
        ReturnString = ReturnString & Sunday.GetDayString
        ReturnString = ReturnString & Monday.GetDayString
        ReturnString = ReturnString & Tuesday.GetDayString
        ReturnString = ReturnString & Wednesday.GetDayString
        ReturnString = ReturnString & Thursday.GetDayString
        ReturnString = ReturnString & Friday.GetDayString
        ReturnString = ReturnString & Saturday.GetDayString
        ' A new day has all ten times at 00:00, so each holiday block is 40 zeros.
        Dim Holiday As New TZ_Day("Holiday", -1)
        ReturnString = ReturnString & Holiday.GetDayString
        ReturnString = ReturnString & Holiday.GetDayString
        Return ReturnString
    End Function
    ''' <summary>
    ''' The first three characters are skipped without changing Num. Only segments 0 to 6 are
    ''' applied, so the two holiday blocks are ignored.
    ''' </summary>
    Friend Sub SetScheduleString(SchedString As String)
        Dim xScheduleNumber As String = SchedString.Substring(0, 3)
        SchedString = SchedString.Remove(0, 3)
        Dim SchedList As List(Of String) = SchedString.SplitInSegmentsOf(40)
        Sunday.SetDayString(SchedList.Item(0))
        Monday.SetDayString(SchedList.Item(1))
        Tuesday.SetDayString(SchedList.Item(2))
        Wednesday.SetDayString(SchedList.Item(3))
        Thursday.SetDayString(SchedList.Item(4))
        Friday.SetDayString(SchedList.Item(5))
        Saturday.SetDayString(SchedList.Item(6))
    End Sub
End Class
