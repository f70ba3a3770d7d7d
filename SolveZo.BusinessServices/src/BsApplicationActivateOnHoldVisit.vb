' Turns an on-hold visit occasion into an active sign-in. When the occasion is on hold, it stamps
' the login time and check-in source, clears the prebooked time, and applies GDPR consent data and
' an end-of-day expiry. It then saves the occasion through BsOccasionSave in the caller's session
' and sends alert mail when the recipient settings ask for it.
Imports SolveZo.BusinessObjects


Public Class BsApplicationActivateOnHoldVisit
	Inherits Alnovik.BusinessServices.BusinessService

	Private _occasion As VisitOccasion
	Private _sourceType As VisitOccasion.SourceType = VisitOccasion.SourceType.Unkown
	Private _globalSettings As SolveZoGlobalSettings
	Private _localSettings As SolveZoLocalSettings
	Private _mGDPRSettings As GDPRSettings

	Public Sub New(ByVal vo As VisitOccasion, ByVal st As VisitOccasion.SourceType, ByVal globalSettings As SolveZoGlobalSettings, ByVal localSettings As SolveZoLocalSettings, ByVal mGDPRSettings As GDPRSettings)
		Me._occasion = vo
		Me._sourceType = st
		Me._globalSettings = globalSettings
		Me._localSettings = localSettings
		Me._mGDPRSettings = mGDPRSettings
	End Sub

	Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

		If Me._occasion.OnHold Then

			Me._occasion.LoginTime.Value = Date.Now
			Me._occasion.CheckInSource.Create(Me._sourceType, Me._localSettings.Location)
			Me._occasion.PrebookedTime.SetToNull()

			' Consent data is filled only when GDPR is on and the occasion's GDPRState is not
			' already True; the delete-days value follows the state just chosen.
			If Me._mGDPRSettings.GDPRActivated = True AndAlso Me._occasion.GDPRState = True = False Then
				Me._occasion.GDPRState = Me._mGDPRSettings.NeedConsentRule()
				Me._occasion.GDPRDateTime.Value = DateTime.Now
				Me._occasion.GDPRDeleteDays = Me._mGDPRSettings.GetHistoryDeleteDays(Me._occasion.GDPRState)
			End If

			If Not Me._globalSettings.ForceManualLogOut Then
				' Expiry becomes the last minute of the login day: a login at 09:40 gives next
				' midnight minus one minute, which is 23:59 the same day.
				Me._occasion.ValidToTime.Value = Me._occasion.LoginTime.Value.Date.AddDays(1)
				Me._occasion.ValidToTime.Value = Me._occasion.ValidToTime.Value.Date.AddMinutes(-1)
			End If
			Try
				Dim save As New BsOccasionSave(Me._occasion, False)

				If (Me._occasion.ImageSnapshot Is Nothing) Then
					Me._occasion.ImageSnapshot = Me._occasion.Visitor.VisitorImage
				End If

				' Mail is checked only after the save returns; any exception from the save or the
				' mail step is rethrown to the caller.
				session.ExecuteService(save)

				If Me._globalSettings.AlertRecipientSettings.IsNeedToSendMail(Me._occasion, Me._globalSettings) Then
					Dim sendMailCmd As New SendMailCommand
					sendMailCmd.Execute(Me._occasion, Me._globalSettings, Me._localSettings)
				End If
			Catch ex As Exception

				Me._occasion.LoginTime = Me._occasion.LoginTime
				Me._occasion.CheckInSource = Me._occasion.CheckInSource
				Throw
			End Try
		End If
	End Sub

End Class
