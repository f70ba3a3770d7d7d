''' <summary>
''' Holds an enabled flag, a source path and a DoorChoice mode, which starts at LogIn, the enum's
''' zero value.
''' </summary>
Public Class SolveZoDoorOpener
    Public IsEnable As Boolean = False
    Public SourcePath As String = String.Empty
    Public DoorChoices As DoorChoice = 0
    Public Enum DoorChoice
        LogIn = 0
        LogOut = 1
        LogInAndLogOut = 2
        CheckOutButtonOnly = 3
        CheckInCheckOutButton = 4
        Open_Door_Only = 5
        Open_Door_RegisterVisit = 6
    End Enum
End Class
