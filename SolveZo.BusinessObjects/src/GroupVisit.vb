''' <summary>
''' Gives a named group visit the base class's identity, along with flags for group sending and for
''' whether mail or SMS went out. It also defines typed List and Long-keyed Dictionary collections.
''' </summary>
Public Class GroupVisit
    Inherits BusinessObject

    Public Property GroupName() As String = String.Empty
    Public Property IsGroupSend() As Boolean = True
    Public Property IsMailSent() As Boolean = False
    Public Property IsSMSSent() As Boolean = False

#Region "Nested Classes"
    Public Class List : Inherits List(Of GroupVisit) : End Class
    Public Class Dictionary : Inherits Dictionary(Of Long, GroupVisit) : End Class
#End Region

End Class
