''' <summary>
''' Standard strings needed in most applications.
''' </summary>
''' 
Public MustInherit Class CommonStringTable
    Inherits ResourceStringTable

    ''' <summary>
    ''' Every entry starts as String.Empty, so a table whose source lacks an entry shows blank text
    ''' instead of Nothing. Being public and not marked XmlIgnore, each field is handled by
    ''' XmlSerializer under its own field name.
    ''' </summary>
    Public WaitUI_lblPleaseWait As String = String.Empty

    Public ButtonOK As String = String.Empty
    Public ButtonCancel As String = String.Empty
    Public ButtonClose As String = String.Empty
    Public ButtonExit As String = String.Empty
    Public ButtonYes As String = String.Empty
    Public ButtonNo As String = String.Empty
    Public ButtonNext As String = String.Empty
    Public ButtonPrevious As String = String.Empty
    Public ButtonFinish As String = String.Empty
    Public ButtonPreview As String = String.Empty
    Public ButtonStart As String = String.Empty
    Public ButtonExport As String = String.Empty
    Public ButtonSave As String = String.Empty
    Public TextConfirmDelete As String = String.Empty
    Public ExceptionDialogMoreInfo As String = String.Empty
    Public WebCamView_NoVideoSourceSpecified As String = String.Empty
    Public WebCamView_ErrorConnectingToVideoSource As String = String.Empty

    ' messages added for Common Application
    Public CommonApplication_TextProgramErrorHasOccured As String = String.Empty
    Public CommonApplication_WarningText As String = String.Empty
    Public CommonApplication_RecordCountText As String = String.Empty

    'Setup Wizard
    Public ProviderSetupWizard_DialogText As String = String.Empty
    ''' <summary>
    ''' ProviderSetupWizard.PerformAction shows this before creating the database for both the
    ''' CreateNew and DemoConnectToServer actions, then StatusTestConnect before pinging the
    ''' provider, then StatusSaveDetails before saving the provider info, in that order. The
    ''' ConnectToExisting action skips only this first message.
    ''' </summary>
    Public ProviderSetupWizard_StatusCreatingDB As String = String.Empty
    Public ProviderSetupWizard_StatusTestConnect As String = String.Empty
    Public ProviderSetupWizard_StatusSaveDetails As String = String.Empty

    ' Setup Wizard Start Page
    Public SetupWizardStartPage_lblInfo As String = String.Empty
    Public SetupWizardStartPage_Header As String = String.Empty
    Public SetupWizardStartPage_Info As String = String.Empty

    ' Setup Wizard Action Page
    Public SetupWizardActionPage_Header As String = String.Empty
    Public SetupWizardActionPage_Info As String = String.Empty

    Public SetupWizardActionPage_radCreateNew As String = String.Empty
    Public SetupWizardActionPage_radConnectToExisting As String = String.Empty
    Public SetupWizardActionPage_radDemoConnectToServer As String = String.Empty
    Public SetupWizardActionPage_lblCompanyName As String = String.Empty

    ' Setup Wizard Provider Page
    Public SetupWizardProviderPage_Header As String = String.Empty
    Public SetupWizardProviderPage_Info As String = String.Empty

    ' Setup Wizard Progress Page
    Public SetupWizardProgressPage_Header As String = String.Empty
    Public SetupWizardProgressPage_Info As String = String.Empty

    ' Setup Wizard Finish Page
    Public SetupWizardFinishPage_Header As String = String.Empty
    Public SetupWizardFinishPage_Info As String = String.Empty

    ''' <summary>
    ''' Keep these field names exactly as they are written. Renaming one changes the element name
    ''' XmlSerializer matches, and that entry would then fall back to an empty string.
    ''' </summary>
    Public LocalSettingsUI_RCOsetting_TestConncetionSuccess As String = String.Empty
    Public LocalSettingsUI_RCOsetting_TestConncetionWaring As String = String.Empty
    Public LocalSettingsUI_Relaysetting_DeleteWaring As String = String.Empty

    ''' <summary>
    ''' The name of the application.
    ''' </summary>
    ''' 
    Public MustOverride ReadOnly Property ApplicationName() As String

End Class
