' Works out when a visit stops being valid from the global default day and hour settings. It
' either moves a date picker and a time picker or returns a DateTime, and both paths join a date
' with a time of day through ConcatDateTime.
Imports System.Windows.Forms

Public Class ValidDateManager

    ''' <summary>
    ''' Only the Hours component of TimePart is used, so a span of a day or more loses its days. For
    ''' example, 1.02:30 gives 02:30 on DatePart's day.
    ''' </summary>
    Public Shared Function ConcatDateTime(ByVal DatePart As DateTime, ByVal TimePart As TimeSpan) As DateTime
        Dim result As New DateTime(DatePart.Year, _
                                   DatePart.Month, _
                                   DatePart.Day, _
                                   TimePart.Hours, _
                                   TimePart.Minutes, _
                                   TimePart.Seconds, _
                                   TimePart.Milliseconds)
        Return result
    End Function

    Public Shared Sub ApplyVaildDate(globalSettings As SolveZoGlobalSettings, ByRef validDate As DateTimePicker, ByRef validTime As DateTimePicker)
        ' Same-day mode puts 23:59 on the date picker's day. Otherwise a setting of 1 day adds one
        ' day, 0 keeps the date, and N above 1 adds N - 1, so 1 and 2 both give the next day.
        ' Hours are added in every branch, but with 0 days only when the hour setting is positive.
        If globalSettings.IsDefaultValidDaySameDay Then
            validTime.Value = ValidDateManager.ConcatDateTime(validDate.Value, New TimeSpan(23, 59, 0))
        Else
            If globalSettings.DefaultDaysSetting = 1 Then
                validDate.Value = validDate.Value.AddDays(CDbl(globalSettings.DefaultDaysSetting))
                validTime.Value = validTime.Value.AddHours(CDbl(globalSettings.DefaultHourSetting))
            ElseIf globalSettings.DefaultDaysSetting = 0 Then
                validDate.Value = validDate.Value
                If globalSettings.DefaultHourSetting > 0 Then
                    validTime.Value = validTime.Value.AddHours(CDbl(globalSettings.DefaultHourSetting))
                End If
            Else
                validDate.Value = validDate.Value.AddDays(CDbl(globalSettings.DefaultDaysSetting - 1))
                validTime.Value = validTime.Value.AddHours(CDbl(globalSettings.DefaultHourSetting))
            End If
        End If
    End Sub

    Public Shared Function ApplyVaildDates(globalSettings As SolveZoGlobalSettings, validDate As DateTime, validTime As DateTime) As DateTime
        If globalSettings.ForceManualLogOut = False Then

            ' Gives today at 23:59, built as midnight tomorrow less one minute. Only its time
            ' reaches the result, placed on validDate's day.
            validTime = Date.Today.Date.AddDays(1)
            validTime = validTime.Date.AddMinutes(-1)
        Else
            If globalSettings.IsDefaultValidDaySameDay Then

                validTime = Date.Today.Date.AddDays(1)
                validTime = validTime.Date.AddMinutes(-1)
            Else
                If globalSettings.DefaultDaysSetting = 1 Then
                    validDate = validDate.AddDays(CDbl(globalSettings.DefaultDaysSetting))
                    ' AddHours may roll past midnight, but only TimeOfDay is kept. So 22:00 plus 3
                    ' hours gives 01:00 with no extra day.
                    validTime = validTime.AddHours(CDbl(globalSettings.DefaultHourSetting))
                ElseIf globalSettings.DefaultDaysSetting = 0 Then

                    validTime = validTime.AddHours(CDbl(globalSettings.DefaultHourSetting))
                Else
                    validDate = validDate.AddDays(CDbl(globalSettings.DefaultDaysSetting - 1))
                    validTime = validTime.AddHours(CDbl(globalSettings.DefaultHourSetting))
                End If
            End If
        End If

        Return ValidDateManager.ConcatDateTime(validDate, validTime.TimeOfDay)
    End Function

    Public Shared Function GetRCOtimeBooking(StartDate As Date, StartTime As TimeSpan, EndTime As TimeSpan) As String
        Dim result As String
        ' Each time becomes whole seconds since midnight in five digits. So 08:00 to 17:00 appends
        ' 28800 and then 61200 after the eight date digits.
        Dim startTimeString As String = StartTime.TotalSeconds.ToString("00000")
        Dim endTimeString As String = EndTime.TotalSeconds.ToString("00000")

        result = StartDate.ToString("yyyyMMdd") + startTimeString + endTimeString

        Return result
    End Function
End Class
