' Holds one weekday's five time sections, each with a start and an end time of day, and converts
' them to and from a fixed 40-character text. Ten TimeSpan fields keep the times. The Section
' properties expose them as Date values dated today and raise PropertyChanged on each set.
' GetDayString writes the fields as HHMM groups, and SetDayString reads the same layout back
' through ConvertStringToTime and the property setters, so a round trip keeps hours and minutes
' but drops seconds.
Imports System.ComponentModel
Imports ToolKit

Public Class TZ_Day
    Implements INotifyPropertyChanged

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Only the time of day is kept. Every field starts at 00:00 and is written as "0000" by
    ''' GetDayString until it is set.
    ''' </summary>
    Private S1Start As New System.TimeSpan(0, 0, 0)
    Private S2Start As New System.TimeSpan(0, 0, 0)
    Private S3Start As New System.TimeSpan(0, 0, 0)
    Private S4Start As New System.TimeSpan(0, 0, 0)
    Private S5Start As New System.TimeSpan(0, 0, 0)
    Private S1end As New System.TimeSpan(0, 0, 0)
    Private S2end As New System.TimeSpan(0, 0, 0)
    Private S3end As New System.TimeSpan(0, 0, 0)
    Private S4end As New System.TimeSpan(0, 0, 0)
    Private S5end As New System.TimeSpan(0, 0, 0)


    Private dName As String
    ''' <summary>
    ''' Position within the week, read by Tz_Schedule.NextDay and PreviousDay to find the
    ''' neighbouring day: 0 is the first day, 6 the last, and -1 marks the temporary holiday day.
    ''' </summary>
    Public Order As Integer = 0

    ''' <summary>
    ''' The getter rebuilds a Date on the current date from the stored time, keeping seconds. The
    ''' setter keeps only value.TimeOfDay, so the date part passed in is discarded. The other nine
    ''' Section properties follow the same pattern.
    ''' </summary>
    Public Property Section1End As Date
        Get
            Return New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, S1end.Hours, S1end.Minutes, S1end.Seconds)
        End Get
        Set(value As Date)
            S1end = value.TimeOfDay
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Section1End"))
        End Set
    End Property

    Public Property Section2End As Date
        Get
            Return New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, S2end.Hours, S2end.Minutes, S2end.Seconds)
        End Get
        Set(value As Date)
            S2end = value.TimeOfDay
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Section2End"))
        End Set
    End Property

    Public Property Section3End As Date
        Get
            Return New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, S3end.Hours, S3end.Minutes, S3end.Seconds)
        End Get
        Set(value As Date)
            S3end = value.TimeOfDay
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Section3End"))
        End Set
    End Property

    Public Property Section4End As Date
        Get
            Return New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, S4end.Hours, S4end.Minutes, S4end.Seconds)
        End Get
        Set(value As Date)
            S4end = value.TimeOfDay
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Section4End"))
        End Set
    End Property

    Public Property Section5End As Date
        Get
            Return New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, S5end.Hours, S5end.Minutes, S5end.Seconds)
        End Get
        Set(value As Date)
            S5end = value.TimeOfDay
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Section5End"))
        End Set
    End Property

    Public Property Section1Start As Date
        Get
            Return New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, S1Start.Hours, S1Start.Minutes, S1Start.Seconds)
        End Get
        Set(value As Date)
            S1Start = value.TimeOfDay
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Section1Start"))
        End Set
    End Property

    Public Property Section2Start As Date
        Get
            Return New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, S2Start.Hours, S2Start.Minutes, S2Start.Seconds)
        End Get
        Set(value As Date)
            S2Start = value.TimeOfDay
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Section2Start"))
        End Set
    End Property

    Public Property Section3Start As Date
        Get
            Return New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, S3Start.Hours, S3Start.Minutes, S3Start.Seconds)
        End Get
        Set(value As Date)
            S3Start = value.TimeOfDay
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Section3Start"))
        End Set
    End Property

    Public Property Section4Start As Date
        Get
            Return New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, S4Start.Hours, S4Start.Minutes, S4Start.Seconds)
        End Get
        Set(value As Date)
            S4Start = value.TimeOfDay
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Section4Start"))
        End Set
    End Property

    Public Property Section5Start As Date
        Get
            Return New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, S5Start.Hours, S5Start.Minutes, S5Start.Seconds)
        End Get
        Set(value As Date)
            S5Start = value.TimeOfDay
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Section5Start"))
        End Set
    End Property

    Public Property DayName As String
        Get
            Return dName
        End Get
        Set(value As String)
            dName = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("DayName"))
        End Set
    End Property

    ''' <summary>
    ''' DayName is assigned through the property, so its setter raises PropertyChanged before any
    ''' handler can be attached.
    ''' </summary>
    Public Sub New(Name As String, Ord As Integer)
        DayName = Name
        Order = Ord
    End Sub
    ''' <summary>
    ''' Formats hours and minutes as two digits each, so 7 h 5 min becomes "0705" and seconds are
    ''' dropped. Stored times come from TimeOfDay, so hours are 0 to 23 and the result is always
    ''' four characters.
    ''' </summary>
    Private Function ConvertTimeToString(DateToConvert As TimeSpan) As String
        Return DateToConvert.Hours.ToString.PadLeft(2, "0") & DateToConvert.Minutes.ToString.PadLeft(2, "0")
    End Function
    ''' <summary>
    ''' Produces 40 characters as ten four-character groups in the order S1Start, S1end, S2Start and
    ''' so on up to S5end. For example, section 1 running from 08:00 to 12:30, with nothing else
    ''' set, gives "08001230" followed by 32 zeros.
    ''' </summary>
    Public Function GetDayString() As String
        Dim ReturnString As String = ""
        ReturnString = ReturnString & ConvertTimeToString(S1Start)
        ReturnString = ReturnString & ConvertTimeToString(S1end)
        ReturnString = ReturnString & ConvertTimeToString(S2Start)
        ReturnString = ReturnString & ConvertTimeToString(S2end)
        ReturnString = ReturnString & ConvertTimeToString(S3Start)
        ReturnString = ReturnString & ConvertTimeToString(S3end)
        ReturnString = ReturnString & ConvertTimeToString(S4Start)
        ReturnString = ReturnString & ConvertTimeToString(S4end)
        ReturnString = ReturnString & ConvertTimeToString(S5Start)
        ReturnString = ReturnString & ConvertTimeToString(S5end)
        Return ReturnString
    End Function
    ''' <summary>
    ''' Expects the layout produced by GetDayString. Items 0 to 9 are indexed, so the split must
    ''' yield at least ten segments or the indexing throws. Each value goes through its property, so
    ''' PropertyChanged fires ten times.
    ''' </summary>
    Friend Sub SetDayString(DayString As String)
        Dim timezonelist As List(Of String) = DayString.SplitInSegmentsOf(4)
        Section1Start = ConvertStringToTime(timezonelist(0))
        Section1End = ConvertStringToTime(timezonelist(1))
        Section2Start = ConvertStringToTime(timezonelist(2))
        Section2End = ConvertStringToTime(timezonelist(3))
        Section3Start = ConvertStringToTime(timezonelist(4))
        Section3End = ConvertStringToTime(timezonelist(5))
        Section4Start = ConvertStringToTime(timezonelist(6))
        Section4End = ConvertStringToTime(timezonelist(7))
        Section5Start = ConvertStringToTime(timezonelist(8))
        Section5End = ConvertStringToTime(timezonelist(9))
    End Sub
    ''' <summary>
    ''' A segment that is not exactly four characters returns Date.MinValue, whose time of day is
    ''' 00:00, so that section time is cleared.
    ''' </summary>
    Private Function ConvertStringToTime(StrToConvert As String) As Date
        If StrToConvert.Length <> 4 Then
            Return Date.MinValue
        End If
        Dim Hour As Integer = 0
        Dim Min As Integer = 0
        ' A part that fails to parse stays 0. "08xx" gives 08:00, and a bad hour part also skips
        ' the minute parse, giving 00:00.
        Try
            Hour = Integer.Parse(StrToConvert.Substring(0, 2))
            Min = Integer.Parse(StrToConvert.Substring(2, 2))
        Catch ex As Exception

        End Try
        ' Out-of-range numbers such as "2560" parse without error but make this Date constructor
        ' throw, because it sits outside the Try.
        Return New Date(Date.Now.Year, Date.Now.Month, Date.Now.Day, Hour, Min, 0)
    End Function
End Class
