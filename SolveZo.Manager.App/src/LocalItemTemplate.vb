' Makes a tile-like control whose picture box back color also sets the header label colors and the
' tint shown on hover. The constructor sends hover, leave and click events from the panel, both
' labels and the picture box to shared handlers, so the whole tile acts as one surface. Clicks on
' any child are raised again as the control's own Click.
Option Explicit On
Option Strict On

Partial Public Class LocalItemTemplate
    Public Sub New()

        Me.InitializeComponent()
        ' Child controls do not pass mouse events up to their parent, so each one is wired to the
        ' same handler.
        AddHandler Me.MouseHover, AddressOf Me_MouseHover
        AddHandler Me.pnlMain.MouseHover, AddressOf Me_MouseHover
        AddHandler Me.lblHeaderText.MouseHover, AddressOf Me_MouseHover
        AddHandler Me.lblHeaderTextInfo.MouseHover, AddressOf Me_MouseHover
        AddHandler Me.pbInfoImage.MouseHover, AddressOf Me_MouseHover

        AddHandler Me.MouseLeave, AddressOf Me_MouseLeave
        AddHandler Me.pnlMain.MouseLeave, AddressOf Me_MouseLeave
        AddHandler Me.lblHeaderText.MouseLeave, AddressOf Me_MouseLeave
        AddHandler Me.lblHeaderTextInfo.MouseLeave, AddressOf Me_MouseLeave
        AddHandler Me.pbInfoImage.MouseLeave, AddressOf Me_MouseLeave

        ' Me is left out here because Me_Click calls OnClick, which raises Me.Click; handling that
        ' event here as well would recurse.
        AddHandler Me.pnlMain.Click, AddressOf Me_Click
        AddHandler Me.lblHeaderText.Click, AddressOf Me_Click
        AddHandler Me.lblHeaderTextInfo.Click, AddressOf Me_Click
        AddHandler Me.pbInfoImage.Click, AddressOf Me_Click

        ' Matches the header colors to the designer-set image back color, as the
        ' TemplateImageBackColor setter does later.
        lblHeaderText.ForeColor = pbInfoImage.BackColor
        Me.lblHeaderTextInfo.ForeColor = pbInfoImage.BackColor
    End Sub

    Public Property TemplateImageBackColor() As Color
        Get
            Return pbInfoImage.BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me.pbInfoImage.BackColor = value
            Me.lblHeaderText.ForeColor = Me.pbInfoImage.BackColor
            Me.lblHeaderTextInfo.ForeColor = Me.pbInfoImage.BackColor
        End Set
    End Property

    Public Property TemplateImage() As Image
        Get
            Return Me.pbInfoImage.Image
        End Get
        Set(ByVal value As System.Drawing.Image)
            Me.pbInfoImage.Image = value
        End Set
    End Property

    Public Property TemplateHeaderText() As String
        Get
            Return Me.lblHeaderText.Text
        End Get
        Set(ByVal value As String)
            Me.lblHeaderText.Text = value
        End Set
    End Property

    Public Property TemplateHeaderTextInfo() As String
        Get
            Return Me.lblHeaderTextInfo.Text
        End Get
        Set(ByVal value As String)
            Me.lblHeaderTextInfo.Text = value
        End Set
    End Property

    Private Sub Me_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Alpha 40 of 255 gives about 16% opacity of the image color. For example, a back color of
        ' (255,0,0) becomes (40,255,0,0).
        Me.BackColor = Color.FromArgb(40, TemplateImageBackColor)
    End Sub

    Private Sub Me_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.BackColor = Color.Transparent
    End Sub

    Private Sub Me_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clears the hover tint before raising Click on the control itself, so subscribers get one
        ' Click for each click on a child.
        Me.BackColor = Color.Transparent
        Me.OnClick(e)
    End Sub
End Class
