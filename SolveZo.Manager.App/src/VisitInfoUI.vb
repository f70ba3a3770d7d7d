' Partial Windows Forms window, localizable through ILocalizable, that keeps a visit occasion and
' the global settings as private state.
Imports Alnovik.ApplicationFramework
Imports SolveZo.Common
Imports System.Drawing.Printing
Imports SolveZo.ChatSMS


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class VisitInfoUI
    Inherits System.Windows.Forms.Form
    Implements ILocalizable

    ''' <summary>
    ''' Designer-managed container for the form's non-visual components.
    ''' </summary>
    Private components As System.ComponentModel.IContainer


#Region "Properties"

    Dim _visitoccasion As SolveZo.BusinessObjects.VisitOccasion
    Dim _globalSettings As SolveZo.BusinessObjects.SolveZoGlobalSettings

#End Region

End Class
