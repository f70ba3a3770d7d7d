''' <summary>
''' Describes one day's opening and break hours as string start and close times, with flags saying
''' whether each time pair applies.
''' </summary>
Public Class OpenCloseQueueSetting
    Public DayNo As Integer = 0
    Public IsOpenTimes As Boolean = False
    Public IsBreakTimes As Boolean = False
    Public OpenStartTime As String = ""
    Public OpenCloseTime As String = ""
    Public BreakStartTime As String = ""
    Public BreakCloseTime As String = ""
End Class
