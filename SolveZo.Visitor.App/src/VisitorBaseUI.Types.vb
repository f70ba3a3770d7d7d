Imports SolveZo.BusinessObjects

Partial Public Class VisitorBaseUI

    ''' <summary>
    ''' A flag of the language bar (and the fingerprint scanner's status icon): a picture that
    ''' carries its language.
    ''' </summary>
    Public Class LanguagePictureBox
        Inherits PictureBox
        Public Language As VisitorLanguage
    End Class

    ' Calls passed back to the form's thread with Invoke.
    Private Delegate Sub UpdateHostImageDelegate(ByVal list As Host.List)
    Private Delegate Sub UpdateVisitorListDelegate(ByVal dt As DataTable)
    Private Delegate Sub UpdateCompanyListDelegate(ByVal list As List(Of String))
    Private Delegate Sub UpdateHostListDelegate(ByVal dt As DataTable)
    Private Delegate Sub ShowRFIDDialogCallback(ByVal rfidId As String)
    Private Delegate Sub PipeMessageDelegate(ByVal data As String)
    Private Delegate Sub IdScanPipeMessageDelegate(ByVal data As String)

End Class
