' Launches the scanner executable on a background thread when the local settings ask for it at
' startup and no process with a matching name is already running. Before launching, it spins for
' about seven seconds, polling the clock. The outer loop clears its own flag after a pass that
' completes, so it normally makes one attempt; an exception thrown before that point is logged and
' the pass repeats. StopMe clears the flag and aborts the thread if it is still alive.
Imports System.Security.Cryptography
Imports System.IO
Imports System.IO.Path
Imports System.IO.File
Imports Alnovik.BusinessServices
Imports System.Threading
Imports SolveZo.BusinessObjects
Imports System.Diagnostics

Public Class StartScannerApp

#Region " Private Fields "

    Private _startScannerAppThread As Thread = Nothing
    Private _localSetting As SolveZoLocalSettings
    ''' <summary>
    ''' Cleared by the worker after a completed pass, or by StopMe.
    ''' </summary>
    Private _run As Boolean = True

#End Region

#Region " Public Methods "

    Public Sub StartMe(ByVal localSetting As SolveZoLocalSettings)
        _localSetting = localSetting
        Try
            _startScannerAppThread = New Thread(AddressOf StartScanner)
            _startScannerAppThread.IsBackground = True
            _startScannerAppThread.Start()
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "StartScannerApp:StartMe:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

    Public Sub StopMe()
        _run = False
        Try
            If (_startScannerAppThread IsNot Nothing AndAlso _startScannerAppThread.IsAlive) Then
                _startScannerAppThread.Abort()
            End If
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "StartScannerApp:StopMe:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
        End Try
    End Sub

#End Region

#Region " Private Methods "

    Private Sub StartScanner()
        While _run
            Try
                ' When the setting is off, nothing is launched, and the pass still ends the loop.
                If _localSetting.ScannerStartupWithWindows Then
                    Dim bRunning As Boolean
                    ' Prefix match, so a process named "VLscannerHelper" also counts as running.
                    bRunning = IsProcessRunning("VLscanner")
                    If Not bRunning Then
                        Try
                            Dim TargetTime As DateTime
                            Dim CurrentTime As DateTime = DateTime.Now
                            ' Target is seven seconds after the current time.
                            TargetTime = CurrentTime.AddSeconds(7)
                            Dim bWaitUntilTime As Boolean = False
                            ' The wait keeps the thread busy, re-reading the clock on every
                            ' iteration until it is past the target.
                            Do While (CurrentTime < TargetTime And Not bWaitUntilTime)
                                CurrentTime = DateTime.Now
                                Try
                                    If CurrentTime > TargetTime Then
                                        ' Setting the flag ends the loop after this single launch
                                        ' attempt.
                                        bWaitUntilTime = True
                                        Dim scannerProcess As New Process
                                        scannerProcess.StartInfo.FileName = GetScannerPath()
                                        scannerProcess.Start()
                                    End If
                                Catch ex As Exception
                                    ' A launch failure is logged here, and the wait loop still
                                    ' exits.
                                    LogEvent.AddEventLog(Me, "StartScannerApp:StartScanner:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
                                End Try
                            Loop
                        Catch ex As Exception

                        End Try

                    End If
                End If

                ' Reached whether or not a launch happened, so the worker stops after one
                ' completed pass.
                _run = False
            Catch ex As Exception
                LogEvent.AddEventLog(Me, "StartScannerApp:StartScanner:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
            End Try
        End While
    End Sub

    Private Function GetScannerPath() As String
        ' Environment.CurrentDirectory is the process working directory, which is not necessarily
        ' the folder holding this assembly.
        Dim ScannerPath As String = Environment.CurrentDirectory
        ScannerPath = Path.Combine(ScannerPath, "VLscanner.exe")

        Return ScannerPath
    End Function

    ''' <summary>
    ''' Returns on the first process whose name starts with the given text, and False when none
    ''' does.
    ''' </summary>
    Public Function IsProcessRunning(ByVal name As String) As Boolean
        For Each clsProcess As Process In Process.GetProcesses()
            If (clsProcess.ProcessName.StartsWith(name)) Then
                Return True
            End If
        Next

        Return False
    End Function

#End Region

End Class
