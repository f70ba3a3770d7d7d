' Fills in the visible captions of the user-defined field settings page from a ManagerStringTable,
' as part of the partial UserDefinedFieldSettingsUI class. The single override runs the base
' page's localization first. It then assigns each header, button, checkbox and label caption on
' this page from the table. Calling it again with a different table relabels the page.
Imports Alnovik.ApplicationFramework
Imports System.Data.OleDb
Imports Alnovik.ApplicationFramework.Forms
Imports Alnovik.ApplicationFramework.Forms.Settings
Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework.WinForms.GuiTools
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports SolveZo.Common.WinForms

Partial Public Class UserDefinedFieldSettingsUI
    Inherits GlobalSettingsPageBase

#Region " Constructors "

    ''' <summary>
    ''' Receives the active string table. The override sets only Text, InfoHeaderText and InfoText
    ''' properties, so checked states, list contents and other control state stay as they are.
    ''' </summary>
    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        ' Base localization runs first, so anything it assigns to these same controls is
        ' overwritten by the assignments below.
        MyBase.LocalizePage(strings)

        With strings
            'Top header with images.
            hdrTop.InfoHeaderText = .UserDefinedFieldSettingsUI_hdrTopInfoHeaderText
            hdrTop.InfoText = .UserDefinedFieldSettingsUI_hdrTopInfoText
            'Buttons
            btnSave.Text = .VisitorScreenSettingsUI_btnSave
            ' Only this caption is passed through ApplyMacros before assignment. Every other
            ' caption is used exactly as the table returns it.
            btnSaveNClose.Text = .ApplyMacros(.EditADSettingUI_btnSaveNCloase)
            btnCancel.Text = .ButtonCancel

            'Left Side
            chkActiveText1.Text = .UserDefinedFieldSettingsUI_chkActiveText1
            chkActiveText2.Text = .UserDefinedFieldSettingsUI_chkActiveText2
            chkActiveText3.Text = .UserDefinedFieldSettingsUI_chkActiveText3

            chkActiveList1.Text = .UserDefinedFieldSettingsUI_chkActiveList1
            chkActiveList2.Text = .UserDefinedFieldSettingsUI_chkActiveList2
            chkActiveList3.Text = .UserDefinedFieldSettingsUI_chkActiveList3

            ' The three free-text fields and the three list fields share one field-name caption.
            ' They likewise share one list-values, add, edit, delete and visibility caption, so
            ' the numbered controls differ by position, not wording.
            lblNameText1.Text = .UserDefinedFieldSettingsUI_lblFieldName
            lblNameText2.Text = .UserDefinedFieldSettingsUI_lblFieldName
            lblNameText3.Text = .UserDefinedFieldSettingsUI_lblFieldName

            lblNameList1.Text = .UserDefinedFieldSettingsUI_lblFieldName
            lblNameList2.Text = .UserDefinedFieldSettingsUI_lblFieldName
            lblNameList3.Text = .UserDefinedFieldSettingsUI_lblFieldName

            lblListValues1.Text = .UserDefinedFieldSettingsUI_lblListValues
            lblListValues2.Text = .UserDefinedFieldSettingsUI_lblListValues
            lblListValues3.Text = .UserDefinedFieldSettingsUI_lblListValues

            btnValueAdd1.Text = .UserDefinedFieldSettingsUI_btnAdd
            btnValueAdd2.Text = .UserDefinedFieldSettingsUI_btnAdd
            btnValueAdd3.Text = .UserDefinedFieldSettingsUI_btnAdd

            btnValueEdit1.Text = .UserDefinedFieldSettingsUI_btnEdit
            btnValueEdit2.Text = .UserDefinedFieldSettingsUI_btnEdit
            btnValueEdit3.Text = .UserDefinedFieldSettingsUI_btnEdit

            btnValueDel1.Text = .UserDefinedFieldSettingsUI_btnDelete
            btnValueDel2.Text = .UserDefinedFieldSettingsUI_btnDelete
            btnValueDel3.Text = .UserDefinedFieldSettingsUI_btnDelete

            ' The page has one move up and one move down button for field order, not a pair per
            ' field.
            btnOrderUp.Text = .UserDefinedFieldSettingsUI_btnMoveUp
            btnOrderDown.Text = .UserDefinedFieldSettingsUI_btnMoveDown

            lblFieldOrder.Text = .UserDefinedFieldSettingsUI_lblFieldOrder

            lnkLanguage.Text = .UserDefinedFieldSettingsUI_lnkLanguage

            lblVisibility1.Text = .UserDefinedFieldSettingsUI_lblVisibility
            lblVisibility2.Text = .UserDefinedFieldSettingsUI_lblVisibility
            lblVisibility3.Text = .UserDefinedFieldSettingsUI_lblVisibility
            lblVisibilityList1.Text = .UserDefinedFieldSettingsUI_lblVisibility
            lblVisibilityList2.Text = .UserDefinedFieldSettingsUI_lblVisibility
            lblVisibilityList3.Text = .UserDefinedFieldSettingsUI_lblVisibility
            'Right Side
            chkRequiredA1.Text = .UserDefinedFieldSettingsUI_chkReguired
            chkRequiredA2.Text = .UserDefinedFieldSettingsUI_chkReguired

            chkRequiredB1.Text = .UserDefinedFieldSettingsUI_chkReguired
            chkRequiredB2.Text = .UserDefinedFieldSettingsUI_chkReguired

            chkRequiredC1.Text = .UserDefinedFieldSettingsUI_chkReguired
            chkRequiredC2.Text = .UserDefinedFieldSettingsUI_chkReguired

            chkClearFieldA1.Text = .UserDefinedFieldSettingsUI_chkClearField
            chkClearFieldB1.Text = .UserDefinedFieldSettingsUI_chkClearField

            chkClearFieldC1.Text = .UserDefinedFieldSettingsUI_chkClearField

            chkClearFieldA2.Text = .UserDefinedFieldSettingsUI_chkClearField
            chkClearFieldB2.Text = .UserDefinedFieldSettingsUI_chkClearField

            chkClearFieldC2.Text = .UserDefinedFieldSettingsUI_chkClearField

            ' This is the last caption set here. A control added to the page needs its own
            ' assignment in this block, or it keeps whatever text it had before this method ran.
            btnVisitorExtraFields.Text = .UserDefinedFieldSettingsUI_btnVisitorExtraFields
        End With
    End Sub

#End Region

End Class
