' Maintains the badge templates in the global settings through a drag-and-drop designer. Dropping
' a field from the tree onto the panel creates labels, text boxes or pictures. Each of these
' carries a TagObject in its Tag with its type, data mapping, id and font settings.
' SaveBadgeLayout turns the panel's controls into the selected badge's ControlInfo list, and
' LoadBadgeTemplate turns such a list back into controls; LoadTextSettings then applies the stored
' fonts, colors and alignment. Switching templates writes the canvas into the badge last shown
' before loading the next one. The shared fields control and draggedControl are overwritten by
' every control creation, and the context-menu actions work on that factory's SelectedControl.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports System.Security.Cryptography
Imports System.Collections.Generic
Imports System.Security.AccessControl

Public Class BadgePrintSettingsUI
    Inherits GlobalSettingsPageBase
    Implements Common.PrintBadgeCommand.ICheckinUI

    ''' <summary>
    ''' Factory of the most recently created designer control; every drop, every template load and
    ''' ApplyPicture replace it. Delete, Edit, rotate and the context menu read SelectedControl from
    ''' whatever factory it holds at that moment. Because the field is WithEvents, the Handles
    ''' clause follows each new instance, in addition to the AddHandler calls made for each created
    ''' control.
    ''' </summary>
    Private WithEvents control As IAbstractControlFactory
    ''' <summary>
    ''' The control built by the last drop or the last pass of LoadBadgeTemplate; the Select cases
    ''' assign it and the code after each Select positions, tags and adds it to the panel.
    ''' </summary>
    Dim draggedControl As Control
    ''' <summary>
    ''' Root caption for the field tree, captured in LocalizePage; both tree builders read it, so
    ''' localization has to run before a tree is built for the root to carry the localized caption.
    ''' </summary>
    Dim _firstNodeText As String = String.Empty
    ''' <summary>
    ''' The badge whose layout is currently on the canvas. On a list selection change, the canvas is
    ''' written back into this badge before the newly selected one is loaded, and then this field
    ''' moves to the new badge.
    ''' </summary>
    Dim _prevBadge As Badge = Nothing
    ''' <summary>
    ''' True while ShowSettings fills the page, so the orientation radio handler neither writes into
    ''' a badge nor marks the page dirty during loading.
    ''' </summary>
    Private _initValue As Boolean = True
    ''' <summary>
    ''' Local settings read in ShowSettings; SaveBadgeActiveSettings uses their DefaultBadgeID, and
    ''' that handler is attached only after this field is set.
    ''' </summary>
    Dim _localSettings As SolveZoLocalSettings = Nothing
    Public Shared Provider As New GenericSingletonPageProvider(Of BadgePrintSettingsUI)

    ''' <summary>
    ''' Fills a check-in request with the same fixed sample host, visitor and company that
    ''' btnPreview_Click puts on its sample occasion, and marks the request source as advance.
    ''' </summary>
    Public Overridable Sub PopulateRequest(request As BsApplicationCheckin.CheckinRequest) Implements Common.PrintBadgeCommand.ICheckinUI.PopulateRequest
        request.SourceType = VisitOccasion.SourceType.advance
        request.Host.FullName = "Sample Host"
        request.Visitor.FullName = "Sample Visitor"
        request.Visitor.Company = "Sample Company"
    End Sub

    Protected Overrides Sub LocalizePage(strings As ManagerStringTable)
        With strings
            hdrTop.InfoHeaderText = .BadgePrintSettingsUI_hdrTopInfoHeaderText
            hdrTop.InfoText = .BadgePrintSettingsUI_hdrTopInfoText
            btnSave.Text = .VisitorScreenSettingsUI_btnSave
            btnSaveNClose.Text = .ApplyMacros(.EditADSettingUI_btnSaveNCloase)
            btnCancel.Text = .ButtonCancel
            btnPreview.Text = .ButtonPreview
            lblText.Text = .BadgePrintSettingUI_lblText
            _firstNodeText = .BadgePrintSettingUI_treeFields
            lblVistorBadgeHeader.Text = .BadgePrintSettingsUI_lblVistorBadgeHeader
            lblResetTextSettings.Text = .BadgePrintSettingsUI_lblResetTextSettings
            btnResetTextSetting.Text = .BadgePrintSettingsUI_btnResetTextSetting
            lblTemplate.Text = .BadgePrintSettingUI_lblTemplate
            btnAdd.Text = .BadgePrintSettingUI_btnAdd
            btnEdit.Text = .BadgePrintSettingUI_btnEdit
            btnDelete.Text = .BadgePrintSettingUI_btnDelete
            btnMoveUp.Text = .BadgePrintSettingUI_btnMoveUp
            btnMoveDown.Text = .BadgePrintSettingUI_btnMoveDown
            lblTreeFields.Text = .BadgePrintSettingsUI_lblTreeFields
            ' Every ':' in the reused string is removed, so for example "Orientation:" is shown as
            ' "Orientation".
            lblOrientation.Text = .VisitorScreenSettingsUI_lblOrientation.Replace(":", "")
            rbHorizontal.Text = .VisitorScreenSettingsUI_rbHorizontal
            rbVertical.Text = .VisitorScreenSettingsUI_rbVertical
            EditToolStripMenuItem.Text = .BadgePrintSettingsUI_EditToolStripMenuItem
            DeleteToolStripMenuItem.Text = .BadgePrintSettingsUI_DeleteToolStripMenuItem
            tsmVertical.Text = .BadgePrintSettingsUI_tsmVertical
            tsmLandscape.Text = .BadgePrintSettingsUI_tsmLandscape
            lblVisitorBadgeInfo.Text = .BadgePrintSettingsUI_lblVisitorBadgeInfo
            lblCopyExistingBadge.Text = .BadgePrintSettingsUI_lblCopyExistingBadge
            btnCopy.Text = .BadgePrintSettingsUI_btnCopy
            chkActive.Text = .BadgePrintSettingsUI_chkActivetemplate
        End With
    End Sub


    ''' <summary>
    ''' Re-applies the font, colors and alignment stored in each Label's and TextBox's Tag to the
    ''' control itself; picture controls are skipped. Callers run it after every canvas rebuild
    ''' because LoadBadgeTemplate sets only text, position and size. It ends by clearing IsDirty, so
    ''' a caller that wants the page to stay dirty must set IsDirty after calling it, as
    ''' EditToolStripMenuItem_Click does.
    ''' </summary>
    Private Sub LoadTextSettings()

        For Each ctrl As Control In dropPanel.Controls
            If TypeOf ctrl Is Label Or TypeOf ctrl Is TextBox Then
                ' Every Label and TextBox on the panel needs a TagObject in its Tag: CType throws
                ' for any other Tag type, and a missing Tag gives Nothing here, which fails on the
                ' next line.
                Dim tagObj As TagObject = CType(ctrl.Tag, TagObject)
                With tagObj.controlInfo.fontSetting
                    ctrl.Font = New Font(.NewFontName, .NewFontSize, .NewFontStyle)
                    ' Colors are stored as ARGB integers and converted back with Color.FromArgb.
                    ctrl.ForeColor = Color.FromArgb(.NewFontColor)
                    ctrl.BackColor = Color.FromArgb(.NewBackColorLabel)
                    If TypeOf ctrl Is Label Then
                        ' StringAlignment maps onto the middle row of ContentAlignment, so a
                        ' stored Far becomes MiddleRight and the text is centered vertically. A
                        ' value outside these three cases leaves the label's alignment as it was.
                        Select Case tagObj.controlInfo.fontSetting.NewTextAllign
                            Case StringAlignment.Center
                                CType(ctrl, Label).TextAlign = ContentAlignment.MiddleCenter
                            Case StringAlignment.Near
                                CType(ctrl, Label).TextAlign = ContentAlignment.MiddleLeft
                            Case StringAlignment.Far
                                CType(ctrl, Label).TextAlign = ContentAlignment.MiddleRight
                        End Select
                    End If
                    If TypeOf ctrl Is TextBox Then
                        ' A TextBox has only horizontal alignment, so Near, Center and Far map to
                        ' Left, Center and Right.
                        Select Case tagObj.controlInfo.fontSetting.NewTextAllign
                            Case StringAlignment.Center
                                CType(ctrl, TextBox).TextAlign = HorizontalAlignment.Center
                            Case StringAlignment.Near
                                CType(ctrl, TextBox).TextAlign = HorizontalAlignment.Left
                            Case StringAlignment.Far
                                CType(ctrl, TextBox).TextAlign = HorizontalAlignment.Right
                        End Select
                    End If
                End With
            End If
        Next

        Me.IsDirty = False
    End Sub

    ''' <summary>
    ''' Leaves a picture factory in the shared control field and creates a picture from the badge's
    ''' logo. Both callers then save the canvas and rebuild it, and that rebuild's logo case reads
    ''' the current badge's LogoImage.
    ''' </summary>
    Private Sub ApplyPicture(badge As Badge, control1 As Control)
        control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.PictureCTR)

        control1 = control.CreateContol(badge.BadgePrintLayout.LogoImage)
    End Sub
    ''' <summary>
    ''' Fills the page in a fixed order. LoadTemplate sets the list selection, which runs
    ''' lstPrintOutTemp_SelectedIndexChanged: that loads the chosen badge onto the canvas and
    ''' rebuilds the field tree. LoadTextSettings then clears IsDirty so that loading does not count
    ''' as an edit. On the first call the active check box handler is attached only after the lists
    ''' are filled and _localSettings is set, so the check box changes made while the first badge is
    ''' shown are not written back.
    ''' </summary>
    Protected Overrides Sub ShowSettings()
        _initValue = True
        LoadFieldTree()
        LoadTemplate()
        LoadTextSettings()
        _localSettings = ManagerApplication.Singleton.LocalSettings
        AddHandler chkActive.CheckedChanged, AddressOf SaveBadgeActiveSettings
        _initValue = False
    End Sub

#Region "LoadFields"

    ''' <summary>
    ''' Refills the template list and the copy combo from GlobalSettings.BadgeList in list order.
    ''' Built-in badges are recognised by markers inside InternalName and get a localized
    ''' TemplateName here. ValidateSettings compares TemplateName against the parking and wifi
    ''' strings, so it depends on this renaming having run.
    ''' </summary>
    Private Sub LoadTemplate()
        lstPrintOutTemp.Items.Clear()
        cmbExistingBadge.Items.Clear()
        With ManagerApplication.Singleton
            For Each badge As Badge In Me.GlobalSettings.BadgeList
                If badge.InternalName.Contains("__standard_badge_name") Then
                    badge.TemplateName = .Resources.Strings.BadgePrintSettingsUI_StandardPrintBadge
                End If
                If badge.InternalName.Contains("__parking_badge_name") Then
                    badge.TemplateName = .Resources.Strings.BadgePrintSettingsUI_ParkingPrintBadge
                End If
                If badge.InternalName.Contains("__wifi_badge_name") Then
                    badge.TemplateName = .Resources.Strings.BadgePrintSettingsUI_WifiPrintBadge
                End If
                lstPrintOutTemp.Items.Add(badge)
                cmbExistingBadge.Items.Add(badge)
            Next
            ' Setting SelectedItem raises SelectedIndexChanged, which saves the canvas into
            ' _prevBadge when it is set and then loads the layout of the badge
            ' BadgeHandler.GetDefaultBadge returns.
            lstPrintOutTemp.SelectedItem = BadgeHandler.GetDefaultBadge(GlobalSettings.BadgeList)

            ' The combo displays InternalName, so renaming a template through EditValue does not
            ' change the text shown here.
            cmbExistingBadge.DisplayMember = "InternalName"
            ' Requires at least one badge: on an empty combo, setting index 0 throws
            ' ArgumentOutOfRangeException.
            cmbExistingBadge.SelectedIndex = 0
        End With

    End Sub
    ''' <summary>
    ''' Rebuilds the tree of draggable fields under a single root node. Each child's Tag is a
    ''' TagObject whose controlType picks the control built in dropPanel_DragDrop and whose
    ''' dbColumnMapping goes into the saved layout. The entries come from three sources: the columns
    ''' returned by the BsDragDropColumns service, the active user defined fields, and a fixed set
    ''' of pseudo fields added at the end. The root has no Tag, which is how the drop handler
    ''' recognises and ignores it.
    ''' </summary>
    Private Sub LoadFieldTree()
        treeColumns.Nodes.Clear()
        treeColumns.Nodes.Add(_firstNodeText)

        Dim service As ServiceSession = New ServiceSession()
        Dim serObj As BsDragDropColumns = New BsDragDropColumns()

        ' The column list is read from serObj.Result as soon as this call returns. This method
        ' also runs on every template switch, so the service is called again each time.
        service.ExecuteDataContextService(serObj)

        Dim lstColumns As BadgeColumnSettingsList = serObj.Result
        Dim languageSpecificShort As String = String.Empty

        ' The language code decides the captions. With the Windows language enabled it is the
        ' regional options language, otherwise the configured short name. Both are lower-cased and
        ' trimmed, so for example " SWE" compares equal to "swe".
        If ManagerApplication.Singleton.LocalSettings.LanguageUseWindows = True Then
            languageSpecificShort = ManagerApplication.Singleton.Resources.GetRegionalOptionsLanguage().ToLower().Trim()
        Else
            languageSpecificShort = ManagerApplication.Singleton.LocalSettings.LanguageSpecificShortName.ToLower().Trim()
        End If

        For Each objColumn As DragDropColumn In lstColumns


            Dim tagObj As TagObject = New TagObject()
            tagObj.controlType = objColumn.Type
            tagObj.dbColumnMapping = objColumn.DBColumnMapping

            ' Only the caption depends on the language; the node key stays DisplayName, so for
            ' "swe" the text is SwedishDisplayName while the key is unchanged.
            If languageSpecificShort = "swe" Then
                treeColumns.Nodes(0).Nodes.Add(objColumn.DisplayName, objColumn.SwedishDisplayName).Tag = tagObj

            Else
                treeColumns.Nodes(0).Nodes.Add(objColumn.DisplayName, objColumn.DisplayName).Tag = tagObj
            End If

        Next

        'user defined fields  adding

        Dim lst As List(Of UserDefinedField) = GlobalSettings.UserDefinedFields.GetAllActiveFields()

        For Each field As UserDefinedField In lst
            Dim tagObj As New TagObject()
            ' User defined fields are told apart by the "UDF" type and carry the field's ID as
            ' their mapping, which later becomes part of the UDF_Label_ and UDF_Value_ control
            ' ids.
            tagObj.controlType = "UDF"
            tagObj.dbColumnMapping = field.ID
            treeColumns.Nodes(0).Nodes.Add(field.Name, field.Name).Tag = tagObj
        Next

        Dim commun As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        ' The pseudo fields from here on have no database column and use an empty mapping; their
        ' controlType alone selects what the drop handler creates.
        Dim textFieldTag As New TagObject()
        textFieldTag.controlType = "TextField"
        textFieldTag.dbColumnMapping = String.Empty

        treeColumns.Nodes(0).Nodes.Add(commun.BadgePrintSettingUI_TextField, commun.BadgePrintSettingUI_TextField).Tag = textFieldTag

        Dim dateTag As New TagObject()
        dateTag.controlType = "Date"
        dateTag.dbColumnMapping = String.Empty
        treeColumns.Nodes(0).Nodes.Add(commun.BadgePrintSettingUI_Date, commun.BadgePrintSettingUI_Date).Tag = dateTag

        Dim validDateTag As New TagObject()
        validDateTag.controlType = "ValidDate"
        validDateTag.dbColumnMapping = String.Empty
        treeColumns.Nodes(0).Nodes.Add(commun.BadgePrintSettingUI_validDate, commun.BadgePrintSettingUI_validDate).Tag = validDateTag

        Dim wifiUserNameTag As New TagObject()
        wifiUserNameTag.controlType = "wifiusername"
        wifiUserNameTag.dbColumnMapping = String.Empty
        treeColumns.Nodes(0).Nodes.Add(commun.BadgePrintSettingUI_wifiUserName, commun.BadgePrintSettingUI_wifiUserName).Tag = wifiUserNameTag

        Dim wifiPasswordTag As New TagObject()
        wifiPasswordTag.controlType = "wifipassword"
        wifiPasswordTag.dbColumnMapping = String.Empty
        treeColumns.Nodes(0).Nodes.Add(commun.BadgePrintSettingUI_wifiPassword, commun.BadgePrintSettingUI_wifiPassword).Tag = wifiPasswordTag

        Dim barcodeTag As New TagObject()
        barcodeTag.controlType = "barcode"
        barcodeTag.dbColumnMapping = String.Empty
        treeColumns.Nodes(0).Nodes.Add(commun.BadgePrintSettingUI_Barcode, commun.BadgePrintSettingUI_Barcode).Tag = barcodeTag

        Dim QRbarcodeTag As New TagObject()
        QRbarcodeTag.controlType = "qrcode"
        QRbarcodeTag.dbColumnMapping = String.Empty
        ' Added by text only, so this node has no key and its caption is the literal "QR Code" in
        ' every language.
        treeColumns.Nodes(0).Nodes.Add("QR Code").Tag = QRbarcodeTag

        Dim visitorBarcodeTag As New TagObject()
        visitorBarcodeTag.controlType = "visitorbarcode"
        visitorBarcodeTag.dbColumnMapping = String.Empty
        treeColumns.Nodes(0).Nodes.Add(commun.BadgePrintSettingUI_VisitorBarcode, commun.BadgePrintSettingUI_VisitorBarcode).Tag = visitorBarcodeTag


        Dim extCodeTag As New TagObject()
        extCodeTag.controlType = "extcode"
        extCodeTag.dbColumnMapping = String.Empty
        treeColumns.Nodes(0).Nodes.Add(commun.VisitOccasionListUI_lvwOccasionsVisitorEXTCodeCol, commun.VisitOccasionListUI_lvwOccasionsVisitorEXTCodeCol).Tag = extCodeTag
        Dim lineObj As New TagObject()
        lineObj.controlType = "line"
        lineObj.dbColumnMapping = ""
        ' Key "line" and caption "Line"; dropping it creates a picture showing the line resource
        ' image.
        treeColumns.Nodes(0).Nodes.Add("line", "Line").Tag = lineObj

        Dim citizenshipObj As New TagObject()
        ' These fields use the generic "label" type with a dotted table.column mapping. Dropping
        ' one creates a label captioned with the node text, so only the mapping tells them apart
        ' in the saved layout.
        citizenshipObj.controlType = "label"
        citizenshipObj.dbColumnMapping = "visitor.citizenship"
        treeColumns.Nodes(0).Nodes.Add(commun.VisitOccasionListUI_lvwOccasionsVisitorCitizenshipCol, commun.VisitOccasionListUI_lvwOccasionsVisitorCitizenshipCol).Tag = citizenshipObj

        Dim carRegistrationNoVisitorObj As New TagObject()
        carRegistrationNoVisitorObj.controlType = "label"
        carRegistrationNoVisitorObj.dbColumnMapping = "visitor.carregistrationno"
        treeColumns.Nodes(0).Nodes.Add(commun.VisitOccasionListUI_lvwOccasionsVisitorCarRegistrationNoCol, commun.VisitOccasionListUI_lvwOccasionsVisitorCarRegistrationNoCol).Tag = carRegistrationNoVisitorObj

        Dim carRegistrationNoHostObj As New TagObject()
        carRegistrationNoHostObj.controlType = "label"
        carRegistrationNoHostObj.dbColumnMapping = "host.carregistrationno"
        treeColumns.Nodes(0).Nodes.Add(commun.VisitOccasionListUI_lvwOccasionsHostCarRegistrationNoCol, commun.VisitOccasionListUI_lvwOccasionsHostCarRegistrationNoCol).Tag = carRegistrationNoHostObj

        Dim RCOPinNumberObj As New TagObject()
        RCOPinNumberObj.controlType = "label"
        RCOPinNumberObj.dbColumnMapping = "visitoccasion.visitorrcopinnumber"
        treeColumns.Nodes(0).Nodes.Add(commun.VisitOccasionListUI_lvwOccasionsRCOPinNumberCol, commun.VisitOccasionListUI_lvwOccasionsRCOPinNumberCol).Tag = RCOPinNumberObj

        Dim accessGroupVisitorIdObj As New TagObject()
        accessGroupVisitorIdObj.controlType = "label"
        accessGroupVisitorIdObj.dbColumnMapping = "visitoccasion.accessgroupvisitorid"
        treeColumns.Nodes(0).Nodes.Add(commun.VisitOccasionListUI_lvwOccasionsAccessGrupVisitorIdCol, commun.VisitOccasionListUI_lvwOccasionsAccessGrupVisitorIdCol).Tag = accessGroupVisitorIdObj

        Dim accessGroupVisitorNameObj As New TagObject()
        accessGroupVisitorNameObj.controlType = "label"
        accessGroupVisitorNameObj.dbColumnMapping = "visitoccasion.accessgroupvisitorname"
        treeColumns.Nodes(0).Nodes.Add(commun.VisitOccasionListUI_lvwOccasionsAccessGrupVisitorNameCol, commun.VisitOccasionListUI_lvwOccasionsAccessGrupVisitorNameCol).Tag = accessGroupVisitorNameObj

        Dim PincodeObj As New TagObject()
        PincodeObj.controlType = "label"
        PincodeObj.dbColumnMapping = "visitoccasion.pincode"
        treeColumns.Nodes(0).Nodes.Add(commun.VisitOccasionListUI_lvwOccasionsPinCodeCol, commun.VisitOccasionListUI_lvwOccasionsPinCodeCol).Tag = PincodeObj

        Dim ParkingticketresponseObj As New TagObject()
        ParkingticketresponseObj.controlType = "label"
        ParkingticketresponseObj.dbColumnMapping = "visitoccasion.parkingticketresponse"
        treeColumns.Nodes(0).Nodes.Add(commun.VisitOccasionListUI_lvwOccasionsParkingTicketResponseCol, commun.VisitOccasionListUI_lvwOccasionsParkingTicketResponseCol).Tag = ParkingticketresponseObj
        ' Sort orders the children by caption, so the order in which they were added above does
        ' not show in the tree.
        treeColumns.Sort()
        treeColumns.ExpandAll()
    End Sub
    ''' <summary>
    ''' Builds the same root-and-children tree as LoadFieldTree but offers only a text field, a line
    ''' and the four visit queue fields, none of which has a database mapping. The drop handler and
    ''' LoadBadgeTemplate both have cases for these visit queue types.
    ''' </summary>
    Private Sub LoadVisitqueueFieldTree()

        treeColumns.Nodes.Clear()
        treeColumns.Nodes.Add(_firstNodeText)


        Dim commun As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Dim textFieldTag As New TagObject()
        textFieldTag.controlType = "TextField"
        textFieldTag.dbColumnMapping = String.Empty

        treeColumns.Nodes(0).Nodes.Add(commun.BadgePrintSettingUI_TextField, commun.BadgePrintSettingUI_TextField).Tag = textFieldTag
        Dim lineObj As New TagObject()
        lineObj.controlType = "line"
        lineObj.dbColumnMapping = ""
        treeColumns.Nodes(0).Nodes.Add("line", "Line").Tag = lineObj

        Dim ArrivalDateTimeTag As New TagObject()
        ArrivalDateTimeTag.controlType = "visitqueuearrivaldatetime"
        ArrivalDateTimeTag.dbColumnMapping = String.Empty
        treeColumns.Nodes(0).Nodes.Add(commun.BadgePrintSettingUI_VisitQueueArrivalDateTime, commun.BadgePrintSettingUI_VisitQueueArrivalDateTime).Tag = ArrivalDateTimeTag

        Dim CategoryTag As New TagObject()
        CategoryTag.controlType = "visitqueuecategory"
        CategoryTag.dbColumnMapping = String.Empty
        treeColumns.Nodes(0).Nodes.Add(commun.BadgePrintSettingUI_VisitQueueCategory, commun.BadgePrintSettingUI_VisitQueueCategory).Tag = CategoryTag

        Dim SubCategoryTag As New TagObject()
        SubCategoryTag.controlType = "visitqueuesubcategory"
        SubCategoryTag.dbColumnMapping = String.Empty
        treeColumns.Nodes(0).Nodes.Add(commun.BadgePrintSettingUI_VisitQueueSubCategory, commun.BadgePrintSettingUI_VisitQueueSubCategory).Tag = SubCategoryTag


        Dim TicketNumberTag As New TagObject()
        TicketNumberTag.controlType = "visitqueueticketnumber"
        TicketNumberTag.dbColumnMapping = String.Empty
        treeColumns.Nodes(0).Nodes.Add(commun.BadgePrintSettingUI_VisitQueueTicketNumber, commun.BadgePrintSettingUI_VisitQueueTicketNumber).Tag = TicketNumberTag

        treeColumns.Sort()
        treeColumns.ExpandAll()
    End Sub
#End Region

    ''' <summary>
    ''' Replaces the canvas with a built-in layout. The defaults object gets localized sample
    ''' captions, LoadDeafult fills its ControlInfoList, and that list is loaded onto the panel as
    ''' if it were a badge's layout. No badge is changed here; the layout reaches the selected badge
    ''' only when SaveBadgeLayout next saves the canvas. The final LoadTextSettings leaves IsDirty
    ''' cleared.
    ''' </summary>
    Private Sub SetDefaultBadge()
        Dim badgePrintSettingsDefault As New BatchPrintSettingsDefault()
        With ManagerApplication.Singleton.Resources.Strings
            badgePrintSettingsDefault.TextFieldVistorText = .BadgePrintSettingsUI_DefaultTextVisitor
            badgePrintSettingsDefault.LabelVistorNameText = .BadgePrintSettingsUI_DefaultTextVistorName
            badgePrintSettingsDefault.TextFieldCompanyText = .BadgePrintSettingsUI_DefaultTextCompany
            badgePrintSettingsDefault.LabelVistorCompanyText = .BadgePrintSettingsUI_DefaultTextVisitorCompany
            badgePrintSettingsDefault.TextFieldHostText = .BadgePrintSettingsUI_DefaultTextHost
            badgePrintSettingsDefault.LabelVistorHostNameText = .BadgePrintSettingsUI_DefaultTextHostName
            badgePrintSettingsDefault.DateText = .BadgePrintSettingUI_Date

        End With
        badgePrintSettingsDefault.LoadDeafult()
        LoadBadgeTemplate(badgePrintSettingsDefault.ControlInfoList, dropPanel)
        LoadTextSettings()
    End Sub

    ''' <summary>
    ''' Rebuilds the badge's ControlInfo list from the panel, replacing its previous entries; on
    ''' this page it is the step that turns canvas edits into badge data. Controls are written in
    ''' the order of the panel's Controls collection, each as a new ControlInfo filled from the
    ''' control's Tag and geometry.
    ''' </summary>
    Private Sub SaveBadgeLayout(badge As Badge)
        If badge Is Nothing Then
            Return
        End If
        badge.BadgePrintSetting.ControlInfoList.Clear()
        For Each ctrl As Control In dropPanel.Controls
            ' A control is kept only if its top-left corner lies within the panel, edges included.
            ' On a horizontal 272x170 panel, a control at (272, 170) is saved, while one dragged
            ' to (280, 10) is left out of the layout. Negative coordinates also pass this test.
            If ctrl.Location.X <= dropPanel.Size.Width And ctrl.Location.Y <= dropPanel.Size.Height Then
                Dim cinfo As New ControlInfo()
                ' Every panel control must carry a TagObject; DirectCast throws for any other Tag
                ' type.
                Dim tagObject As TagObject = DirectCast(ctrl.Tag, TagObject)

                cinfo.DBColumnMapping = tagObject.dbColumnMapping
                cinfo.ControlType = tagObject.controlType
                cinfo.ControlID = tagObject.controlId
                cinfo.fontSetting.NewFontName = tagObject.controlInfo.fontSetting.NewFontName
                cinfo.fontSetting.NewFontSize = tagObject.controlInfo.fontSetting.NewFontSize
                cinfo.fontSetting.NewFontColor = tagObject.controlInfo.fontSetting.NewFontColor
                cinfo.fontSetting.NewBackColorLabel = tagObject.controlInfo.fontSetting.NewBackColorLabel
                cinfo.fontSetting.NewFontStyle = tagObject.controlInfo.fontSetting.NewFontStyle
                cinfo.fontSetting.NewTextAllign = tagObject.controlInfo.fontSetting.NewTextAllign
                ' Only text controls store their text as ControlInput. LoadBadgeTemplate uses it
                ' for plain labels, for text fields and for the " Label" suffix check on UDF
                ' pairs.
                If TypeOf ctrl Is Label Or TypeOf ctrl Is TextBox Then
                    cinfo.ControlInput = ctrl.Text
                    cinfo.ControlWidth = ctrl.Width
                    cinfo.ControlHeight = ctrl.Height
                Else
                    ' Anything that is not a Label or TextBox is taken to be a PictureBox; a
                    ' control of any other type makes this cast throw.
                    Dim pictureBox As PictureBox = DirectCast(ctrl, PictureBox)
                    cinfo.ControlWidth = pictureBox.Width
                    cinfo.ControlHeight = pictureBox.Height
                    pictureBox = Nothing

                End If
                cinfo.ControlPositionX = ctrl.Location.X
                cinfo.ControlPositionY = ctrl.Location.Y
                badge.BadgePrintSetting.ControlInfoList.Add(cinfo)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the badge selected in the template list, or Nothing when no item is selected, as
    ''' right after SynchValueLists refills the list.
    ''' </summary>
    Private Function GetCurrentBadge() As Badge
        If lstPrintOutTemp.SelectedItem IsNot Nothing Then
            Dim prevbadge As Badge = DirectCast(lstPrintOutTemp.SelectedItem, Badge)

            Return prevbadge
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes the canvas into the selected badge and hands the whole GlobalSettings to the
    ''' application. Orientation and active state need no step here because their handlers write
    ''' them into the badge as soon as they change.
    ''' </summary>
    Protected Overrides Sub UpdateSettings()

        Dim badge As Badge = GetCurrentBadge()


        If badge IsNot Nothing Then
            SaveBadgeLayout(badge)
        End If
        Me.IsDirty = False

        ManagerApplication.Singleton.SetNewGlobalSettings(GlobalSettings)
    End Sub

    ''' <summary>
    ''' Passes when at least one badge is active and is not the parking or wifi template, matched by
    ''' localized TemplateName. Example: a list with an inactive standard badge and an active
    ''' parking badge finds no match, so the method shows the validation message and returns False.
    ''' That also stops btnPreview_Click before anything is saved.
    ''' </summary>
    Protected Overrides Function ValidateSettings() As Boolean

        With ManagerApplication.Singleton
            For Each badge As Badge In Me.GlobalSettings.BadgeList
                If badge.IsActive = True AndAlso badge.TemplateName <> .Resources.Strings.BadgePrintSettingsUI_ParkingPrintBadge AndAlso badge.TemplateName <> .Resources.Strings.BadgePrintSettingsUI_WifiPrintBadge Then
                    Return True
                End If
            Next
        End With
        With ManagerApplication.Singleton.Resources
            .ShowMessage(.Strings.BadgePrintSettingUI_ValidationMessageText, .Strings.BadgePrintSettingUI_ValidationHdrText)
        End With
        Return False
    End Function


    ''' <summary>
    ''' Selects the dragged node because dropPanel_DragDrop reads treeColumns.SelectedNode; the node
    ''' text passed as drag data is not used by the drop handler. Only Move is offered, and
    ''' dropPanel_DragOver accepts it.
    ''' </summary>
    Private Sub treeColumns_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles treeColumns.ItemDrag
        Dim selectedNode As TreeNode = DirectCast(e.Item, TreeNode)
        treeColumns.SelectedNode = selectedNode
        If selectedNode IsNot Nothing Then
            dropPanel.DoDragDrop(selectedNode.Text, DragDropEffects.Move)
        End If
    End Sub

    ''' <summary>
    ''' Creates the designer control for the selected tree node at the drop point. Each case fetches
    ''' a factory into the shared control field and builds a label, text box or picture with a
    ''' placeholder caption or a resource image. The code after the Select positions the control,
    ''' gives it a copy of the node's TagObject and its font, adds it to the panel and hooks up
    ''' dirty tracking.
    ''' </summary>
    Private Sub dropPanel_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dropPanel.DragDrop
        ' e.X and e.Y are screen coordinates. PointToClient only shifts by a fixed offset, so
        ' subtracting the panel's Location first gives the same result as subtracting it
        ' afterwards. The point is therefore relative to the panel when the panel's Location is
        ' measured in this page's client area: a page point of (150, 90) with the panel at (100,
        ' 60) gives (50, 30).
        Dim point = Me.PointToClient(New Point(e.X - dropPanel.Location.X, e.Y - dropPanel.Location.Y))
        Dim selectedNode As TreeNode = treeColumns.SelectedNode
        Dim name As String = selectedNode.Text
        Dim objTag As TagObject = DirectCast(selectedNode.Tag, TagObject)
        ' The root node has no Tag, so dropping it adds nothing.
        If objTag Is Nothing Then
            Return
        End If
        ' Types are compared lower-cased, so "UDF" from the tree matches the "udf" case.
        Select Case objTag.controlType.ToLower()
            Case "label"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                ' Generic label fields use the tree caption as their placeholder, so the
                ' ControlInput saved later is in the language that was active when the field was
                ' dropped.
                Dim fieldName As String = selectedNode.Text
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "logo"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.PictureCTR)
                draggedControl = control.CreateContol(GlobalSettings.BadgePrintLayout.LogoImage)
            Case "image"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.PictureCTR)
                draggedControl = control.CreateContol(My.Resources.Resources.photo)
            Case "line"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.PictureCTR)
                draggedControl = control.CreateContol(My.Resources.Resources.line)
            ' A user defined field becomes two labels: a caption label placed 100 pixels left of
            ' the drop point and a value label at the drop point. For a field named "Floor" with
            ' ID 7, this gives "Floor Label" tagged UDF_Label_7 and "Floor Value" tagged
            ' UDF_Value_7.
            Case "udf"
                Dim udfControl As IAbstractControlFactory = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = selectedNode.Text + " Label"
                Dim udfFirstCtrl = udfControl.CreateContol(Convert.ToString(fieldName))
                udfControl.ControlLocation = New Point(point.X - 100, point.Y)
                Dim tagObjectUdf As New TagObject()
                tagObjectUdf.controlId = "UDF_Label_" + objTag.dbColumnMapping
                tagObjectUdf.controlType = "UDF"
                tagObjectUdf.dbColumnMapping = objTag.dbColumnMapping
                ' The caption label gets its own TagObject and is added to the panel here, because
                ' the shared code after the Select handles only draggedControl.
                udfFirstCtrl.Tag = tagObjectUdf
                udfFirstCtrl.ContextMenuStrip = cmsDelete
                dropPanel.Controls.Add(udfFirstCtrl)
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                fieldName = selectedNode.Text + " Value"
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
                ' This sets the id on the tree node's own TagObject. The value label receives it
                ' through CopyTagObject below, and the node keeps the id for the next drop of the
                ' same field.
                objTag.controlId = "UDF_Value_" + objTag.dbColumnMapping
            Case "textfield"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.TextCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_TextField
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
                ' The text box is made 7 pixels taller than the height the factory gives it.
                draggedControl.Height = draggedControl.Height + 7
            Case "date"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_Date
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "datetime"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_Date
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "validdate"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_validDate
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "validdatetime"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_validDate
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "wifipassword"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_wifiPassword
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "extcode"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsVisitorEXTCodeCol
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "wifiusername"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_wifiUserName
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "barcode"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.PictureCTR)
                draggedControl = control.CreateContol(My.Resources.Resources.barcode)
            Case "verticalbarcode"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.PictureCTR)
                draggedControl = control.CreateContol(My.Resources.Resources.barcode)
            Case "visitorbarcode"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.PictureCTR)
                draggedControl = control.CreateContol(My.Resources.Resources.barcode)
            Case "qrcode"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.PictureCTR)
                draggedControl = control.CreateContol(My.Resources.Resources.qrcode)
            Case "visitorcitizenship"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsVisitorCitizenshipCol
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "visitorcarregistrationno"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsVisitorCarRegistrationNoCol
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "hostcarregistrationno"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsHostCarRegistrationNoCol
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "visitorrcopinnumber"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsRCOPinNumberCol
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "accessgroupvisitorid"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsAccessGrupVisitorIdCol
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "accessgroupvisitorname"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsAccessGrupVisitorNameCol
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "pincode"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsPinCodeCol
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "parkingticketresponse"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsParkingTicketResponseCol
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "visitqueueticketnumber"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_VisitQueueTicketNumber
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "visitqueuecategory"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_VisitQueueCategory
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "visitqueuesubcategory"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_VisitQueueSubCategory
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case "visitqueuearrivaldatetime"
                control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                Dim fieldName = ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_VisitQueueArrivalDateTime
                draggedControl = control.CreateContol(Convert.ToString(fieldName))
            Case Else

        End Select
        control.ControlLocation = point
        ' The control gets its own copy of the tree node's TagObject, so controls dropped
        ' from the same node do not share it.
        draggedControl.Tag = CopyTagObject(objTag)
        ' The font is taken from the node's TagObject settings, the same values that the copy just
        ' placed in Tag carries.
        With objTag.controlInfo.fontSetting
            draggedControl.Font = New Font(.NewFontName, .NewFontSize, .NewFontStyle)
        End With
        dropPanel.Controls.Add(draggedControl)
        draggedControl.ContextMenuStrip = cmsDelete
        ' Marks the new control's factory dirty and subscribes to it, so later changes reported by
        ' this factory set IsDirty. The subscription stays with that factory after the field moves
        ' on to the next one.
        control.DataDirty = True
        AddHandler control.NotifyDataDirtyEvent, AddressOf NotifyDataDirty_Handler
    End Sub

    ''' <summary>
    ''' Clears the given panel and recreates the controls described by a ControlInfo list, in list
    ''' order, each at its saved position and size. Tags are rebuilt from the stored data through
    ''' CreateTagObject or an equivalent field-by-field copy. Fonts, colors and alignment are
    ''' applied afterwards by the caller through LoadTextSettings. The control field and
    ''' draggedControl end up holding the last control created.
    ''' </summary>
    Private Sub LoadBadgeTemplate(controlList As List(Of ControlInfo), panel As Panel)
        panel.Controls.Clear()
        For Each ctlInfo As ControlInfo In controlList
            Dim tagObject As New TagObject
            Select Case ctlInfo.ControlType.ToLower()
                ' All these types become labels, and most get their localized placeholder caption
                ' again, so they follow the current UI language rather than the text stored at
                ' save time. Types without a branch below, among them plain "label", "datetime",
                ' "validdate" and "validdatetime", show their saved ControlInput.
                Case "label", "date", "datetime", "validdate", "validdatetime", "wifipassword", "wifiusername", "extcode", "visitorcitizenship", "visitorcarregistrationno", "hostcarregistrationno", "visitqueuearrivaldatetime", "visitqueuecategory", "visitqueuesubcategory", "visitqueueticketnumber"
                    control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                    If ctlInfo.ControlType.ToLower() = "date" Then
                        draggedControl = control.CreateContol(ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_Date)
                    ElseIf ctlInfo.ControlType.ToLower() = "wifipassword" Then
                        draggedControl = control.CreateContol(ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_wifiPassword)
                    ElseIf ctlInfo.ControlType.ToLower() = "wifiusername" Then
                        draggedControl = control.CreateContol(ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_wifiUserName)
                    ElseIf ctlInfo.ControlType.ToLower() = "extcode" Then
                        draggedControl = control.CreateContol(ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsVisitorEXTCodeCol)
                    ElseIf ctlInfo.ControlType.ToLower() = "visitorcitizenship" Then
                        draggedControl = control.CreateContol(ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsVisitorCitizenshipCol)
                    ElseIf ctlInfo.ControlType.ToLower() = "visitorcarregistrationno" Then
                        draggedControl = control.CreateContol(ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsVisitorCarRegistrationNoCol)
                    ElseIf ctlInfo.ControlType.ToLower() = "visitorrcopinnumber" Then
                        draggedControl = control.CreateContol(ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsRCOPinNumberCol)
                    ElseIf ctlInfo.ControlType.ToLower() = "accessgroupvisitorid" Then
                        draggedControl = control.CreateContol(ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsAccessGrupVisitorIdCol)
                    ElseIf ctlInfo.ControlType.ToLower() = "accessgroupvisitorname" Then
                        draggedControl = control.CreateContol(ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsAccessGrupVisitorNameCol)
                    ElseIf ctlInfo.ControlType.ToLower() = "hostcarregistrationno" Then
                        draggedControl = control.CreateContol(ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsHostCarRegistrationNoCol)
                    ElseIf ctlInfo.ControlType.ToLower() = "pincode" Then
                        draggedControl = control.CreateContol(ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsPinCodeCol)
                    ElseIf ctlInfo.ControlType.ToLower() = "parkingticketresponse" Then
                        draggedControl = control.CreateContol(ManagerApplication.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsParkingTicketResponseCol)
                    ElseIf ctlInfo.ControlType.ToLower() = "visitqueuearrivaldatetime" Then
                        draggedControl = control.CreateContol(ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_VisitQueueArrivalDateTime)
                    ElseIf ctlInfo.ControlType.ToLower() = "visitqueuecategory" Then
                        draggedControl = control.CreateContol(ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_VisitQueueCategory)
                    ElseIf ctlInfo.ControlType.ToLower() = "visitqueuesubcategory" Then
                        draggedControl = control.CreateContol(ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_VisitQueueSubCategory)
                    ElseIf ctlInfo.ControlType.ToLower() = "visitqueueticketnumber" Then
                        draggedControl = control.CreateContol(ManagerApplication.Singleton.Resources.Strings.BadgePrintSettingUI_VisitQueueTicketNumber)
                    Else
                        draggedControl = control.CreateContol(Convert.ToString(ctlInfo.ControlInput))
                    End If
                    draggedControl.Tag = CreateTagObject(ctlInfo)
                Case "logo"
                    control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.PictureCTR)
                    ' The logo shows the selected badge's LogoImage, whichever badge the list came
                    ' from. With no badge selected, GetCurrentBadge returns Nothing and this line
                    ' throws.
                    draggedControl = control.CreateContol(Me.GetCurrentBadge.BadgePrintLayout.LogoImage)
                    draggedControl.Tag = CreateTagObject(ctlInfo)
                Case "image"
                    control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.PictureCTR)
                    draggedControl = control.CreateContol(My.Resources.Resources.photo)
                    draggedControl.Tag = CreateTagObject(ctlInfo)
                Case "line"
                    control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.PictureCTR)
                    draggedControl = control.CreateContol(My.Resources.Resources.line)
                    draggedControl.Tag = CreateTagObject(ctlInfo)
                ' A UDF entry is either a caption label or a value label, decided by whether its
                ' stored text ends in " Label". For mapping 7, "Floor Label" becomes UDF_Label_7
                ' and "Floor Value" becomes UDF_Value_7. The tag is built here instead of through
                ' CreateTagObject because the id is derived from the mapping, not read from
                ' ControlID.
                Case "udf"
                    control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.LabelCTR)
                    Dim tagObjectUdf As New TagObject
                    If ctlInfo.ControlInput IsNot Nothing AndAlso ctlInfo.ControlInput.EndsWith(" Label") Then
                        draggedControl = control.CreateContol(Convert.ToString(ctlInfo.ControlInput))
                        tagObjectUdf.controlId = "UDF_Label_" + ctlInfo.DBColumnMapping
                    Else
                        draggedControl = control.CreateContol(Convert.ToString(ctlInfo.ControlInput))
                        tagObjectUdf.controlId = "UDF_Value_" + ctlInfo.DBColumnMapping
                    End If
                    tagObjectUdf.controlType = "UDF"
                    tagObjectUdf.dbColumnMapping = ctlInfo.DBColumnMapping
                    tagObjectUdf.controlInfo.fontSetting.NewFontName = ctlInfo.fontSetting.NewFontName
                    tagObjectUdf.controlInfo.fontSetting.NewFontSize = ctlInfo.fontSetting.NewFontSize
                    tagObjectUdf.controlInfo.fontSetting.NewFontColor = ctlInfo.fontSetting.NewFontColor
                    tagObjectUdf.controlInfo.fontSetting.NewBackColorLabel = ctlInfo.fontSetting.NewBackColorLabel
                    tagObjectUdf.controlInfo.fontSetting.NewFontStyle = ctlInfo.fontSetting.NewFontStyle
                    tagObjectUdf.controlInfo.fontSetting.NewTextAllign = ctlInfo.fontSetting.NewTextAllign
                    control.ControlLocation = New Point(ctlInfo.ControlPositionX - 100, ctlInfo.ControlPositionY)

                    draggedControl.Tag = tagObjectUdf
                    dropPanel.Controls.Add(draggedControl)
                    draggedControl.ContextMenuStrip = cmsDelete
                ' Text fields are created with a fixed "Text Field" caption, added to the panel,
                ' and only then given the saved ControlInput as their text.
                Case "textfield"
                    Dim tagObject1 As New TagObject()
                    tagObject1.controlId = ctlInfo.ControlID
                    tagObject1.controlType = ctlInfo.ControlType
                    tagObject1.dbColumnMapping = ctlInfo.DBColumnMapping
                    tagObject1.controlInfo.fontSetting.NewFontName = ctlInfo.fontSetting.NewFontName
                    tagObject1.controlInfo.fontSetting.NewFontSize = ctlInfo.fontSetting.NewFontSize
                    tagObject1.controlInfo.fontSetting.NewFontColor = ctlInfo.fontSetting.NewFontColor
                    tagObject1.controlInfo.fontSetting.NewBackColorLabel = ctlInfo.fontSetting.NewBackColorLabel
                    tagObject1.controlInfo.fontSetting.NewFontStyle = ctlInfo.fontSetting.NewFontStyle
                    tagObject1.controlInfo.fontSetting.NewTextAllign = ctlInfo.fontSetting.NewTextAllign
                    control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.TextCTR)
                    draggedControl = control.CreateContol(Convert.ToString("Text Field"))
                    dropPanel.Controls.Add(draggedControl)
                    draggedControl.Text = ctlInfo.ControlInput
                    draggedControl.Tag = tagObject1
                Case "barcode"
                    control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.PictureCTR)
                    draggedControl = control.CreateContol(My.Resources.Resources.barcode)
                    draggedControl.Tag = CreateTagObject(ctlInfo)
                ' Rotated barcodes are stored as their own type and loaded with the vertical
                ' barcode image, while "barcode" and "visitorbarcode" use the horizontal image.
                Case "verticalbarcode"
                    control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.PictureCTR)
                    draggedControl = control.CreateContol(My.Resources.Resources.barcode_Vertical)
                    draggedControl.Tag = CreateTagObject(ctlInfo)
                Case "visitorbarcode"
                    control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.PictureCTR)
                    draggedControl = control.CreateContol(My.Resources.Resources.barcode)
                    draggedControl.Tag = CreateTagObject(ctlInfo)
                Case "qrcode"
                    control = ControlFactory.Instance.GetControl(ControlFactory.ControlType.PictureCTR)
                    draggedControl = control.CreateContol(My.Resources.Resources.qrcode)
                    draggedControl.Tag = CreateTagObject(ctlInfo)
                Case Else

            End Select
            ' Position and size come from the saved entry; the size is applied through the factory
            ' that created this control.
            draggedControl.Location = New Point(ctlInfo.ControlPositionX, ctlInfo.ControlPositionY)
            control.ControlSize = New Size(ctlInfo.ControlWidth, ctlInfo.ControlHeight)
            draggedControl.ContextMenuStrip = cmsDelete
            panel.Controls.Add(draggedControl)
            ' Each recreated control's factory is subscribed separately, since the field is
            ' replaced on every pass.
            AddHandler control.NotifyDataDirtyEvent, AddressOf NotifyDataDirty_Handler
        Next

    End Sub

    ''' <summary>
    ''' Builds a fresh TagObject from a saved ControlInfo, copying id, type, mapping and the six
    ''' font settings one by one. It mirrors the copy in SaveBadgeLayout, so a new font setting has
    ''' to be added in both places to survive a save and reload.
    ''' </summary>
    Private Function CreateTagObject(ctrl As ControlInfo) As TagObject
        Dim objTag As New TagObject
        objTag.controlId = ctrl.ControlID
        objTag.controlType = ctrl.ControlType
        objTag.dbColumnMapping = ctrl.DBColumnMapping
        objTag.controlInfo.fontSetting.NewFontName = ctrl.fontSetting.NewFontName
        objTag.controlInfo.fontSetting.NewFontSize = ctrl.fontSetting.NewFontSize
        objTag.controlInfo.fontSetting.NewFontColor = ctrl.fontSetting.NewFontColor
        objTag.controlInfo.fontSetting.NewBackColorLabel = ctrl.fontSetting.NewBackColorLabel
        objTag.controlInfo.fontSetting.NewFontStyle = ctrl.fontSetting.NewFontStyle
        objTag.controlInfo.fontSetting.NewTextAllign = ctrl.fontSetting.NewTextAllign
        Return objTag

    End Function

    ''' <summary>
    ''' Copies a TagObject for a newly dropped control. The font settings come from the nested
    ''' controlInfo via CreateTagObject. Id, type and mapping are then overwritten from the
    ''' TagObject itself, because the tree builders set those three on the TagObject and not on its
    ''' controlInfo.
    ''' </summary>
    Private Function CopyTagObject(source As TagObject) As TagObject
        Dim objTag As TagObject = CreateTagObject(source.controlInfo)
        objTag.controlId = source.controlId
        objTag.controlType = source.controlType
        objTag.dbColumnMapping = source.dbColumnMapping
        Return objTag
    End Function


    Private Sub dropPanel_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dropPanel.DragOver
        ' Reporting Move on every drag-over lets the drop happen; with DragDropEffects.None the
        ' DragDrop event would not be raised.
        e.Effect = DragDropEffects.Move
    End Sub

    ''' <summary>
    ''' Removes whichever control the current factory reports as selected. For a user defined field,
    ''' only that one of its two labels is removed.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        dropPanel.Controls.Remove(control.SelectedControl)
        Me.IsDirty = True
    End Sub

    ''' <summary>
    ''' Runs through the Handles clause for the factory currently in the field, and through
    ''' AddHandler for every factory that created a control.
    ''' </summary>
    Private Sub NotifyDataDirty_Handler(sender As Object, e As EventArgs) Handles control.NotifyDataDirtyEvent
        Me.IsDirty = True
    End Sub

    ''' <summary>
    ''' Previewing first validates, writes the canvas into the badge and saves all settings. It then
    ''' prints the selected badge with a sample occasion whose host, visitor and company match
    ''' PopulateRequest. A failed validation stops it before anything is written.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        If lstPrintOutTemp.SelectedItem IsNot Nothing Then
            If ValidateSettings() Then
                UpdateSettings()
                SaveSettings()
                Dim sampleOccasion As New VisitOccasion()
                sampleOccasion.Host.FullName = "Sample Host"
                sampleOccasion.Visitor.FullName = "Sample Visitor"
                sampleOccasion.Visitor.Company = "Sample Company"
                Dim badge As Badge = DirectCast(lstPrintOutTemp.SelectedItem, Badge)
                ManagerApplication.Singleton.Commands.PrintPriviousBadge.Execute(sender, sampleOccasion, badge, True)
            End If
        End If
    End Sub

    Private Sub btnResetTextSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetTextSetting.Click
        With ManagerApplication.Singleton.Resources
            ' The canvas is replaced with the default layout only after the user answers yes.
            If .ShowQuestionYesNo(.Strings.BadgePrintSettingsUI_DialogContent, .Strings.BadgePrintSettingsUI_DialogHeader) Then
                Me.SetDefaultBadge()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sizes the design panel for the badge orientation: 272x170 for horizontal, 160x272 otherwise.
    ''' The preview button moves relative to the panel's new bottom edge, 5 pixels below it when
    ''' horizontal and 20 pixels above it when vertical. The panel size is also the bound
    ''' SaveBadgeLayout keeps controls within, so after switching to vertical a control at X = 200
    ''' is left out on the next save.
    ''' </summary>
    Private Sub ChangeBadgeEditorDesign(badge As Badge)
        If badge.BadgePrintLayout.printOrientation = PrintOrientation.Horizontal Then
            dropPanel.Size = New Size(272, 170)
            btnPreview.Top = dropPanel.Bottom + 5
            lblVisitorBadgeInfo.Top = dropPanel.Bottom + 5
        Else
            dropPanel.Size = New Size(160, 272)
            btnPreview.Top = dropPanel.Bottom - 20
            lblVisitorBadgeInfo.Top = dropPanel.Bottom + 5
        End If
    End Sub

    ''' <summary>
    ''' Checking a radio raises its CheckedChanged event. Outside ShowSettings, that handler writes
    ''' the orientation into the selected badge and marks the page dirty.
    ''' </summary>
    Private Sub ViewBadgePrintLayOutSettings(badge As Badge)

        If badge Is Nothing Then
            Return
        End If
        If badge.BadgePrintLayout.printOrientation = PrintOrientation.Horizontal Then
            rbHorizontal.Checked = True
        Else
            rbVertical.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Once attached, SaveBadgeActiveSettings runs when this changes the check box and writes the
    ''' value into the selected badge; setting the box to the value it already has raises no event.
    ''' </summary>
    Private Sub ViewBadgePrintActiveSettings(badge As Badge)
        If badge Is Nothing Then
            Return
        End If
        If badge.IsActive Then
            chkActive.Checked = True
        Else
            chkActive.Checked = False
        End If
    End Sub
    Private Sub SaveBadgePrintLayOutSettings(badge As Badge)
        If badge Is Nothing Then
            Return
        End If
        ' Orientation is a two-way choice: unless the horizontal radio is checked, Vertical is
        ' stored.
        If rbHorizontal.Checked Then
            badge.BadgePrintLayout.printOrientation = PrintOrientation.Horizontal
        Else
            badge.BadgePrintLayout.printOrientation = PrintOrientation.Vertical
        End If
    End Sub


    ''' <summary>
    ''' Edit and Delete follow the badge's own rights; the caller must pass a badge that is not
    ''' Nothing.
    ''' </summary>
    Private Sub ApplyRights(badge As Badge)
        btnDelete.Enabled = badge.IsDeletable
        btnEdit.Enabled = badge.IsEditable
    End Sub

    ''' <summary>
    ''' On a template switch, the canvas and orientation are written into the badge that was shown
    ''' before the new badge's layout replaces them; in the reverse order the old badge would
    ''' receive the new badge's layout. Selection changes to no item, as happen while a list is
    ''' cleared and refilled, are ignored.
    ''' </summary>
    Private Sub lstPrintOutTemp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPrintOutTemp.SelectedIndexChanged
        If lstPrintOutTemp.SelectedItem IsNot Nothing Then
            rbHorizontal.Enabled = lstPrintOutTemp.SelectedItems.Count > 0
            rbVertical.Enabled = lstPrintOutTemp.SelectedItems.Count > 0
            If _prevBadge IsNot Nothing Then
                SaveBadgeLayout(_prevBadge)
                SaveBadgePrintLayOutSettings(_prevBadge)
            End If


            Dim badge As Badge = DirectCast(lstPrintOutTemp.SelectedItem, Badge)
            ChangeBadgeEditorDesign(badge)
            ViewBadgePrintLayOutSettings(badge)
            ViewBadgePrintActiveSettings(badge)
            ApplyRights(badge)
            LoadBadgeTemplate(badge.BadgePrintSetting.ControlInfoList, dropPanel)
            LoadTextSettings()
            ' Updated after loading, so the next switch saves the canvas into this badge.
            _prevBadge = badge
            ' The field tree is rebuilt on every switch, which calls the column service again.
            LoadFieldTree()
        End If
    End Sub
    Private Sub btnMoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click
        MoveCurrent(True)
    End Sub

    Private Sub btnMoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveDown.Click
        MoveCurrent(False)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        ' The canvas is saved into the selected badge first, because LoadTemplate and
        ' SynchValueLists below clear and refill the list and drop the selection.
        SaveBadgeLayout(GetCurrentBadge())


        If AddValue(GlobalSettings.BadgeList, False) = True Then
            LoadTemplate()
            SynchValueLists()
        End If
    End Sub

    ''' <summary>
    ''' Asks for a template name; an empty answer adds nothing and returns False. A non-empty name
    ''' creates a Badge with that TemplateName and an ID from a new GUID in "N" format (32 hex
    ''' digits without hyphens), appended to the end of the given list.
    ''' </summary>
    Private Function AddValue(badgetempList As BadgeList, enableSurvey As Boolean) As Boolean
        Dim enableSurvey1 As [Boolean] = False
        With ManagerApplication.Singleton.Resources
            Dim addedValue As [String] = .ShowInputTextDialog(.Strings.BadgePrintSettingsUI_MSGNewTempValue, .Strings.BadgePrintSettingsUI_MSGNewTempAddHeader, enableSurvey, .Strings.UserDefinedFieldSettingsUI_EnableSurvey, enableSurvey1, [String].Empty)

            If addedValue <> [String].Empty Then
                Dim obj As New Badge()
                obj.TemplateName = addedValue
                obj.ID = System.Guid.NewGuid().ToString("N")
                badgetempList.Add(obj)
                Return True
            End If
        End With
        Return False
    End Function

    ''' <summary>
    ''' Refills both lists from BadgeList. Clearing the list box drops its selection, so unless a
    ''' caller reselects an item, as MoveCurrent does, the orientation radios end up disabled.
    ''' </summary>
    Private Sub SynchValueLists()
        SynchValueList(lstPrintOutTemp, GlobalSettings.BadgeList)
        SynchValueList(cmbExistingBadge, GlobalSettings.BadgeList)
        rbHorizontal.Enabled = lstPrintOutTemp.SelectedItems.Count > 0
        rbVertical.Enabled = lstPrintOutTemp.SelectedItems.Count > 0
    End Sub

    Private Sub SynchValueList(combocontrol As System.Windows.Forms.ListBox, badgetempList As BadgeList)
        combocontrol.Items.Clear()
        For Each obj As Badge In badgetempList
            combocontrol.Items.Add(obj)
        Next
    End Sub
    Private Sub SynchValueList(listcontrol As System.Windows.Forms.ComboBox, badgetempList As BadgeList)
        listcontrol.Items.Clear()
        For Each obj As Badge In badgetempList
            listcontrol.Items.Add(obj)
        Next
        ' Leaves the copy combo on its first item; with an empty BadgeList, setting index 0
        ' throws.
        cmbExistingBadge.SelectedIndex = 0
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        EditValue(lstPrintOutTemp)
    End Sub

    ''' <summary>
    ''' Renames the selected template. The dialog is prefilled with the current TemplateName, and an
    ''' empty answer leaves the name unchanged. Only TemplateName changes; ID and InternalName stay
    ''' as they were.
    ''' </summary>
    Private Sub EditValue(lc As System.Windows.Forms.ListBox)
        If lc.SelectedItem Is Nothing Then
            Return
        End If
        With ManagerApplication.Singleton.Resources.Strings
            Dim obj As Badge = DirectCast(lc.SelectedItem, Badge)
            Dim addedValue As [String] = ManagerApplication.Singleton.Resources.ShowInputTextDialog(ManagerApplication.Singleton.Resources.Strings.UserDefinedFieldSettingsUI_MSGNewListValue, ManagerApplication.Singleton.Resources.Strings.UserDefinedFieldSettingsUI_MSGNewEditListValue, False, ManagerApplication.Singleton.Resources.Strings.UserDefinedFieldSettingsUI_EnableSurvey, False, obj.TemplateName)
            If addedValue <> [String].Empty Then
                Dim b As Badge = DirectCast(lc.SelectedItem, Badge)
                b.TemplateName = addedValue
                SynchValueLists()

            End If
        End With

    End Sub


    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DeleteValue(lstPrintOutTemp)
    End Sub

    ''' <summary>
    ''' Deletes only badges marked deletable, without asking for confirmation, and empties the
    ''' canvas before the lists are refilled.
    ''' </summary>
    Private Sub DeleteValue(lc As System.Windows.Forms.ListBox)
        If lc.SelectedItem IsNot Nothing Then
            Dim badge As Badge = DirectCast(lc.SelectedItem, Badge)
            If badge.IsDeletable Then
                GlobalSettings.BadgeList.Remove(badge)
                dropPanel.Controls.Clear()
                SynchValueLists()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves the selected template one place by building a new BadgeList from the list box items.
    ''' The selected badge is skipped at its own position and inserted just before the item above
    ''' it, or just after the item below it. With A, B, C, D: selecting C and moving up gives A, C,
    ''' B, D, and selecting B and moving down gives A, C, B, D too. Nothing happens at the top or
    ''' bottom edge.
    ''' </summary>
    Private Sub MoveCurrent(moveUp As Boolean)
        If lstPrintOutTemp.SelectedItem IsNot Nothing Then
            Dim badge As Badge = DirectCast(lstPrintOutTemp.SelectedItem, Badge)
            Dim idx As Integer = lstPrintOutTemp.SelectedIndex
            If (moveUp = True AndAlso idx = 0) OrElse (moveUp = False AndAlso idx = lstPrintOutTemp.Items.Count - 1) Then
                Return
            End If
            Dim newList As New BadgeList

            For i As Integer = 0 To lstPrintOutTemp.Items.Count - 1
                Dim currentBadge As Badge = DirectCast(lstPrintOutTemp.Items(i), Badge)

                If currentBadge IsNot badge Then
                    If moveUp = True Then

                        If i = idx - 1 Then
                            newList.Add(badge)
                        End If
                        newList.Add(currentBadge)
                    Else
                        newList.Add(currentBadge)
                        If i = idx + 1 Then
                            newList.Add(badge)
                        End If

                    End If
                End If
            Next
            ' The whole list object is replaced, so this new order is what UpdateSettings later
            ' hands over.
            GlobalSettings.BadgeList = newList
            SynchValueLists()
            ' Reselecting runs the selection handler, which saves the canvas into this same badge
            ' and reloads it, so canvas edits survive the move.
            lstPrintOutTemp.SelectedItem = badge
        End If
    End Sub

    ''' <summary>
    ''' Opens an editor for the selected canvas control: text controls go to EditControlUI, and
    ''' pictures whose type contains "logo" go to EditPicture for the current badge. Any open form
    ''' named EditControlUI is closed first, so at most the modal editor opened here stays open.
    ''' </summary>
    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click
        Dim edited As Boolean = False
        For Each frm As Form In Application.OpenForms
            If frm.Name = "EditControlUI" Then
                frm.Close()
                Exit For
            End If
        Next
        For Each ctrl As Control In dropPanel.Controls
            If ctrl Is Me.control.SelectedControl Then
                If TypeOf ctrl Is Label Or TypeOf ctrl Is TextBox Then
                    Using frmEdit As New EditControlUI()
                        If frmEdit.ShowDialog(Me, ctrl) Then
                            ' LoadTextSettings clears IsDirty, so the dirty flag is set only after
                            ' the loop, once all reloading is done.
                            LoadTextSettings()
                            edited = True
                        End If
                    End Using
                    Exit For
                ElseIf TypeOf ctrl Is PictureBox Then

                    Dim tagObj As TagObject = DirectCast(ctrl.Tag, TagObject)
                    If tagObj.controlType.ToLower().Contains("logo") Then
                        Dim frmEdit As New EditPicture()
                        Dim badge As Badge = Me.GetCurrentBadge
                        If frmEdit.ShowDialog(Me, badge) Then
                            ' The canvas is saved into the badge and rebuilt from it, so the logo
                            ' control picks up the badge's new LogoImage through
                            ' LoadBadgeTemplate.
                            SaveBadgeLayout(badge)
                            ApplyPicture(badge, ctrl)
                            LoadBadgeTemplate(badge.BadgePrintSetting.ControlInfoList, dropPanel)
                            LoadTextSettings()
                            edited = True
                        End If
                    End If
                End If
            End If
        Next
        If edited Then Me.IsDirty = True
    End Sub

    ''' <summary>
    ''' Handles both radios. ShowSettings sets _initValue, so loading the page does not write an
    ''' orientation into a badge.
    ''' </summary>
    Private Sub rbVertical_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbVertical.CheckedChanged, rbHorizontal.CheckedChanged
        If _initValue = True Then
            Return
        End If
        SaveBadgePrintLayOutSettings(GetCurrentBadge())
        ChangeBadgeEditorDesign(GetCurrentBadge())
        Me.IsDirty = True
    End Sub

#Region "change Barcode orientation"
    Private Sub tsmLandscape_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmLandscape.Click
        RotateFlipBarcode(True)
    End Sub
    Private Sub tsmVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmVertical.Click
        RotateFlipBarcode(False)
    End Sub

    ''' <summary>
    ''' Rotates the selected barcode picture. Its type is rewritten to "barcode" for landscape or
    ''' "verticalbarcode" otherwise, and its width and height are swapped, so a 200x50 barcode
    ''' becomes 50x200. The canvas is then saved and rebuilt, which reloads the picture with the
    ''' image matching the new type and keeps the swapped size.
    ''' </summary>
    Private Sub RotateFlipBarcode(Optional ByVal isLandscape As Boolean = True)
        Dim rotated As Boolean = False
        For Each ctrl As Control In dropPanel.Controls
            If TypeOf ctrl Is PictureBox Then
                If ctrl Is Me.control.SelectedControl Then
                    Dim tagObj As TagObject = DirectCast(ctrl.Tag, TagObject)
                    ' Contains matches "barcode", "verticalbarcode" and "visitorbarcode".
                    If tagObj.controlType.ToLower().Contains("barcode") Then

                        If isLandscape Then
                            tagObj.controlType = "barcode"
                            Dim height1 As Integer = ctrl.Width
                            Dim width1 As Integer = ctrl.Height
                            ctrl.Width = width1
                            ctrl.Height = height1
                        Else
                            tagObj.controlType = "verticalbarcode"
                            Dim width1 As Integer = ctrl.Width
                            Dim height1 As Integer = ctrl.Height
                            ctrl.Width = height1
                            ctrl.Height = width1
                        End If
                        Dim badge As Badge = Me.GetCurrentBadge
                        SaveBadgeLayout(badge)
                        ApplyPicture(badge, ctrl)
                        LoadBadgeTemplate(badge.BadgePrintSetting.ControlInfoList, dropPanel)
                        LoadTextSettings()
                        rotated = True
                    End If

                End If
            End If
        Next
        If rotated Then Me.IsDirty = True
    End Sub
#End Region
    ''' <summary>
    ''' The two rotate items are hidden first and shown again only when the menu opens on a barcode
    ''' picture, so other controls do not offer rotation.
    ''' </summary>
    Private Sub cmsDelete_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles cmsDelete.Opening
        tsmLandscape.Visible = False
        tsmVertical.Visible = False
        For Each ctrl As Control In dropPanel.Controls
            If ctrl Is Me.control.SelectedControl Then
                If TypeOf ctrl Is PictureBox Then
                    Dim tagObj As TagObject = DirectCast(ctrl.Tag, TagObject)
                    If tagObj.controlType.ToLower().Contains("barcode") Then
                        tsmLandscape.Visible = True
                        tsmVertical.Visible = True
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Loads the chosen badge's layout onto the canvas without touching the selected badge's
    ''' list. The layout lands in the selected badge on the next SaveBadgeLayout (Save, Preview,
    ''' Add or a selection change). SaveBadgeLayout builds new ControlInfo objects, so the two
    ''' badges do not share entries. Showing the source's orientation and active state fires the
    ''' radio and check box handlers, and those write them into the selected badge. Edit and
    ''' Delete keep the selected badge's rights.
    ''' </summary>
    Private Sub btnCopy_Click(sender As System.Object, e As System.EventArgs) Handles btnCopy.Click
        If cmbExistingBadge.SelectedItem IsNot Nothing Then

            Dim badge As Badge = DirectCast(cmbExistingBadge.SelectedItem, Badge)

            ChangeBadgeEditorDesign(badge)
            ViewBadgePrintLayOutSettings(badge)
            ViewBadgePrintActiveSettings(badge)
            If GetCurrentBadge() IsNot Nothing Then
                ApplyRights(GetCurrentBadge())
            End If
            ' LoadBadgeTemplate draws the logo from the selected badge, not from the source, so a
            ' copied layout shows the target's logo.
            LoadBadgeTemplate(badge.BadgePrintSetting.ControlInfoList, dropPanel)
            LoadTextSettings()
        End If
    End Sub
#Region "Active Badge Settings"

    ''' <summary>
    ''' Writes the check box state into the selected badge. The badge whose ID equals DefaultBadgeID
    ''' in local settings cannot be deactivated. Unchecking it shows a message and sets the box back
    ''' to the badge's current IsActive, which raises this handler again; the final assignment then
    ''' writes that same value back. The page is marked dirty in every case, including the refused
    ''' one.
    ''' </summary>
    Private Sub SaveBadgeActiveSettings(sender As Object, e As EventArgs)
        Dim badge As Badge = GetCurrentBadge()
        If badge Is Nothing Then
            Exit Sub
        End If
        If chkActive.Checked = False AndAlso badge.ID = _localSettings.DefaultBadgeID Then
            With ManagerApplication.Singleton.Resources
                .ShowMessage(.Strings.BadgePrintSettingUI_DefaultActiveBadgeValidationMessageText, .Strings.BadgePrintSettingUI_ValidationHdrText)
                chkActive.Checked = badge.IsActive
                IsDirty = True
            End With
        End If
        badge.IsActive = chkActive.Checked
        IsDirty = True
    End Sub
#End Region
End Class
