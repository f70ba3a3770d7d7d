' Creates the user control through InitializeComponent, releases its designer components on
' disposal, and holds a list of locations and a relative sign-in path.
Partial Public Class KioskLocation
    Inherits System.Windows.Forms.UserControl
    Implements Alnovik.ApplicationFramework.ILocalizable

#Region "Fields"
    Private _locationList As New List(Of SolveZo.BusinessObjects.Location)
    Private _websigninurl As String = "/Home/KioskHome?lid="
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only when disposing is True, not on the finalizer
            ' path.
            If disposing AndAlso components IsNot Nothing Then components.Dispose()
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
