''' <summary>
''' Base for business objects that own an Identity created in the constructor. Equals compares only
''' ID.Number, and ClearIdentity sets that number to 0.
''' </summary>
Public MustInherit Class BusinessObject
    Public ID As Identity

    Protected Sub New()
        ID = New Identity()
    End Sub

    Public ReadOnly Property HasIdentity() As Boolean
        Get
            Return (ID.HasIdentity)
        End Get

    End Property

    Public Function Equals(ByVal obj As BusinessObject) As Boolean
        Return (ID.Number = obj.ID.Number)
    End Function

    'Notify That This Business object has no valid identity
    Public Sub ClearIdentity()
        ID.Number = 0
    End Sub

End Class
