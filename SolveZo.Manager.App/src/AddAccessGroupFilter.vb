Public Class AddAccessGroupFilter

    ''' <summary>
    ''' Set once by the constructor and copied into the text box on Load.
    ''' </summary>
    Private _AccessGroupFilter As String

    Public Sub New(ByVal AccessGroupFilter As String)

        ' Intialise the component
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _AccessGroupFilter = AccessGroupFilter

    End Sub
    Private Sub AddAccessGroupFilter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtfilter.Text = _AccessGroupFilter
    End Sub

End Class
