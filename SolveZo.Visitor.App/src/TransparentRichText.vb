Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

''' <summary>
''' Rich text box that lets the controls behind it show through.
''' </summary>
Public Class TransparentRichText
    Inherits RichTextBox

    Public Sub New()

        ' Opaque stops the control from erasing its background, so the parent's pixels are not
        ' painted over.
        Me.SetStyle(ControlStyles.Opaque, True)

        ' Turn off double buffering  (not essential)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, False)
    End Sub

    Private Sub TransparentLabel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ForceRefresh()
    End Sub


    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' &H20 is WS_EX_TRANSPARENT: siblings underneath paint first and show through.
            cp.ExStyle = cp.ExStyle Or &H20
            Return cp
        End Get
    End Property


    ''' <summary>
    ''' UpdateStyles reapplies the styles, including the transparent extended style.
    ''' </summary>
    Public Sub ForceRefresh()
        Me.UpdateStyles()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
