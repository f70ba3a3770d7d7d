' Builds and tears down a localizable Windows Forms form: the constructor runs
' InitializeComponent, and Dispose frees the components container before the base form disposes
' itself.
Partial Public Class VisitInfoUI
    Inherits System.Windows.Forms.Form
    Implements Alnovik.ApplicationFramework.ILocalizable

#Region "Private fields"

    ''' <summary> private variables </summary>
    Private _detailsVisible As Boolean = True
    Private _surveyHistoryVisible As Boolean = True
    Private _picVisitorChange As Boolean = False
    Private isEditable As Boolean = False
    Private LastListBoxBool As Boolean = False
    Private LastListBox As String = String.Empty
    Private MiddelListBox As String = String.Empty
    Private FirstListBox As String = String.Empty
    Private VisitorBadgeId As String = String.Empty
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Skipped during finalization, when disposing is False, and when no components container
        ' exists.
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class
