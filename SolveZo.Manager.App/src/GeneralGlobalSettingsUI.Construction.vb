Imports SolveZo.BusinessObjects

Partial Public Class GeneralGlobalSettingsUI
    Inherits GlobalSettingsPageBase

    ''' <summary>
    ''' This is a Shared field, so every caller that goes through Provider uses the same provider
    ''' object.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of GeneralGlobalSettingsUI)

    Private _initialValue As Boolean = False
    Private _SyncPcNameList As New List(Of String)

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub


    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer adds no components, and managed objects are
        ' released only when disposing is True, never from a finalizer call.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

End Class
