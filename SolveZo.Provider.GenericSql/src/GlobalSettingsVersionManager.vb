' Brings the stored global settings, and in one step the local settings, up to the current schema
' version. UpdateMe loads the global settings into _globalSettings and seeds languages and a
' default badge layout for an empty store. It then runs each UpgradeGlobalVersionN whose number is
' above the stored GlobalVersion, in ascending order. Steps 4, 7, 10 and 11 each end by writing
' their own number into GlobalVersion, and the next check reads that value. If any step ran,
' UpdateMe resets the sync row version and saves once; step 10 also loads and saves the local
' settings itself.
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Partial Public Class GlobalSettingsVersionManager

	Private Const GLOBALSETTINGS_ID As String = "globalsettings"
	Private Const GLOBALSETTINGS_VERSION As Integer = 0

	Private Const STORAGEVERSION As String = "storageversion"

	Private Const LOCALSETTINGS_ID As String = "localsettings"
	Private Const LOCALSETTINGS_VERSION As Integer = 0

	Private Const IMPORTSETTING_ID As String = "importsettings"

	Private Const BADGEPRINTLAYOUT_LOGOIMAGE_ID As String = "badgeprint_logoimage"

	Private Const VISITSCREEN_LOGOIMAGE_ID As String = "visitscreen_logoimage"
	Private Const VISITSCREEN_BACKIMAGE_ID As String = "visitscreen_backimage"

	Private Const VISITSCREEN_PPTIMAGE_ID As String = "visitscreen_pptimage"
	Private Const VISITSCREEN_PPT_ID As String = "visitscreen_pptfile"
	Private Const LANGUAGE_FLAGIMAGE_ID As String = "language_flagimage"
	Private Const VISITSCREEN_PPT_SYMBOL As String = "PPT"

	Private Const VISITSCREEN_SELECT_ID As String = "visitscreen_selection"
	Private Const SKYPE_CONTACT_PROFILE_IMAGE As String = "skype_contact_profile_image"
	Private Const EMERGENCY_MAP_IMAGE As String = "emergency_map_image"
	''' <summary>
	''' State shared by UpdateMe and every upgrade step. UpdateMe loads it first and the steps
	''' change it in place, so calling a step before UpdateMe, such as the public
	''' UpgradeGlobalVersion4, finds Nothing here and throws a NullReferenceException.
	''' </summary>
	Private _globalSettings As SolveZoGlobalSettings = Nothing

	''' <summary>
	''' Runs BsGlobalSettingsGet in a new ServiceSession and returns its Result. UpdateMe calls this
	''' once, and every later change is made to that one object.
	''' </summary>
	Private Function LoadGlobalSettings() As SolveZoGlobalSettings
		Dim ss As New Alnovik.BusinessServices.ServiceSession
		Dim dgs As New BsGlobalSettingsGet
		ss.ExecuteDataContextService(dgs)
		Return dgs.Result
	End Function

	''' <summary>
	''' Same pattern for the local settings. Step 10 reads the old single-printer fields from the
	''' object returned here.
	''' </summary>
	Private Function LoadLocalSettings() As SolveZoLocalSettings
		Dim ss As New Alnovik.BusinessServices.ServiceSession
		Dim dls As New BsLocalSettingsGet
		ss.ExecuteDataContextService(dls)
		Return dls.Result
	End Function

	Private Function LoadLocalSettingList() As List(Of SolveZoLocalSettings)
		Dim ss As New Alnovik.BusinessServices.ServiceSession
		Dim dls As New BsLocalSettingsGetList
		ss.ExecuteDataContextService(dls)
		Return dls.Result
	End Function

	''' <summary>
	''' Passes Nothing to the service's constructor and returns whatever the service leaves in
	''' Result.
	''' </summary>
	Public Function LoadGDPRSettings() As GDPRSettings
		Dim bsGdpr As New BsGDPRSettingsGet(Nothing)
		Dim session As New Alnovik.BusinessServices.ServiceSession
		session.ExecuteDataContextService(bsGdpr)
		Return bsGdpr.Result
	End Function

	Private Function LoadDBLicenceSettings() As DBLicenceSettings
		Dim ss As New Alnovik.BusinessServices.ServiceSession
		Dim dgs As New BsDBLicenceGet
		ss.ExecuteDataContextService(dgs)
		Return dgs.Result
	End Function

	''' <summary>
	''' The save helpers each open their own new session and run through ExecuteService, unlike the
	''' loaders, which use ExecuteDataContextService.
	''' </summary>
	Private Sub SaveGDPRSettings(mGDPRSettings As GDPRSettings)
		Dim ss As New Alnovik.BusinessServices.ServiceSession
		Dim sgs As New BsGDPRSettingsSave(mGDPRSettings)
		ss.ExecuteService(sgs)
	End Sub

	Private Sub SaveLocalSettings(localSettings As SolveZoLocalSettings)
		Dim ss As New Alnovik.BusinessServices.ServiceSession
		Dim sgs As New BsLocalSettingsSave(localSettings)
		ss.ExecuteService(sgs)
	End Sub

	''' <summary>
	''' In this file it is called only from UpdateMe, once, after every pending step has run.
	''' </summary>
	Private Sub SaveGlobalSettings(globalSettings As SolveZoGlobalSettings)
		Dim ss As New Alnovik.BusinessServices.ServiceSession
		Dim sgs As New BsGlobalSettingsSave(globalSettings)
		ss.ExecuteService(sgs)
	End Sub

	''' <summary>
	''' Returns the settings after upgrading. If nothing was pending, it returns the loaded object
	''' without saving it. The seeding blocks alone do not set updated, so an empty store at the
	''' current version gets seeded in memory only.
	''' </summary>
	Public Function UpdateMe() As SolveZoGlobalSettings
		_globalSettings = LoadGlobalSettings()
		' A new store starts from the two languages that the steps below extend (they add the others).
		With _globalSettings.VisitorScreenLanguage
			' The two language objects go into the list in the order Swedish, English. The list is
			' seeded only when it is empty, so a store that already has languages keeps them
			' unchanged.
			If .LanguageList.Count = 0 Then .LanguageList.AddRange({.AddMissingLanguage(VisitorScreenLanguageSettings.LANGID_SWE), .AddMissingLanguage(VisitorScreenLanguageSettings.LANGID_ENG)})
		End With
		' It starts from the default badge layout too, which step 10 makes the standard badge's.
		If _globalSettings.GlobalVersion = 0 AndAlso _globalSettings.BatchPrintSettings.ControlInfoList.Count = 0 Then
			' The object initializer sets these texts before LoadDeafult runs on the next line.
			Dim layout As New SolveZo.BusinessObjects.BatchPrintSettingsDefault With {.TextFieldVistorText = "Visitor", .LabelVistorNameText = "Visitor name",
				.TextFieldCompanyText = "Company", .LabelVistorCompanyText = "Visitor company", .TextFieldHostText = "Host", .LabelVistorHostNameText = "Host name", .DateText = "Date"}
			layout.LoadDeafult()
			_globalSettings.BatchPrintSettings.ControlInfoList.AddRange(layout.ControlInfoList)
		End If

		' Becomes True when at least one step runs, which triggers the single save at the end.
		Dim updated As Boolean = False

		' The checks must stay in ascending order, because each step raises GlobalVersion and the
		' later checks compare against the raised value. For example, a store at version 9 skips
		' steps 4 and 7 and runs step 10, then step 11 and every later step. A store at version
		' 132 or above runs nothing.
		If _globalSettings.GlobalVersion < 4 Then
			Me.UpgradeGlobalVersion4()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 7 Then
			Me.UpgradeGlobalVersion7()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 10 Then
			Me.UpgradeGlobalVersion10()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 11 Then
			Me.UpgradeGlobalVersion11()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 12 Then
			Me.UpgradeGlobalVersion12()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 13 Then
			Me.UpgradeGlobalVersion13()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 14 Then
			Me.UpgradeGlobalVersion14()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 15 Then
			Me.UpgradeGlobalVersion15()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 16 Then
			Me.UpgradeGlobalVersion16()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 17 Then
			Me.UpgradeGlobalVersion17()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 18 Then
			Me.UpgradeGlobalVersion18()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 19 Then
			Me.UpgradeGlobalVersion19()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 20 Then
			Me.UpgradeGlobalVersion20()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 21 Then
			Me.UpgradeGlobalVersion21()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 22 Then
			Me.UpgradeGlobalVersion22()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 23 Then
			Me.UpgradeGlobalVersion23()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 24 Then
			Me.UpgradeGlobalVersion24()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 25 Then
			Me.UpgradeGlobalVersion25()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 26 Then
			Me.UpgradeGlobalVersion26()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 27 Then
			Me.UpgradeGlobalVersion27()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 28 Then
			Me.UpgradeGlobalVersion28()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 29 Then
			Me.UpgradeGlobalVersion29()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 30 Then
			Me.UpgradeGlobalVersion30()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 31 Then
			Me.UpgradeGlobalVersion31()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 32 Then
			Me.UpgradeGlobalVersion32()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 33 Then
			Me.UpgradeGlobalVersion33()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 34 Then
			Me.UpgradeGlobalVersion34()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 35 Then
			Me.UpgradeGlobalVersion35()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 36 Then
			Me.UpgradeGlobalVersion36()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 37 Then
			Me.UpgradeGlobalVersion37()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 38 Then
			Me.UpgradeGlobalVersion38()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 39 Then
			Me.UpgradeGlobalVersion39()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 40 Then
			Me.UpgradeGlobalVersion40()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 41 Then
			Me.UpgradeGlobalVersion41()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 42 Then
			Me.UpgradeGlobalVersion42()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 43 Then
			Me.UpgradeGlobalVersion43()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 44 Then
			Me.UpgradeGlobalVersion44()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 45 Then
			Me.UpgradeGlobalVersion45()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 46 Then
			Me.UpgradeGlobalVersion46()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 47 Then
			Me.UpgradeGlobalVersion47()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 48 Then
			Me.UpgradeGlobalVersion48()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 49 Then
			Me.UpgradeGlobalVersion49()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 50 Then
			Me.UpgradeGlobalVersion50()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 51 Then
			Me.UpgradeGlobalVersion51()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 52 Then
			Me.UpgradeGlobalVersion52()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 53 Then
			Me.UpgradeGlobalVersion53()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 54 Then
			Me.UpgradeGlobalVersion54()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 55 Then
			Me.UpgradeGlobalVersion55()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 56 Then
			Me.UpgradeGlobalVersion56()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 57 Then
			Me.UpgradeGlobalVersion57()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 58 Then
			Me.UpgradeGlobalVersion58()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 59 Then
			Me.UpgradeGlobalVersion59()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 60 Then
			Me.UpgradeGlobalVersion60()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 61 Then
			Me.UpgradeGlobalVersion61()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 62 Then
			Me.UpgradeGlobalVersion62()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 63 Then
			Me.UpgradeGlobalVersion63()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 64 Then
			Me.UpgradeGlobalVersion64()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 65 Then
			Me.UpgradeGlobalVersion65()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 66 Then
			Me.UpgradeGlobalVersion66()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 67 Then
			Me.UpgradeGlobalVersion67()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 68 Then
			Me.UpgradeGlobalVersion68()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 69 Then
			Me.UpgradeGlobalVersion69()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 70 Then
			Me.UpgradeGlobalVersion70()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 71 Then
			Me.UpgradeGlobalVersion71()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 72 Then
			Me.UpgradeGlobalVersion72()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 73 Then
			Me.UpgradeGlobalVersion73()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 74 Then
			Me.UpgradeGlobalVersion74()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 75 Then
			Me.UpgradeGlobalVersion75()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 76 Then
			Me.UpgradeGlobalVersion76()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 77 Then
			Me.UpgradeGlobalVersion77()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 78 Then
			Me.UpgradeGlobalVersion78()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 79 Then
			Me.UpgradeGlobalVersion79()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 80 Then
			Me.UpgradeGlobalVersion80()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 81 Then
			Me.UpgradeGlobalVersion81()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 82 Then
			Me.UpgradeGlobalVersion82()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 83 Then
			Me.UpgradeGlobalVersion83()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 84 Then
			Me.UpgradeGlobalVersion84()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 85 Then
			Me.UpgradeGlobalVersion85()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 86 Then
			Me.UpgradeGlobalVersion86()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 87 Then
			Me.UpgradeGlobalVersion87()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 88 Then
			Me.UpgradeGlobalVersion88()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 89 Then
			Me.UpgradeGlobalVersion89()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 90 Then
			Me.UpgradeGlobalVersion90()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 91 Then
			Me.UpgradeGlobalVersion91()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 92 Then
			Me.UpgradeGlobalVersion92()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 93 Then
			Me.UpgradeGlobalVersion93()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 94 Then
			Me.UpgradeGlobalVersion94()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 95 Then
			Me.UpgradeGlobalVersion95()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 96 Then
			Me.UpgradeGlobalVersion96()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 97 Then
			Me.UpgradeGlobalVersion97()
			updated = True
		End If

		' The numbers jump here and at 107, 109, 116 and 121. A store anywhere from 97 to 102
		' comes straight to this step, and stores at 106, 108, 115 or 120 likewise go to the next
		' listed step.
		If _globalSettings.GlobalVersion < 103 Then
			Me.UpgradeGlobalVersion103()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 104 Then
			Me.UpgradeGlobalVersion104()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 105 Then
			Me.UpgradeGlobalVersion105()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 107 Then
			Me.UpgradeGlobalVersion107()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 109 Then
			UpgradeGlobalVersion109()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 110 Then
			Me.UpgradeGlobalVersion110()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 111 Then
			Me.UpgradeGlobalVersion111()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 112 Then
			Me.UpgradeGlobalVersion112()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 113 Then
			Me.UpgradeGlobalVersion113()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 114 Then
			Me.UpgradeGlobalVersion114()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 116 Then
			Me.UpgradeGlobalVersion116()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 117 Then
			UpgradeGlobalVersion117()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 118 Then
			UpgradeGlobalVersion118()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 119 Then
			UpgradeGlobalVersion119()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 121 Then
			UpgradeGlobalVersion121()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 122 Then
			UpgradeGlobalVersion122()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 123 Then
			UpgradeGlobalVersion123()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 124 Then
			UpgradeGlobalVersion124()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 125 Then
			UpgradeGlobalVersion125()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 126 Then
			UpgradeGlobalVersion126()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 127 Then
			UpgradeGlobalVersion127()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 128 Then
			UpgradeGlobalVersion128()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 129 Then
			UpgradeGlobalVersion129()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 130 Then
			UpgradeGlobalVersion130()
			updated = True
		End If

		If _globalSettings.GlobalVersion < 131 Then
			UpgradeGlobalVersion131()
			updated = True
		End If

		' This is the last step. A new step must go after it with a higher number, or the
		' ascending order that the checks rely on is lost.
		If _globalSettings.GlobalVersion < 132 Then
			UpgradeGlobalVersion132()
			updated = True
		End If

		If updated Then
			' The in-memory value is set before the save, so the saved record carries 0. The call
			' on the next line applies the same 0 through
			' BsAsyncUpdateGlobalSettingSyncRowVersion.
			_globalSettings.SyncRowVersion = 0
			Call BsAsyncUpdateGlobalSettingSyncRowVersion.UpdateSyncRowVersion(0)

			Call SaveGlobalSettings(_globalSettings)
		End If

		Return _globalSettings
	End Function


	''' <summary>
	''' Sets the search result cap to 500 and the choose-name text for the Swedish and English
	''' entries. Entries with other IDs are left untouched, and if either ID is absent its text is
	''' not written.
	''' </summary>
	Public Sub UpgradeGlobalVersion4()
		_globalSettings.MaxVisitsToReturnOnSearch = 500

		For Each lang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
			If lang.ID = "_language_id_swe" Then
				lang.SetElementValue("NewVisitorCbItemChooseName", "Välj namn här")
			End If
			If lang.ID = "_language_id_eng" Then
				lang.SetElementValue("NewVisitorCbItemChooseName", "Choose name")
			End If
		Next

		_globalSettings.GlobalVersion = 4
	End Sub

	Private Sub UpgradeGlobalVersion7()

		For Each lang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
			If lang.ID = "_language_id_swe" Then
				lang.SetElementValue("Emergency", "För utrymningslista tryck F11")
			End If
			If lang.ID = "_language_id_eng" Then
				lang.SetElementValue("Emergency", "Emergency list press F11")
			End If
		Next

		' Writes the same choose-name texts as step 4 again. A store that passes through this step
		' therefore loses any edit made to that text after step 4.
		For Each lang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
			If lang.ID = "_language_id_swe" Then
				lang.SetElementValue("NewVisitorCbItemChooseName", "Välj namn här")
			End If
			If lang.ID = "_language_id_eng" Then
				lang.SetElementValue("NewVisitorCbItemChooseName", "Choose name")
			End If
		Next

		_globalSettings.GlobalVersion = 7
	End Sub


	''' <summary>
	''' Moves from one global print setup to a badge list holding two fixed templates, standard and
	''' parking. It also moves the single visitor and parking printer fields of the local settings
	''' into per-badge BadgePrinter entries. The local settings are saved here, before UpdateMe
	''' saves the global settings at the end of its run.
	''' </summary>
	Private Sub UpgradeGlobalVersion10()
		Dim badge As SolveZo.BusinessObjects.Badge = New SolveZo.BusinessObjects.Badge()
		Dim parkingBadge As SolveZo.BusinessObjects.Badge = New SolveZo.BusinessObjects.Badge()

		' The "N" format gives 32 hex digits with no hyphens. The BadgePrinter entries below refer
		' to the badges by these IDs.
		badge.ID = Guid.NewGuid.ToString("N")
		parkingBadge.ID = Guid.NewGuid.ToString("N")

		' Both templates are locked against deletion and editing and are marked as internal
		' templates.
		badge.IsDeletable = False
		parkingBadge.IsDeletable = False

		badge.IsEditable = False
		parkingBadge.IsEditable = False

		badge.IsInternalTemplate = True
		parkingBadge.IsInternalTemplate = True

		' Only the standard badge is made the default. The parking badge keeps whatever IsDefault
		' the Badge constructor gives it.
		badge.IsDefault = True

		' These capture the current print-setting objects, including the layout seeded in
		' UpdateMe. This must happen before both properties are replaced with fresh objects
		' further down.
		badge.BadgePrintSetting = _globalSettings.BatchPrintSettings
		parkingBadge.BadgePrintSetting = _globalSettings.BatchParkingPrintSettings

		badge.BadgeType = SolveZo.BusinessObjects.BatchPrintSettings.BadgeTypes.Badge
		parkingBadge.BadgeType = SolveZo.BusinessObjects.BatchPrintSettings.BadgeTypes.ParkingBadge
		badge.InternalName = "__standard_badge_name"
		parkingBadge.InternalName = "__parking_badge_name"

		' The standard badge shares the very same layout object as the global settings. Setting
		' its printOrientation below therefore also changes _globalSettings.BadgePrintLayout.
		badge.BadgePrintLayout = _globalSettings.BadgePrintLayout
		' The parking badge gets a deep copy, so setting its printOrientation does not overwrite
		' the orientation the standard badge just set on the shared object.
		parkingBadge.BadgePrintLayout = CloneByXml(_globalSettings.BadgePrintLayout)
		badge.BadgePrintLayout.printOrientation = _globalSettings.BatchPrintSettings.printOrientation
		parkingBadge.BadgePrintLayout.printOrientation = _globalSettings.BatchParkingPrintSettings.printOrientation

		' The fonts are read from the shared layout after the orientation change. Only
		' printOrientation was changed, so the fonts are the original ones.
		Dim labelFont As XmlSerializableFont = _globalSettings.BadgePrintLayout.XmlLabelFont
		Dim valueFont As XmlSerializableFont = _globalSettings.BadgePrintLayout.XmlValueFont
		Dim labelFontParking As XmlSerializableFont = _globalSettings.BadgePrintLayout.XmlParkingLabelFont
		Dim valueFontParking As XmlSerializableFont = _globalSettings.BadgePrintLayout.XmlParkingValueFont

		' ControlType is lowercased, so matching ignores case. Label, date and udf controls take
		' the value font's size and style, and textfield controls take the label font's. Controls
		' of any other type keep their size and style.
		For Each coI As ControlInfo In badge.BadgePrintSetting.ControlInfoList
			Dim type As String = coI.ControlType.ToLower()
			If type = "label" OrElse type = "date" OrElse type = "udf" Then
				coI.fontSetting.NewFontSize = valueFont.Size
				coI.fontSetting.NewFontStyle = valueFont.Style
			ElseIf type = "textfield" Then
				coI.fontSetting.NewFontSize = labelFont.Size
				coI.fontSetting.NewFontStyle = labelFont.Style
			End If
			' Centering is only ever turned on here. When IsTextCenter is False, each control
			' keeps the alignment it already had.
			If _globalSettings.BadgePrintLayout.IsTextCenter Then coI.fontSetting.NewTextAllign = Drawing.StringAlignment.Center
			' Every control takes the label font's family, including the ones sized from the value
			' font.
			coI.fontSetting.NewFontName = labelFont.Family
		Next

		' Same mapping for the parking badge, using the parking fonts. IsTextCenter is still read
		' from the shared standard layout.
		For Each coI As ControlInfo In parkingBadge.BadgePrintSetting.ControlInfoList
			Dim type As String = coI.ControlType.ToLower()
			If type = "label" OrElse type = "date" OrElse type = "udf" Then
				coI.fontSetting.NewFontSize = valueFontParking.Size
				coI.fontSetting.NewFontStyle = valueFontParking.Style
			ElseIf type = "textfield" Then
				coI.fontSetting.NewFontSize = labelFontParking.Size
				coI.fontSetting.NewFontStyle = labelFontParking.Style
			End If
			If _globalSettings.BadgePrintLayout.IsTextCenter Then coI.fontSetting.NewTextAllign = Drawing.StringAlignment.Center
			coI.fontSetting.NewFontName = labelFontParking.Family
		Next

		' Hidden, while the standard badge keeps its default visibility.
		parkingBadge.IsVisible = False

		' Any badges already in the list are discarded, so after this step the list holds exactly
		' these two.
		_globalSettings.BadgeList.Clear()
		_globalSettings.BadgeList.Add(badge)
		_globalSettings.BadgeList.Add(parkingBadge)

		' The badges keep the old objects captured above. From here on, the global properties
		' point at empty print settings.
		_globalSettings.BatchParkingPrintSettings = New SolveZo.BusinessObjects.BatchPrintSettings
		_globalSettings.BatchPrintSettings = New SolveZo.BusinessObjects.BatchPrintSettings


		' Loaded here because this is the only step that migrates local data, and it is saved at
		' the end of this method.
		Dim localSettings As SolveZoLocalSettings = LoadLocalSettings()

		Dim visitorBadgePrinter As BadgePrinter = New BadgePrinter
		Dim parkingBadgePrinter As BadgePrinter = New BadgePrinter

		visitorBadgePrinter.BadgeId = badge.ID
		parkingBadgePrinter.BadgeId = parkingBadge.ID

		' Each printer entry copies the matching old per-type fields: the standard fields for the
		' visitor badge and the Parking fields for the parking badge.
		visitorBadgePrinter.BadgePrinterSpecificID = localSettings.BadgePrinterSpecificID
		visitorBadgePrinter.UseBadgePrinting = localSettings.UseBadgePrinting
		visitorBadgePrinter.BadgePrinterUseDefault = localSettings.BadgePrinterUseDefault

		parkingBadgePrinter.BadgePrinterSpecificID = localSettings.BadgePrinterSpecificIDParking
		parkingBadgePrinter.UseBadgePrinting = localSettings.UseBadgePrintingParking
		parkingBadgePrinter.BadgePrinterUseDefault = localSettings.BadgePrinterUseDefaultParking

		' The new entries are appended, so printers already in the list stay.
		localSettings.BadgePrinterList.Add(visitorBadgePrinter)
		localSettings.BadgePrinterList.Add(parkingBadgePrinter)

		localSettings.RemeberLastOptions.UseContactInfo = False
		localSettings.RemeberLastOptions.UsePrintoutOptionVisible = False

		' After being copied into the printer entries, the old fields are cleared so they no
		' longer carry the printer setup.
		localSettings.BadgePrinterSpecificID = Nothing
		localSettings.BadgePrinterUseDefault = False
		localSettings.UseBadgePrinting = False
		localSettings.BadgePrinterSpecificIDParking = Nothing
		localSettings.BadgePrinterUseDefaultParking = False
		localSettings.UseBadgePrintingParking = False

		' The version is set before the local save. The global settings that hold this version are
		' saved only later, by UpdateMe.
		_globalSettings.GlobalVersion = 10

		Call SaveLocalSettings(localSettings)
	End Sub

	''' <summary>
	''' Adds the printing dialog titles for visitor and parking badges, for the Swedish and English
	''' entries only.
	''' </summary>
	Private Sub UpgradeGlobalVersion11()
		For Each lang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
			If lang.ID = "_language_id_swe" Then
				lang.SetElementValue("PrintingBadgeDialogText", "Utskrift av besöksbricka")
			End If
			If lang.ID = "_language_id_eng" Then
				lang.SetElementValue("PrintingBadgeDialogText", "Printing a visitor's badge")
			End If
		Next

		For Each lang As VisitorLanguage In _globalSettings.VisitorScreenLanguage.LanguageList
			If lang.ID = "_language_id_swe" Then
				lang.SetElementValue("PrintingParkingBadgeDialogText", "Utskrift av parkeringsbricka")
			End If
			If lang.ID = "_language_id_eng" Then
				lang.SetElementValue("PrintingParkingBadgeDialogText", "Printing a parking badge")
			End If
		Next

		_globalSettings.GlobalVersion = 11
	End Sub

	''' <summary>
	''' Makes a deep copy by writing the object with XmlSerializer and reading it back. Only members
	''' the serializer writes survive, and anything it skips returns at its default. T comes from
	''' the argument's static type, so a derived runtime type not known to the serializer makes
	''' Serialize throw.
	''' </summary>
	Private Shared Function CloneByXml(Of T)(source As T) As T
		Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(T))
		Using ms As New System.IO.MemoryStream()
			serializer.Serialize(ms, source)
			' The stream is rewound after writing. Without this, Deserialize would start reading
			' at the end of the stream and fail.
			ms.Position = 0
			Return DirectCast(serializer.Deserialize(ms), T)
		End Using
	End Function

End Class
