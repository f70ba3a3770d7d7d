Public Class GDPRRule
    Public Purpose As String = String.Empty
    Public UserInfo As String = String.Empty
    ''' <summary>
    ''' A new rule starts NotActivated, and its DeletePeriod starts as Never.
    ''' </summary>
    Public GDPRLegalState As GDPRLegalStates = GDPRLegalStates.NotActivated
    Public DeletePeriod As DeletePeriods = DeletePeriods.Never

    ''' <summary>
    ''' Compared with DeletePeriod: a rule with _NoDataDeleted (Never) deletes no data.
    ''' </summary>
    Public Enum DeleteOptions
        _NoDataDeleted = DeletePeriods.Never
    End Enum
    Public Class List
        Inherits List(Of GDPRRule)
        Sub New()
        End Sub
    End Class
End Class
