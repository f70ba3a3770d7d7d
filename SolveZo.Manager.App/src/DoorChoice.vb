Imports SolveZo.BusinessObjects

''' <summary>
''' An entry of the list of when the door relay opens.
''' </summary>
Public Class DoorChoice
    Public Property ID As SolveZoDoorOpener.DoorChoice
    Public Property Name As String

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class

''' <summary>
''' An entry of the list of when the network door relay opens.
''' </summary>
Public Class DoorChoiceWEB
    Public Property ID As SolveZoDoorOpenerWEB.DoorChoiceWEB
    Public Property Name As String

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
