''' <summary>
''' Exception that carries the database build number in DatabaseBuildNumber, with a fixed message
''' telling the user to upgrade the application.
''' </summary>
Public Class OldVersionException
    Inherits Exception

    Public Sub New(ByVal dbBuildNumber As Integer)
        MyBase.New("Application version is differ from database version, you need to upgrade your application.")
        Me.DatabaseBuildNumber = dbBuildNumber
    End Sub

    Public DatabaseBuildNumber As Integer = 0
End Class
