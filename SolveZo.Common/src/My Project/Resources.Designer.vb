Namespace My.Resources

    ''' <summary>
    '''   The images of the part (blank placeholders where the art is missing).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Public Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("SolveZo.Common.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Public ReadOnly Property connectvisit_logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("connectvisit_logo"), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property easyvisit_logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("easyvisit_logo"), System.Drawing.Bitmap)
            End Get
        End Property

        Public ReadOnly Property visitme_logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("visitme_logo"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
