Imports SolveZo.BusinessObjects

Public Class StaffItemTemplate
    Public Event HostSelectedItemClicked(ByVal host As Host)


    ' //////////////////////   Private Variables  ///////////////////////
    Private _host As Host = Nothing
    ''' <summary>
    ''' Designer scaling is off, so the factor does all scaling; a 30-pixel row becomes 45 at 1.5.
    ''' </summary>
    Public Sub New(ByVal host As Host, ByVal windowsSizeFactor As Single)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _host = host

        '//////////////////////////////   Set control size for window's resolution  /////////////////////////////////////////
        Me.Height = Me.Height * windowsSizeFactor

        'Set control size for window's resolution
        Common.Helper.SetControlSize(pbImg, windowsSizeFactor)
        ' Centre only after the height change, since centring uses the scaled ClientSize.
        Common.Helper.CenterInFormVertical(pbImg, Me.ClientSize)
        ' Exact match only; any other factor keeps the 20x20 arrow.
        Select Case windowsSizeFactor
            Case 1.5F
                pbImg.Image = My.Resources.arrow_30x30
            Case 2.0F
                pbImg.Image = My.Resources.arrow_40x40
        End Select

        '///////////////////////////////////////  Fill data  ///////////////////////////////////
        lblHostName.Text = host.FullName

        '///////////////////////////////////////  Hosts  Selected Changed  /////////////////////////////////////////
        AddHandler pbImg.Click, AddressOf HostSelectedChanged_Click
        ' Each child takes its own clicks, so every one is wired to report the host.
        AddHandler lblHostName.Click, AddressOf HostSelectedChanged_Click
        AddHandler lblLine.Click, AddressOf HostSelectedChanged_Click
        AddHandler Me.Click, AddressOf HostSelectedChanged_Click

    End Sub


    Private Sub HostSelectedChanged_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent HostSelectedItemClicked(_host)
    End Sub
End Class
