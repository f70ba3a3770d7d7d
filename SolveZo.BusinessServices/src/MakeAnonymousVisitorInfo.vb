' Runs a background loop that reloads the GDPR settings on each pass and, when anonymising is
' enabled, runs BsOccasionMakeAnonymous with the configured number of days. StartMe stores the
' settings object and starts the thread, and StopMe clears the run flag and aborts the thread.
' Each pass, run or skipped, is followed by a 3,000,000 ms (50-minute) sleep.
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Public Class MakeAnonymousVisitorInfo
#Region "Private Members"
    Private _makeAnonymousVisitorInfoThread As System.Threading.Thread = Nothing
    Private _mGDPRSetting As GDPRSettings
    ''' <summary>
    ''' Never set back to True, so calling StartMe after StopMe starts a thread that leaves its loop
    ''' at once.
    ''' </summary>
    Private _run As Boolean = True
#End Region

#Region "Public Interface"
    Public Sub StartMe(mGDPRSetting As GDPRSettings)
        _mGDPRSetting = mGDPRSetting
        Try
            _makeAnonymousVisitorInfoThread = New System.Threading.Thread(AddressOf MakeAnonymousVisitorInfo)
            _makeAnonymousVisitorInfoThread.IsBackground = True
            _makeAnonymousVisitorInfoThread.Start()
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "MakeAnonymousVisitorInfo:StartMake:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    Public Sub StopMe()
        _run = False
        Try
            If Not _makeAnonymousVisitorInfoThread Is Nothing AndAlso _makeAnonymousVisitorInfoThread.IsAlive Then
                ' Abort interrupts the 50-minute Sleep. The loop's Catch lets the
                ' ThreadAbortException pass, so the thread ends at once.
                _makeAnonymousVisitorInfoThread.Abort()
            End If
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "MakeAnonymousVisitorInfo:StopMake:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

#End Region

#Region "Private Interface"
    Private Sub MakeAnonymousVisitorInfo()
        Dim services As ServiceSession
        'Check the globals.config for the defined timespan
        While _run
            Try
                SettingsManager.LoadGDPRSettings(_mGDPRSetting)
                ' Only the day count is passed on; which visits are old enough is decided by
                ' BsOccasionMakeAnonymous.
                If _mGDPRSetting.IsAnonymousVisitorInfo Then
                    services = New ServiceSession()
                    Dim bs As New BsOccasionMakeAnonymous(_mGDPRSetting.AnonymousVisitorInfoDays)
                    services.ExecuteService(bs)

                    System.Threading.Thread.Sleep(3000000)
                Else
                    System.Threading.Thread.Sleep(3000000)
                End If
            Catch ex As Exception When Not TypeOf ex Is System.Threading.ThreadAbortException
                System.Threading.Thread.Sleep(3000000)
                LogEvent.AddEventLog(Me, "MakeAnonymousVisitorInfo:MakeAnonymousVisitorInfo:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
            End Try
        End While
    End Sub
#End Region

End Class
