''' <summary>
''' Wraps a header built from child controls and exposes their text, colors and image as its own
''' properties, so callers can restyle it without reaching into those controls. None of the
''' properties keeps a value of its own: each getter reads straight from its child control and each
''' setter writes straight to it, so a read returns whatever is currently shown.
''' </summary>
Public Class PageHeader

#Region "Properties"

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
    ''' LineColor maps to Label1's background color rather than its foreground, unlike the two text
    ''' color properties above.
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

    ''' <summary>
    ''' The picture box background shows in any area the chosen size mode leaves uncovered by the
    ''' image.
    ''' </summary>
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
    ''' Browsable(False) hides the inherited Text from the designer's property grid, and the
    ''' override only passes values to the base class, so header wording is meant to go through
    ''' InfoHeaderText and InfoText.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overloads Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property

#End Region


End Class
