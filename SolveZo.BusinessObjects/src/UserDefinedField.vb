''' <summary>
''' Base for configurable form fields, keeping the settings every field shares. These are identity,
''' the active and required flags, which clients may see the field, allowed locations, web
''' visibility and ID formats. Subclasses add the value model.
''' </summary>
Public MustInherit Class UserDefinedField
    Public ID As String = String.Empty
    Public Active As Boolean = False
    Public Name As String = String.Empty
    Public Visibility As FieldVisibility = FieldVisibility.AllClients
    Public SelectedClients As New List(Of String)
    Public IsRequried As Boolean = False
    Public IsClearField As Boolean = True

    Protected Sub New()
    End Sub

    Public Overrides Function ToString() As String
        If Name = String.Empty Then
            Return " --- "
        End If
        Return Name
    End Function

    ''' <summary>
    ''' Only SelectedClients can return False. The client name is matched case-insensitively against
    ''' the list, so "Desk" matches "desk", and an empty list hides the field from every client. All
    ''' other visibility values show it.
    ''' </summary>
    Public Function IsVisibleForClient(clientName As String) As Boolean
        Select Case Visibility
            Case FieldVisibility.AllClients
                Return True
            Case FieldVisibility.SelectedClients
                For Each selectedClient As String In SelectedClients
                    If String.Compare(clientName, selectedClient, True) = 0 Then
                        Return True
                    End If
                Next
                Return False
            Case FieldVisibility.SolvezoWeb
                Return True
            Case FieldVisibility.SolvezoWebSignIn
                Return True
            Case Else
                Return True
        End Select

    End Function 'IsVisibleForClient

    Public UserDefinedTextFieldAllowedLocationList As New AllowedLocationList

    Public VisibleToWeb As Boolean = False
    Public VisibleToWebSignIn As Boolean = False
    Public HideFromStart As Boolean = False

    ''' <summary>
    ''' The aliases share numbers with the first four names, so setting Visibility to ClientGroup
    ''' takes the SelectedClients branch above.
    ''' </summary>
    Public Enum FieldVisibility
        AllClients
        SelectedClients
        SolvezoWeb
        SolvezoWebSignIn
        ' Names the callers use; most stand for the same values as those above.
        AllVisitorClients = AllClients
        [Default] = AllClients
        ClientGroup = SelectedClients
        WebVisitorClients = SolvezoWeb
        WebSignInVisitorClients = SolvezoWebSignIn
    End Enum
    Public IdInputMaskFormat As String = ""
    Public IdOutputFormat As String = ""
    Public IsRequriedCourier As Boolean = False
    Public ActiveCourier As Boolean = False
End Class
