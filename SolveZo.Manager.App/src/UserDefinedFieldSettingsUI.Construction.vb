Option Explicit On

Imports SolveZo.ApplicationFramework
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Common

Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class UserDefinedFieldSettingsUI
    Inherits GlobalSettingsPageBase

#Region "Public Data Members"

    Public Shared Provider As New GenericSingletonPageProvider(Of UserDefinedFieldSettingsUI)()

#End Region

#Region "Methods"
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


    End Sub

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call, never from the finalizer;
        ' the container is Nothing when the designer created no components.
        If disposing AndAlso Not (components) Is Nothing Then
            components.Dispose()
        End If
        ' The base class is disposed on every path, so its cleanup runs even when there is no
        ' container.
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "Private Data Members"

    ''' <summary>
    ''' Store the order of the User Defined Fields to be applied after saving.
    ''' </summary>
    ''' <remarks></remarks>
    Private _currentOrderList As New List(Of UserDefinedField)

    Private _initiated As Boolean = False

#End Region

End Class ' Class
