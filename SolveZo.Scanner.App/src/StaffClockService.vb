' Turns staff RFID card reads from a serial port into check-ins, location changes or check-outs,
' and lets a named-pipe message steer the next read into card registration for one host instead.
' StartListening creates the managers and wires both event handlers. PipeMessage stores a host id
' and reply pipe in shared fields, and ReceivedSerialData reads them to choose between replying
' over the pipe and calling TryApply. TryApply picks the clock action from the host's last visit
' occasion and the current settings, and shows a notice through the main UI.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports Alnovik.ApplicationFramework

Public Class StaffClockService

	Private _serialPortManager As SerialPortManager
	Private _staffClockManager As StaffClockManager
	Private _pipeManager As NamedPipeManager
	''' <summary>
	''' Zero means no registration is pending. PipeMessage sets it and it keeps its value until the
	''' next pipe message.
	''' </summary>
	Private _hostId As Integer = 0
	Private _responseServer As String = String.Empty
	Private _notifyIcon As NotifyIcon = Nothing

	Public ReadOnly Property SerialPortManager() As SerialPortManager
		Get
			Return _serialPortManager
		End Get
	End Property

	Public Sub StartListening(controller As ScannerController, notifyIcon As NotifyIcon)
		_notifyIcon = notifyIcon
		' When the staff module is off, nothing is created or wired, so SerialPortManager stays
		' Nothing.
		If controller.LocalSettings.ActivateStaffModule Then
			_staffClockManager = New StaffClockManager() With {.Source = VisitOccasion.SourceType.Scanner}
			_serialPortManager = New SerialPortManager(controller.LocalSettings.StaffRFIDCOMPort)
			AddHandler _serialPortManager.ReceivedSerialData, AddressOf ReceivedSerialData
			_pipeManager = New NamedPipeManager()
			_pipeManager.StartListen("SolveZo_Pipe_Tray_Server")
			AddHandler _pipeManager.PipeMessage, AddressOf PipeMessage
		End If
	End Sub

	Private Sub PipeMessage(data As String)
		' Expects comma-separated key:value pairs. For example, "server:ABC,hostid:12" sets
		' _responseServer to "ABC" and _hostId to 12. Unknown keys are ignored, and missing keys
		' leave earlier values in place. A non-numeric hostid makes CInt throw.
		Dim parameters = data.Split(","c)
		For Each parameter In parameters
			If parameter.StartsWith("server:") Then
				_responseServer = parameter.Replace("server:", "")
			End If
			If parameter.StartsWith("hostid:") Then
				_hostId = CInt(parameter.Replace("hostid:", ""))
			End If
		Next

		' A message with "hostid:0" cancels a pending registration and also clears the reply
		' server.
		If _hostId = 0 Then
			_responseServer = String.Empty
		End If
	End Sub

	Private Sub ReceivedSerialData(data As String)
		' Carriage returns are removed so the code can match the stored RFID value.
		' Whitespace-only reads are dropped, although other spaces are kept.
		data = data.Replace(vbCr, "")
		If data.Trim() = String.Empty Then
			Return
		End If

		' With a pending host, the read may be the card to register rather than a clock action.
		If _hostId > 0 Then
			Dim selectedHost = _staffClockManager.GetHostByID(_hostId)
			If selectedHost IsNot Nothing Then
				' Shown on the UI thread, as the notices are, not on the serial port's.
				Dim result As DialogResult
				' Invoke blocks this thread until the dialog closes, so result is set before it is
				' tested.
				ScannerController.Singleton.MainUI.Invoke(Sub() result = New EditHostRFIDCodeDialog(selectedHost.FullName).ShowDialog())
				If result = DialogResult.Yes Then
					Dim np As NamedPipeManager = New NamedPipeManager()
					' Sends "rfid:<code>" to the reply pipe with a 1000 timeout. Any other answer,
					' or an unknown host id, falls back to normal clock handling.
					np.Send("rfid:" & data, _responseServer, 1000)
				Else
					TryApply(data)
				End If
			Else
				TryApply(data)
			End If
		Else
			TryApply(data)
		End If
	End Sub

	Private Sub TryApply(rfidCode As String)
		Dim foundHost As Host = _staffClockManager.GetHostByRFIDCode(rfidCode)

		' An unknown code shows the not-valid notice, with %s replaced by the scanned code.
		If foundHost Is Nothing Then
			ShowNotify(ScannerController.Singleton.Resources.Strings.ScannerApp_Staff_NotValid, ScannerController.Singleton.Resources.Strings.ScannerApp_Staff_NotValid_Message.Replace("%s", rfidCode), ScannerHelper.OccasionTypes.None)
			Return
		End If

		' Settings are reloaded first so the lookup and the chosen action use the current
		' configuration.
		ScannerController.Singleton.ReloadGlobalSettingsIfNeeded()
		ScannerController.Singleton.ReloadLocalSettingsIfNeeded()
		ScannerController.Singleton.ReloadGDPRSettingsIfNeeded()
		Dim lastVisitOccasion = _staffClockManager.GetLastVisitOccasion(foundHost.ID.Number, ScannerController.Singleton.GlobalSettings)

		' No open visit leads to a check-in. With an open visit, kiosk location change, when
		' enabled, replaces check-out entirely.
		If lastVisitOccasion Is Nothing Then
			If _staffClockManager.CheckIn(foundHost, ScannerController.Singleton.GlobalSettings, ScannerController.Singleton.LocalSettings) Then
				ShowNotify(ScannerController.Singleton.Resources.Strings.ScannerApp_Staff_CheckIn, foundHost.FullName, ScannerHelper.OccasionTypes.CheckIn)
			End If
		Else
			If ScannerController.Singleton.LocalSettings.ActivateChangeLocationAtKiosk Then
				Dim locationManager As ChangeLocationManager = New ChangeLocationManager(ScannerController.Singleton.LocalSettings)
				locationManager.ChangeLocation(lastVisitOccasion, True)

				' The door opens only if the serial or web opener is enabled and its choice is
				' Open_Door_Only or Open_Door_RegisterVisit.
				If (ScannerController.Singleton.LocalSettings.DoorOpener.IsEnable AndAlso (ScannerController.Singleton.LocalSettings.DoorOpener.DoorChoices = SolveZoDoorOpener.DoorChoice.Open_Door_Only OrElse ScannerController.Singleton.LocalSettings.DoorOpener.DoorChoices = SolveZoDoorOpener.DoorChoice.Open_Door_RegisterVisit)) OrElse (ScannerController.Singleton.LocalSettings.DoorOpnerWEB.IsEnable AndAlso (ScannerController.Singleton.LocalSettings.DoorOpnerWEB.DoorChoicesWEB = SolveZoDoorOpenerWEB.DoorChoiceWEB.Open_Door_Only OrElse ScannerController.Singleton.LocalSettings.DoorOpnerWEB.DoorChoicesWEB = SolveZoDoorOpenerWEB.DoorChoiceWEB.Open_Door_RegisterVisit)) Then
					DoorHandler.DoorOpened(ScannerController.Singleton.LocalSettings, lastVisitOccasion, VisitOccasion.SourceType.RFID)
				End If

				' If the location is named after the computer, only the name is shown; otherwise
				' the notice reads "location - computer".
				If lastVisitOccasion.Location.LocationName = lastVisitOccasion.CheckInSource.ComputerName Then
					ShowNotify(lastVisitOccasion, ScannerController.Singleton.Resources.Strings.ScannerApp_Staff_NewLocation & ": " & Environment.NewLine & lastVisitOccasion.Location.LocationName, ScannerHelper.OccasionTypes.LocationChange)
				Else
					ShowNotify(lastVisitOccasion, ScannerController.Singleton.Resources.Strings.ScannerApp_Staff_NewLocation & ": " & Environment.NewLine & lastVisitOccasion.Location.LocationName & " - " & lastVisitOccasion.CheckInSource.ComputerName, ScannerHelper.OccasionTypes.LocationChange)
				End If
			Else
				' A notice appears only when CheckOut reports success.
				If _staffClockManager.CheckOut(foundHost, ScannerController.Singleton.GlobalSettings, ScannerController.Singleton.LocalSettings, ScannerController.Singleton.GDPRSettings) Then
					ShowNotify(lastVisitOccasion, ScannerController.Singleton.Resources.Strings.ScannerApp_Staff_CheckOut, ScannerHelper.OccasionTypes.CheckOut)
				End If
			End If
		End If
	End Sub

	''' <summary>
	''' Both overloads cast MainUI to ScannerUI. This one shows a visit occasion, and the other
	''' shows a header and message text.
	''' </summary>
	Private Sub ShowNotify(vo As VisitOccasion, header As String, occasionType As ScannerHelper.OccasionTypes)
		CType(SolveZo.Scanner.App.ScannerController.Singleton.MainUI, ScannerUI).ShowNotify(vo, header, occasionType)
	End Sub

	Private Sub ShowNotify(header As String, message As String, occasionType As ScannerHelper.OccasionTypes)
		CType(SolveZo.Scanner.App.ScannerController.Singleton.MainUI, ScannerUI).ShowNotify(header, message, occasionType)
	End Sub
End Class
