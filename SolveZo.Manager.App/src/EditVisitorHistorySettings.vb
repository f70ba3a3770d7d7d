Public Class EditVisitorHistorySettings

    ''' <summary>
    ''' Controls exist only after InitializeComponent runs; touch none before it.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        '            
        'This call is required by the Windows designer.
        '
        InitializeComponent()

    End Sub

End Class
