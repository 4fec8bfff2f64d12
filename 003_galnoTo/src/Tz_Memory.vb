' Keeps the ten schedules of the device's time-zone table, tracks the selected one, and converts
' the whole set to and from a 3630-character string. GetCMITimeScheduleString joins the ten
' 363-character schedule blocks in number order. SetCMITimeSchedule cuts its input into
' 363-character pieces and passes each to the matching schedule. The navigation methods look
' schedules up by Num in SchedList and reset the selected day to Monday after each move.
Imports System.ComponentModel
Imports ToolKit

Public Class Tz_Memory
    Implements INotifyPropertyChanged

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Private SelSched As Tz_Schedule

    Public Property SelectedSched() As Tz_Schedule
        Get
            Return SelSched
        End Get
        Set(value As Tz_Schedule)
            SelSched = value
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("SelectedSched"))
        End Set
    End Property

    Private SchedList As New List(Of Tz_Schedule)


    ''' <summary>
    ''' Navigation and SetSched search for these numbers, 1 to 10, and each schedule writes its
    ''' number as the first three characters of its block.
    ''' </summary>
    Public Sched1 As New Tz_Schedule(1)
    Public Sched2 As New Tz_Schedule(2)
    Public Sched3 As New Tz_Schedule(3)
    Public Sched4 As New Tz_Schedule(4)
    Public Sched5 As New Tz_Schedule(5)
    Public Sched6 As New Tz_Schedule(6)
    Public Sched7 As New Tz_Schedule(7)
    Public Sched8 As New Tz_Schedule(8)
    Public Sched9 As New Tz_Schedule(9)
    Public Sched10 As New Tz_Schedule(10)

    Public Sub Nextscheduale()
        ' Wraps from schedule 10 back to 1. Otherwise the next Num is looked up.
        If SelectedSched.Num > 9 Then
            SelectedSched = SchedList.Where(Function(x) (x.Num = 1)).First
        Else
            SelectedSched = SchedList.Where(Function(x) (x.Num = SelectedSched.Num + 1)).First
        End If
        SelectedSched.SelectedDay = SelectedSched.Monday
    End Sub
    Public Sub PreviousSchedule()
        ' Wraps from schedule 1 back to 10.
        If SelectedSched.Num < 2 Then
            SelectedSched = SchedList.Where(Function(x) (x.Num = 10)).First
        Else
            SelectedSched = SchedList.Where(Function(x) (x.Num = SelectedSched.Num - 1)).First
        End If
        SelectedSched.SelectedDay = SelectedSched.Monday
    End Sub
    Public Sub SetSched(ByVal SchedNum As Integer)
        ' First throws InvalidOperationException when no schedule has the number, for example 0 or
        ' 11.
        SelectedSched = SchedList.Where(Function(x) (x.Num = SchedNum)).First
        SelectedSched.SelectedDay = SelectedSched.Monday
    End Sub
    Public Sub New()
        ' Sched1 is selected before SchedList is filled. This works because the selection is a
        ' direct assignment, not a lookup.
        SelectedSched = Sched1

        SchedList = New List(Of Tz_Schedule)
        SchedList.Add(Sched1)
        SchedList.Add(Sched2)
        SchedList.Add(Sched3)
        SchedList.Add(Sched4)
        SchedList.Add(Sched5)
        SchedList.Add(Sched6)
        SchedList.Add(Sched7)
        SchedList.Add(Sched8)
        SchedList.Add(Sched9)
        SchedList.Add(Sched10)
    End Sub

    Public Function GetCMITimeScheduleString() As String
        Dim ReturnString As String = ""
        ' Ten blocks of 363 characters make 3630, the length that SetCMITimeSchedule and
        ' ResetTimeZoneOnDevice use.
        ReturnString = ReturnString & Sched1.GetScheduleString
        ReturnString = ReturnString & Sched2.GetScheduleString
        ReturnString = ReturnString & Sched3.GetScheduleString
        ReturnString = ReturnString & Sched4.GetScheduleString
        ReturnString = ReturnString & Sched5.GetScheduleString
        ReturnString = ReturnString & Sched6.GetScheduleString
        ReturnString = ReturnString & Sched7.GetScheduleString
        ReturnString = ReturnString & Sched8.GetScheduleString
        ReturnString = ReturnString & Sched9.GetScheduleString
        ReturnString = ReturnString & Sched10.GetScheduleString
        Return ReturnString
    End Function

    Public Sub SetCMITimeSchedule(ByVal TimeZoneString As String)
        ' Input longer than 3630 characters is cut to that length, and an empty string changes
        ' nothing. Items 0 to 9 are read, so the split must yield ten segments.
        If TimeZoneString.Length > 3630 Then TimeZoneString = TimeZoneString.Substring(0, 3630)
        If TimeZoneString <> "" Then
            Dim SplitList As List(Of String) = TimeZoneString.SplitInSegmentsOf(363)
            Sched1.SetScheduleString(SplitList.Item(0))
            Sched2.SetScheduleString(SplitList.Item(1))
            Sched3.SetScheduleString(SplitList.Item(2))
            Sched4.SetScheduleString(SplitList.Item(3))
            Sched5.SetScheduleString(SplitList.Item(4))
            Sched6.SetScheduleString(SplitList.Item(5))
            Sched7.SetScheduleString(SplitList.Item(6))
            Sched8.SetScheduleString(SplitList.Item(7))
            Sched9.SetScheduleString(SplitList.Item(8))
            Sched10.SetScheduleString(SplitList.Item(9))
        End If
    End Sub
End Class
