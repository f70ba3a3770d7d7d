' Shows a clickable item built from a panel, a header label, an info label and an image, and
' exposes their text, image and image background as properties. The constructor sends hover, leave
' and click events from the control and its children to shared handlers, so the item reacts as one
' unit. Hovering tints the item with a translucent copy of the image background. Leaving or
' clicking clears the tint, and a click on a child is raised again as the item's own Click.
Imports System.ComponentModel

Public Class GeneralItemTemplate

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Child controls receive mouse events instead of their parent, so each child must be wired
        ' for a hover over it to highlight the whole item.
        AddHandler MyBase.MouseHover, AddressOf Me_MouseHover
        AddHandler pnlMain.MouseHover, AddressOf Me_MouseHover
        AddHandler lblHeaderText.MouseHover, AddressOf Me_MouseHover
        AddHandler lblHeaderTextInfo.MouseHover, AddressOf Me_MouseHover
        AddHandler pbInfoImage.MouseHover, AddressOf Me_MouseHover

        AddHandler MyBase.MouseLeave, AddressOf Me_MouseLeave
        AddHandler pnlMain.MouseLeave, AddressOf Me_MouseLeave
        AddHandler lblHeaderText.MouseLeave, AddressOf Me_MouseLeave
        AddHandler lblHeaderTextInfo.MouseLeave, AddressOf Me_MouseLeave
        AddHandler pbInfoImage.MouseLeave, AddressOf Me_MouseLeave

        AddHandler pnlMain.Click, AddressOf Me_Click
        AddHandler lblHeaderText.Click, AddressOf Me_Click
        AddHandler lblHeaderTextInfo.Click, AddressOf Me_Click
        AddHandler pbInfoImage.Click, AddressOf Me_Click

    End Sub

    Public Property TemplateImageBackColor() As Color
        Get
            Return pbInfoImage.BackColor
        End Get
        Set(ByVal value As Color)
            pbInfoImage.BackColor = value
        End Set
    End Property

    Public Property TemplateImage() As Image
        Get
            Return pbInfoImage.Image
        End Get
        Set(ByVal value As Image)
            pbInfoImage.Image = value
        End Set
    End Property

    Public Property TemplateHeaderText() As String
        Get
            Return lblHeaderText.Text
        End Get
        Set(ByVal value As String)
            lblHeaderText.Text = value
            ToolTip1.SetToolTip(lblHeaderText, value)
        End Set
    End Property

    Public Property TemplateHeaderTextInfo() As String
        Get
            Return lblHeaderTextInfo.Text
        End Get
        Set(ByVal value As String)
            lblHeaderTextInfo.Text = value
        End Set
    End Property

    Private Sub Me_MouseHover(ByVal sender As Object, ByVal e As EventArgs)
        ' An alpha of 50 out of 255 keeps about a fifth of the color's strength, so a solid red
        ' background gives a faint red tint.
        Me.BackColor = Color.FromArgb(50, TemplateImageBackColor)
    End Sub

    Private Sub Me_MouseLeave(ByVal sender As Object, ByVal e As EventArgs)
        Me.BackColor = Color.Transparent
    End Sub

    Private Sub Me_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.BackColor = Color.Transparent
        Me.OnClick(e)
    End Sub
End Class
