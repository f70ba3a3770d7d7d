''' <summary>
''' Exposes a header panel's texts, colors and image as properties that read and write the child
''' labels and picture box directly, so no state is kept apart from those controls. Setting a
''' property changes the control at once, and reading returns whatever the control currently holds.
''' </summary>
Public Class PageHeader

    Public Property InfoHeaderText() As String
        Get
            Return lblInfoTextHeader.Text
        End Get
        Set(ByVal value As String)
            lblInfoTextHeader.Text = value
        End Set
    End Property

    Public Property InfoText() As String
        Get
            Return lblInfoText.Text
        End Get
        Set(ByVal value As String)
            lblInfoText.Text = value
        End Set
    End Property

    Public Property InfoHeaderColor() As Color
        Get
            Return lblInfoTextHeader.ForeColor
        End Get
        Set(ByVal value As Color)
            lblInfoTextHeader.ForeColor = value
        End Set
    End Property

    Public Property InfoColor() As Color
        Get
            Return lblInfoText.ForeColor
        End Get
        Set(ByVal value As Color)
            lblInfoText.ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' LineColor maps to Label1's background color, not its text color.
    ''' </summary>
    Public Property LineColor() As Color
        Get
            Return Label1.BackColor
        End Get
        Set(ByVal value As Color)
            Label1.BackColor = value
        End Set
    End Property

    Public Property InfoImage() As Image
        Get
            Return picInfoText.Image
        End Get
        Set(ByVal value As Image)
            picInfoText.Image = value
        End Set
    End Property

    Public Property InfoImageBackColor() As Color
        Get
            Return picInfoText.BackColor
        End Get
        Set(ByVal value As Color)
            picInfoText.BackColor = value
        End Set
    End Property

    Public Property InfoImageSizeMode() As PictureBoxSizeMode
        Get
            Return picInfoText.SizeMode
        End Get
        Set(ByVal value As PictureBoxSizeMode)
            picInfoText.SizeMode = value
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) hides Text from the property grid, while the getter and setter only pass
    ''' through to the base class, so its behavior is unchanged.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property

    ''' <summary>
    ''' InitializeComponent has to run before any property is used, because each property reads or
    ''' writes a child control it sets up.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

End Class
