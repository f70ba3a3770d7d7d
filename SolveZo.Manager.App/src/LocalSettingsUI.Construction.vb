' Sets up the settings page: default values for its private state, a shared provider for the page
' type, and the constructor and Dispose that bracket the page's lifetime. The constructor runs
' InitializeComponent so the designer-built controls exist before any other code touches them.
' Dispose releases the component container, then hands off to the base class.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common
Imports Alnovik.ApplicationFramework
Imports System.Drawing
Imports Camera_NET
Imports System.Windows.Forms
Imports SolveZo.Client.App.UI
Imports System.Collections.Generic
Imports SolveZo.Manager.App.UI.Classes
Imports System.Runtime.InteropServices
Imports SolveZo.DirectoryService
Imports System.DirectoryServices

Partial Public Class LocalSettingsUI
    Inherits SettingsPageBase

    'Required by the Windows Form Designer

#Region "private Fields"

    Private _initialStartUpValue As Boolean = False
    Private _initialValue As Boolean = True
    Private _isChangedBadge As Boolean = False
    Private _CameraChoice As CameraChoice = New CameraChoice
    Private _firstNodeText As String = String.Empty
    Private _locationList As List(Of Location) = New List(Of Location)
    Private _previousScrollPosition As System.Drawing.Point = New System.Drawing.Point(0, 0)
    Private _visitQueuePinChecked As Boolean = True

    Private _addvisitorextrafieldsuigrouptext As String = String.Empty
    Private _addvisitorextrafieldsuiformtext As String = String.Empty
    Private _addvisitorextrafieldsuilabeltext As String = String.Empty
    Private _ChnageLocationName As Boolean = False
    Private _addvisitorextrafieldsuilblvisitorcompanytext As String = String.Empty

    Private _doNotPrintBadge As New Badge
    Private _doNotPrintBadgeSimpleQueue As New Badge

#End Region

    ''' <summary>
    ''' Shared, so one provider exists per application domain no matter how many pages are
    ''' constructed.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of LocalSettingsUI)()

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container may never have been created, hence the null check; disposing is
        ' False on the finalizer path, where managed objects must be left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on every path so the base class always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
