Imports System
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Public Class ScannerHelper
#Region "FindWindow / SetForegroundWindow"
    Public Enum OccasionTypes
        None = 0
        CheckIn = 1
        CheckOut = 2
        LocationChange = 3
        NotifyNotExpired = 4
    End Enum

    <DllImport("user32.dll", SetLastError:=True, CharSet:=CharSet.Auto)> _
    Private Shared Function FindWindow(ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    End Function

    ''' <summary>
    ''' Returns True if any process named SolveZo.Visitor.App exists. The loop returns on its first
    ''' element, so only an empty array reaches False.
    ''' </summary>
    Public Shared Function IsSolveZoAppRunning() As Boolean
        Dim processes() As Process
        processes = Process.GetProcessesByName("SolveZo.Visitor.App")

        For Each proc As Process In processes
            Return True
        Next
        Return False

    End Function
#End Region

End Class
