''' <summary>
''' Header of a page: an image at the left, a bold title with an info line below it, and a line
''' along the bottom.
''' </summary>
Public Class PageHeader
    Inherits UserControl

    Private picInfoText As New PictureBox()
    Private lblInfoTextHeader As New Label()
    Private lblInfoText As New Label()
    Private lblLine As New Label()

    Public Sub New()
        Size = New Size(600, 67)
        picInfoText.SetBounds(8, 8, 32, 32)
        picInfoText.SizeMode = PictureBoxSizeMode.CenterImage
        lblInfoTextHeader.SetBounds(48, 6, 540, 22)
        lblInfoTextHeader.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        lblInfoTextHeader.Font = New Font(Font.FontFamily, 12.0F, FontStyle.Bold)
        lblInfoText.SetBounds(48, 30, 540, 30)
        lblInfoText.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        lblLine.Dock = DockStyle.Bottom
        lblLine.Height = 1
        lblLine.BackColor = SystemColors.ActiveBorder
        Controls.AddRange(New Control() {picInfoText, lblInfoTextHeader, lblInfoText, lblLine})
    End Sub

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

    Public Property LineColor() As Color
        Get
            Return lblLine.BackColor
        End Get
        Set(ByVal value As Color)
            lblLine.BackColor = value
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

End Class
