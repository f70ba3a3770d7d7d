Imports System.ComponentModel
Imports Alnovik.ApplicationFramework
Imports SolveZo.Common

Partial Class VisitorBaseUI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declares the visitor form's controls as fields: buttons, labels, panels, user-defined-field
    ''' inputs, camera components, a timer and a background worker. Each is Friend WithEvents, so
    ''' code in the same assembly can reach it, and methods of this class can handle its events with
    ''' Handles clauses. Assigning a new object to one of these fields moves those handlers from the
    ''' old object to the new one, and a field left as Nothing raises no events.
    ''' </summary>
    Friend WithEvents btnAccept As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' This is a plain Label rather than a LinkLabel, so handlers get only Label events such as
    ''' Click, not LinkClicked.
    ''' </summary>
    Friend WithEvents lnkClose As System.Windows.Forms.Label
    Friend WithEvents pnlBack As Alnovik.ApplicationFramework.VisualPanel.DoubleBufferedPanel
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can change these
    ''' controls directly without Invoke.
    ''' </summary>
    Friend WithEvents tmrClearForm As System.Windows.Forms.Timer
    Friend WithEvents pnlUDF As System.Windows.Forms.Panel
    Friend WithEvents pnlUDFColumn1 As System.Windows.Forms.Panel
    Friend WithEvents udfValueC As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents udfValueB As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents udfValueA As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents lblUdfC As System.Windows.Forms.Label
    Friend WithEvents lblUdfB As System.Windows.Forms.Label
    Friend WithEvents lblUdfA As System.Windows.Forms.Label
    Friend WithEvents udfValueF As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents udfValueE As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents udfValueD As SolveZo.Common.UserDefinedFieldControl
    Friend WithEvents lblUdfF As System.Windows.Forms.Label
    Friend WithEvents lblUdfE As System.Windows.Forms.Label
    Friend WithEvents lblUdfD As System.Windows.Forms.Label
    Friend WithEvents cbPrebookedVisitors As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrebookedVisitors As System.Windows.Forms.Label
    Friend WithEvents lblSelvera As System.Windows.Forms.Label
    Friend WithEvents camDirectShow As Alnovik.ApplicationFramework.WebCamDirectShow
    Friend WithEvents camView As Alnovik.ApplicationFramework.WebCamView2
    Friend WithEvents lblEmergency As System.Windows.Forms.Label
    Friend WithEvents lblHostImageSuggestion As System.Windows.Forms.Label
    ''' <summary>
    ''' DoWork runs on a thread-pool thread and must not touch these controls. ProgressChanged and
    ''' RunWorkerCompleted return to the UI thread when the worker is started from it.
    ''' </summary>
    Friend WithEvents bwLicenceCheck As System.ComponentModel.BackgroundWorker
    Friend WithEvents camSelected As Camera_NET.CameraControl
    Friend WithEvents txtVisitorName As SolveZo.Common.VisitorNameTextBoxDT
    ''' <summary>
    ''' Although it has a combo-box prefix, this field is a UserDefinedFieldControl, the same type
    ''' as the udf fields, so it has that type's members rather than ComboBox's.
    ''' </summary>
    Friend WithEvents cmbHost As UserDefinedFieldControl
    Friend WithEvents txtHostName As Common.HostNameTextboxDT
    Friend WithEvents lblHost As System.Windows.Forms.Label
    Friend WithEvents lblVisitorName As System.Windows.Forms.Label
    Friend WithEvents lblVisitorCompany As System.Windows.Forms.Label
    Friend WithEvents txtVisitorCompany As Alnovik.ApplicationFramework.AutoCompleteTextBox
    Friend WithEvents lblVisitorLocation As System.Windows.Forms.Label
    Friend WithEvents lblVisitorDepartment As System.Windows.Forms.Label
    Friend WithEvents lblVisitorDescription As System.Windows.Forms.Label
    Friend WithEvents lblVisitorEmail As System.Windows.Forms.Label
    Friend WithEvents lblVisitorCellPhone As System.Windows.Forms.Label
    Friend WithEvents lblVisitorTelephone As System.Windows.Forms.Label
    Friend WithEvents udfVisitorTelephone As UserDefinedFieldControl
    Friend WithEvents udfVisitorLocation As UserDefinedFieldControl
    Friend WithEvents udfVisitorDepartment As UserDefinedFieldControl
End Class
