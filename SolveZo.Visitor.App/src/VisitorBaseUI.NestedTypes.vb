' Defines two nested data holders for the form: a visit record whose fields callers fill in after
' construction, and a plain pairing of a button with a picture box.
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports System.Threading
Imports SolveZo.BusinessObjects.VisitOccasion


Partial Public Class VisitorBaseUI
    Inherits System.Windows.Forms.Form


#Region "Nested Types"

    Private Class VisitOccassionInfo
        Public Sub New(ByVal occassionID As Long)
            Me.VisitOccassionID = occassionID
        End Sub

        ''' <summary>
        ''' Joins name and company, so "Ann Lee" at "Acme" gives "Ann Lee (Acme)"; with unset fields
        ''' the result is " ()".
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.VisitorFullName & " (" & Me.VisitorCompany & ")"
        End Function

        Public VisitOccassionID As Long = 0
        Public VistorID As Long = 0
        Public VisitorFullName As String = String.Empty
        Public VisitorCompany As String = String.Empty
        Public HostID As Long = 0
        Public HostFullName As String = String.Empty
        Public VisitorCellPhone As String = String.Empty
        Public VisitorPhone As String = String.Empty
        Public VisitorEmail As String = String.Empty
        Public VisitorDescription As String = String.Empty
        Public VisitorDepartment As String = String.Empty
        Public VisitorLocation As String = String.Empty
        Public VisitorCitizenship As String = String.Empty
        Public VisitorCarRegistrationNo As String = String.Empty
        ''' <summary>
        ''' Each instance creates its own values and dates here, so records never share these
        ''' objects.
        ''' </summary>
        Public udfValuesPrebook As New BusinessObjects.VisitOccasion.UserDefinedFieldValues
        Public VisitorPreBookedTime As New NullableDate()
        Public VisitorvalidToTime As New NullableDate()
        Public AccessGroupVisitorId As Integer = 0
        ''' <summary>
        ''' Until a group is assigned, id 0 goes with the label "No Access".
        ''' </summary>
        Public AccessGroupVisitorName As String = "No Access"
        Public LocationId As Long = 0
    End Class
    ''' <summary>
    ''' Holds references only and creates neither control, so both fields stay Nothing until a
    ''' caller sets them.
    ''' </summary>
    Public Class BackClearTag

        Public ClearButton As Button
        Public BackspacePictureBox As PictureBox
    End Class

#End Region  ' Nested Types

   
End Class
