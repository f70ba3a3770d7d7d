' Signs a visitor (or a staff member) in by building and saving a VisitOccasion from a
' CheckinRequest. ExecuteTask first resolves a booked visit by ID, then the host, any missing
' settings and the visitor, and then calls SignInVisitor, which fills the occasion, saves it and
' stores it in SavedOccasion. The prebook message and alert mail that follow read SavedOccasion,
' so they depend on SignInVisitor having run first. Survey texts come in through shared fields
' that every sign-in consumes and clears.
Imports SolveZo.BusinessObjects
Imports System.Drawing


Public Class BsApplicationCheckin
	Inherits Alnovik.BusinessServices.BusinessService

	''' <summary>
	''' Carries every input of one sign-in; empty strings, zeros and Nothing are the "not given"
	''' values that ExecuteTask and SignInVisitor test for or copy as they are.
	''' </summary>
	Public Class CheckinRequest
		Public NewVisitorName As String = String.Empty
		Public NewVisitorCompany As String = String.Empty
		Public NewVisitorIDNumber As String = String.Empty
		Public NewVisitorEmail As String = String.Empty
		Public NewVisitorPhone As String = String.Empty
		Public NewDepartment As String = String.Empty
		Public NewVisitorLocation As String = String.Empty
		Public NewVisitorCellphone As String = String.Empty
		Public NewVisitorDescription As String = String.Empty
		Public NewHostName As String = String.Empty
		Public NewHostEmail As String = String.Empty
		Public IsPrebooked As Boolean = False
		Public VisitorOcassionId As Long = 0
		Public VisitorValidToTime As Alnovik.BusinessServices.NullableDate = New Alnovik.BusinessServices.NullableDate
		Public Visitor As SolveZo.BusinessObjects.Visitor = Nothing
		Public Host As SolveZo.BusinessObjects.Host = Nothing
		Public PrebookedTime As Alnovik.BusinessServices.NullableDate = _
			New Alnovik.BusinessServices.NullableDate
		Public ImageSnapshot As System.Drawing.Image = Nothing
		Public UDFValues As VisitOccasion.UserDefinedFieldValues = New VisitOccasion.UserDefinedFieldValues
		Public SourceType As SolveZo.BusinessObjects.VisitOccasion.SourceType = _
			SolveZo.BusinessObjects.VisitOccasion.SourceType.Unkown
		Public IsOnHoldRequest As Boolean = False
		Public IsVisitorLongTimeLogOn As Boolean = False
		Public IsMailNeeded As Boolean = False
		Public BadgeID As String = String.Empty
		Public RequestRcoPinNumber As String = "0"
		Public IsRcoVirtualCard As Boolean = False
		Public RequestRcoCardIdentityNum As Int64 = 0
		Public AccessGroupVisitorId As Integer = 0
		Public AccessGroupVisitorName As String = "No Access"
		Public UserDefinedFieldSettings As SolveZo.BusinessObjects.UserDefinedFieldSettings = Nothing
		Public mailERRORMessage As String = String.Empty
		Public IsVisitorSingInByAdmin As Boolean = False
		Public IsScanBarcodeLogin As Boolean = False
		Public IsPrintBadge As Boolean = False
		Public IsPrintWIFIBadge As Boolean = False
		Public Building As String = String.Empty
		Public Room As String = String.Empty
		Public MeetingName As String = String.Empty
		Public BookedBy As String = String.Empty
		Public PrintingDialogLanguage As SolveZo.BusinessObjects.VisitorLanguage = Nothing
		Public IsShowAtPrebookScreen As Boolean = False
		Public LocationID As Int64 = Nothing
		Public CreatedBy As New SolveZo.BusinessObjects.User
		Public IsSendNotificationToHost As Boolean = True
		Public IsPrintOutOption As Boolean = False
		Public RememberLastSetting As Boolean = False
		Public NewVisitorSignatureImage As System.Drawing.Image = Nothing
		Public NewVisitorFingerPrintTemplate As Byte() = Nothing
		Public NewVisitorCitizenShip As String = String.Empty
		Public NewVisitorCarRegistrationNo As String = String.Empty
		Public RFID As String = String.Empty
		Public IsStaffLogon As Boolean = False
		Public GDPRState As Boolean = False
		Public GDPRDateTime As Alnovik.BusinessServices.NullableDate = New Alnovik.BusinessServices.NullableDate
		Public LastLoginTime As String = String.Empty
		Public GDPRDeleteDays As System.Nullable(Of Int64)
		Public UserAnswerList As New SurveyAnswer.List
		Public LocalSettings As SolveZoLocalSettings = Nothing
		Public GlobalSettings As SolveZoGlobalSettings = Nothing
		Public GDPRSettings As GDPRSettings = Nothing
		Public LoggedInNotifyHeader As String = String.Empty
		Public LoggedInNotifyValidDate As String = String.Empty
		Public IsPreRegisterRequest As Boolean = False
		Public PinCode As Integer = 0
           Public ParkingTicketResponse As Int64 = -1
           Public Iscourier As Boolean = False
           Public Isqueuelogin As Boolean = False
           Public Isvisitorlogin As Boolean = False
	End Class

	Public Request As CheckinRequest
	Public SavedOccasion As SolveZo.BusinessObjects.VisitOccasion
	''' <summary>
	''' Shared across all instances: whatever is set here is attached to the next occasion built by
	''' SignInVisitor and then reset to empty.
	''' </summary>
	Public Shared SurveyFailureText As String = String.Empty
	Public Shared SurveyResultBadgeText As String = String.Empty

	Public Sub New()
		MyBase.New()
		Me.Request = New CheckinRequest
	End Sub

	Public Sub New(ByVal req As CheckinRequest)
		MyBase.New()
		Me.Request = req
	End Sub

	Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
		Dim host As SolveZo.BusinessObjects.Host = Nothing
		' A booked visit signed in by PIN, booking ID or barcode brings no visitor fields: it keeps
		' its own visitor, and its own host when the request names none.
		If Me.Request.IsPrebooked AndAlso Me.Request.Visitor Is Nothing AndAlso Me.Request.VisitorOcassionId <> 0 Then
			' Looks up the booked occasion by matching the VisitorCardID field against
			' VisitorOcassionId; only the first match is used, and an empty result leaves Visitor
			' unset, so a new visitor is then looked up or created by name.
			Dim options As New IVisitOccasionServices.GetListOptions With {.FieldFilter = IVisitOccasionServices.FieldFilterType.VisitorCardID, .FieldFilterOp = IVisitOccasionServices.FieldFilterOperation.Equals, .FieldFilterValue = Me.Request.VisitorOcassionId, .GetUDFValues = False, .GetCloudMessageStatus = False}
			Dim booked As New BsOccasionGetList(Me.Request.UserDefinedFieldSettings, options)
			session.ExecuteDataContextService(booked)
			If booked.Result IsNot Nothing AndAlso booked.Result.Count > 0 Then
				Me.Request.Visitor = booked.Result(0).Visitor
				If Me.Request.Host Is Nothing AndAlso Me.Request.NewHostName = String.Empty Then Me.Request.Host = booked.Result(0).Host
			End If
		End If
		If Me.Request.Host Is Nothing Then
			' With no host object given, the host is found by name or built new; an email is
			' applied only to a new host without identity, so an existing host's email is kept.
			host = Me.FindOrCreateHost(session, Me.Request.NewHostName)
			If Not host.HasIdentity AndAlso Me.Request.NewHostEmail <> String.Empty Then
				host.Email = Me.Request.NewHostEmail
			End If
			Me.Request.Host = host
		Else
			host = Me.Request.Host
		End If

		Dim visitor As SolveZo.BusinessObjects.Visitor = Nothing
		' Missing settings are each loaded in their own new ServiceSession, not in the caller's
		' session, and are stored back on the request for the later steps and the mail calls.
		If Me.Request.LocalSettings Is Nothing Then
			Dim ls As New BsLocalSettingsGet
			Dim localSettingsSession As New Alnovik.BusinessServices.ServiceSession
			localSettingsSession.ExecuteDataContextService(ls)
			Me.Request.LocalSettings = ls.Result
		End If

		If Me.Request.GlobalSettings Is Nothing Then
			Dim gsv As New BsGlobalSettingsGet
			Dim globalSettingsSession As New Alnovik.BusinessServices.ServiceSession
			globalSettingsSession.ExecuteDataContextService(gsv)
			Me.Request.GlobalSettings = gsv.Result
		End If

		If Me.Request.GDPRSettings Is Nothing Then
			Dim gS As New BsGDPRSettingsGet(Nothing)
			Dim gdprSettingsSession As New Alnovik.BusinessServices.ServiceSession
			gdprSettingsSession.ExecuteDataContextService(gS)
			Me.Request.GDPRSettings = gS.Result
		End If

		' A staff logon never resolves a visitor, so visitor stays Nothing and SignInVisitor
		' leaves the occasion's Visitor as it was.
		If Me.Request.IsStaffLogon = False Then
			If Me.Request.Visitor Is Nothing Then
				visitor = Me.FindOrCreateVisitor( _
				           session, _
				           Me.Request.NewVisitorName, _
				           Me.Request.NewVisitorCompany, _
				           Me.Request.ImageSnapshot, Me.Request.NewVisitorFingerPrintTemplate)
			Else
				visitor = Me.Request.Visitor
			End If
		End If
		Me.SignInVisitor(session, host, visitor, Me.Request.GlobalSettings)


		' SavedOccasion is set only at the end of SignInVisitor, so this message and the mail
		' check below must stay after that call.
		If Request.IsOnHoldRequest = True Then
			Dim sendInstant As New SendPrebookMessage
			sendInstant.SendInstant(Request.GlobalSettings, SavedOccasion, Request.LocalSettings)
		End If
		If Me.Request.GlobalSettings.AlertRecipientSettings.IsNeedToSendMail(Me.SavedOccasion, Me.Request.GlobalSettings) Then

			Dim sendMailCmd As New SendMailCommand
			sendMailCmd.Execute(Me.SavedOccasion, Me.Request.GlobalSettings, Me.Request.LocalSettings)
		End If

	End Sub
	''' <summary>
	''' Returns the host found by name, or a new unsaved Host carrying only that name when the
	''' lookup gives Nothing.
	''' </summary>
	Private Function FindOrCreateHost( _
			ByVal session As Alnovik.BusinessServices.ServiceSession, _
			ByVal hostName As String) As SolveZo.BusinessObjects.Host

		Dim options As New IHostServices.GetListOptions
		Dim find As New BsHostFind(hostName, True, options)
		session.ExecuteDataContextService(find)
		Dim host As SolveZo.BusinessObjects.Host = find.Result
		If host Is Nothing Then
			host = New SolveZo.BusinessObjects.Host(hostName)
		End If
		Return host

	End Function


	''' <summary>
	''' A new visitor gets only name, company, images and fingerprint here and is not saved in this
	''' method. A found visitor has its contact fields overwritten with the request values, empty
	''' strings included, and is saved at once.
	''' </summary>
	Private Function FindOrCreateVisitor( _
			ByVal session As Alnovik.BusinessServices.ServiceSession, _
			ByVal visitorName As String, ByVal visitorCompany As String, ByVal visitorImage As System.Drawing.Image, ByVal visitorFingerPrintTemplate As Byte()) As SolveZo.BusinessObjects.Visitor

		Dim find As New BsVisitorFind(visitorName, visitorCompany, Nothing)
		session.ExecuteDataContextService(find)
		Dim visitor As SolveZo.BusinessObjects.Visitor = find.Result
		If visitor Is Nothing Then
			visitor = New SolveZo.BusinessObjects.Visitor(visitorName, visitorCompany)
			visitor.VisitorImage = visitorImage
			visitor.SignatureImage = Me.Request.NewVisitorSignatureImage
			visitor.FingerPrintTemplate = Me.Request.NewVisitorFingerPrintTemplate
		Else
			visitor.VisitorIDNumber = Me.Request.NewVisitorIDNumber
			visitor.CellPhone = Me.Request.NewVisitorCellphone
			visitor.Email = Me.Request.NewVisitorEmail
			visitor.Description = Me.Request.NewVisitorDescription
			visitor.Department = Me.Request.NewDepartment
			visitor.Location = Me.Request.NewVisitorLocation
			visitor.Phone = Me.Request.NewVisitorPhone
			visitor.Citizenship = Me.Request.NewVisitorCitizenShip
			visitor.CarRegistrationNo = Me.Request.NewVisitorCarRegistrationNo
			visitor.VisitorImage = Me.Request.ImageSnapshot
			visitor.SignatureImage = Me.Request.NewVisitorSignatureImage
			visitor.FingerPrintTemplate = Me.Request.NewVisitorFingerPrintTemplate
			Dim saveOptions As New IVisitorServices.GetSaveOptions
			' Image, signature and fingerprint are flagged for saving only when they are present,
			' so a missing value is not written.
			saveOptions.WithImage = visitor.VisitorImage IsNot Nothing
			saveOptions.SignatureImage = visitor.SignatureImage IsNot Nothing
			saveOptions.FingerPrintTemplate = visitor.FingerPrintTemplate IsNot Nothing
			Dim save As New BsVisitorSave(visitor, saveOptions)
			session.ExecuteService(save)
		End If

		Return visitor
	End Function


	''' <summary>
	''' Builds the occasion from the request and saves it with BsOccasionSave, passing the
	''' staff-logon flag; the saved object becomes SavedOccasion.
	''' </summary>
	Private Sub SignInVisitor( _
			ByVal session As Alnovik.BusinessServices.ServiceSession, _
			ByVal host As SolveZo.BusinessObjects.Host, ByVal visitor As SolveZo.BusinessObjects.Visitor, _
			ByVal globalSettings As SolveZoGlobalSettings)

		Dim vo As New VisitOccasion
           ' Zero means a new occasion; a booked visit passes its existing ID, so the save works
           ' on that record.
           vo.ID.Number = Me.Request.VisitorOcassionId
           vo.Host = host

		If Me.Request.IsStaffLogon = False Then
			vo.Visitor = visitor
		End If

		If Me.Request.PrebookedTime.HasValue Then
			vo.PrebookedTime.Value = Me.Request.PrebookedTime.Value
               vo.PrebookedHistory.Value = Me.Request.PrebookedTime.Value

			' Prebooked visits from the PreBooker or Web source start unvalidated when the
			' matching global setting is on.
			If Me.Request.SourceType = SolveZo.BusinessObjects.VisitOccasion.SourceType.PreBooker AndAlso _
			   globalSettings.NotVisibleManagerPrebookedVisitors = True Then
				vo.IsValidated = False
			End If

			If Me.Request.SourceType = SolveZo.BusinessObjects.VisitOccasion.SourceType.Web AndAlso _
		   globalSettings.NotValidWebPrebookedVisitors = True Then
				vo.IsValidated = False
			End If
		End If
		If Me.Request.IsVisitorLongTimeLogOn = True Then
			vo.ValidToTime = Me.Request.VisitorValidToTime
		Else
			If Me.Request.IsOnHoldRequest Then
				' On-hold visits expire at the end of their prebooked day, and other visits at the
				' end of today. For example, a prebooked time of 14:00 gives next midnight minus
				' one minute, which is 23:59 on the booked day. This path needs PrebookedTime to
				' have a value.
				vo.ValidToTime.Value = Me.Request.PrebookedTime.Value.Date.AddDays(1)
			Else
				vo.ValidToTime.Value = Date.Now.Date.AddDays(1)
			End If
			vo.ValidToTime.Value = vo.ValidToTime.Value.Date.AddMinutes(-1)
		End If
		' On-hold and pre-register requests get no login time or check-in source here;
		' BsApplicationActivateOnHoldVisit fills both when it activates an on-hold occasion.
		If Not (Request.IsOnHoldRequest Or Request.IsPreRegisterRequest = True) Then
			vo.LoginTime.Value = System.DateTime.Now
			vo.CheckInSource.Create(Me.Request.SourceType, Me.Request.LocalSettings.Location)
		End If
		If Me.Request.IsStaffLogon = False Then
			' A fresh snapshot wins over the stored visitor image, and the choice is also written
			' back to the visitor below. A staff logon sets no snapshot.
			If Me.Request.ImageSnapshot IsNot Nothing Then
				vo.ImageSnapshot = Me.Request.ImageSnapshot
			Else
				vo.ImageSnapshot = visitor.VisitorImage
			End If
		End If
		vo.UDFValues = Me.Request.UDFValues
		vo.SurveyFailureText = SurveyFailureText
		vo.SurveyResultBadgeText = SurveyResultBadgeText

		SurveyFailureText = String.Empty
		SurveyResultBadgeText = String.Empty

		' These contact fields go on the occasion's visitor whether it was found, created or taken
		' from the booking, so empty request fields blank them.
		vo.Visitor.VisitorIDNumber = Me.Request.NewVisitorIDNumber
		vo.Visitor.CellPhone = Me.Request.NewVisitorCellphone
		vo.Visitor.Email = Me.Request.NewVisitorEmail
		vo.Visitor.Description = Me.Request.NewVisitorDescription
		vo.Visitor.Department = Me.Request.NewDepartment
		vo.Visitor.Location = Me.Request.NewVisitorLocation
		vo.Visitor.Phone = Me.Request.NewVisitorPhone
		vo.Visitor.VisitorImage = vo.ImageSnapshot
		vo.Visitor.Citizenship = Me.Request.NewVisitorCitizenShip
		vo.Visitor.CarRegistrationNo = Me.Request.NewVisitorCarRegistrationNo


		vo.Building = Me.Request.Building
		vo.Room = Me.Request.Room
		vo.MeetingName = Me.Request.MeetingName
		vo.BookedBy = Me.Request.BookedBy

		vo.DontShowAtWeb = Me.Request.IsShowAtPrebookScreen
		vo.Location.ID.Number = Me.Request.LocationID
		vo.CreatedBy = Me.Request.CreatedBy

		vo.GDPRState = Me.Request.GDPRState
		vo.GDPRDateTime = Me.Request.GDPRDateTime
		vo.GDPRDeleteDays = Me.Request.GDPRDeleteDays
		vo.VisitorBadgeID = Me.Request.BadgeID
		vo.VisitorRcoPinNumber = Me.Request.RequestRcoPinNumber
		vo.AccessGroupVisitorId = Me.Request.AccessGroupVisitorId
		vo.AccessGroupVisitorName = Me.Request.AccessGroupVisitorName
		vo.IsRcoVirtualCard = Me.Request.IsRcoVirtualCard
		vo.VisitorRcoCardIdentity = Me.Request.RequestRcoCardIdentityNum
		vo.IsBadgePrinted = Me.Request.IsPrintBadge
		' A prebooked visit gets a newly generated unique PIN only when BookingIDFormat is on and
		' the source is PreBooker or Web; otherwise it keeps the occasion's default PinCode. A
		' walk-in uses the request's PinCode.
		If Me.Request.PrebookedTime.HasValue Then
			If globalSettings.BookingIDFormat = True AndAlso (Request.SourceType = SolveZo.BusinessObjects.VisitOccasion.SourceType.PreBooker OrElse Request.SourceType = SolveZo.BusinessObjects.VisitOccasion.SourceType.Web) Then
				vo.PinCode = GetPinCode(globalSettings.BookingIDPINFormat)
			End If
		Else
			vo.PinCode = Me.Request.PinCode
		End If
		vo.ParkingTicketResponse = Me.Request.ParkingTicketResponse
		' The location is read outside the session; when no row comes back, vo.Location keeps only
		' the ID set above.
		Dim req As New BsLocationGet(Request.LocationID)
		req.Execute()
		If req.Result IsNot Nothing Then
			vo.Location = req.Result
		End If

		vo.IsSendNotificationToHost = Me.Request.IsSendNotificationToHost
           '' Do the visitor sign-in:
           Dim save As New BsOccasionSave(vo, Request.IsStaffLogon)
           session.ExecuteService(save)


		Me.SavedOccasion = vo

	End Sub

	''' <summary>
	''' PinFormat is the digit count from 4 to 9, and each value picks the matching numeric range;
	''' any other value leaves the PIN at 0. Each candidate is checked in a new session with
	''' BsVisitorPinCodeNumberIsExist, and the method jumps back to label 1 and draws again until
	''' the PIN is not in use.
	''' </summary>
	Public Function GetPinCode(ByVal PinFormat As Integer) As Integer

		Dim BookingPin As Integer = 0


1:


		Select Case PinFormat

			Case 4 ' (1000 - 9999)

				BookingPin = Convert.ToInt32(NextSecureNumber(1000, 9999))

			Case 5 ' (10000-99999)

				BookingPin = Convert.ToInt32(NextSecureNumber(10000, 99999))

			Case 6 ' (100000-999999)

				BookingPin = Convert.ToInt32(NextSecureNumber(100000, 999999))

			Case 7 ' ( 1000000-9999999)

				BookingPin = Convert.ToInt32(NextSecureNumber(1000000, 9999999))

			Case 8 ' (10000000-99999999)

				BookingPin = Convert.ToInt32(NextSecureNumber(10000000, 99999999))

			Case 9 '( 100000000-999999999)

				BookingPin = Convert.ToInt32(NextSecureNumber(100000000, 999999999))


		End Select
		Dim ssVisitor As New Alnovik.BusinessServices.ServiceSession
		Dim pinExistsCheck As New BsVisitorPinCodeNumberIsExist(BookingPin)
		ssVisitor.ExecuteService(pinExistsCheck)
		Dim isExistCurrentNumber As Boolean = pinExistsCheck.Result
		If isExistCurrentNumber = True Then
			GoTo 1
		End If

		Return BookingPin


	End Function

	''' <summary>
	''' Draws four random bytes as an unsigned number and reduces it modulo maxValue minus minValue,
	''' so results run from minValue up to maxValue minus one. For example, 12345678 mod 8999 is
	''' 8049, and adding 1000 gives 9049.
	''' </summary>
	Private Shared Function NextSecureNumber(ByVal minValue As Integer, ByVal maxValue As Integer) As Integer
		Dim bytes(3) As Byte
		Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
			rng.GetBytes(bytes)
		End Using
		Dim range As Long = CLng(maxValue) - minValue
		Return CInt(minValue + (BitConverter.ToUInt32(bytes, 0) Mod range))
	End Function

End Class
