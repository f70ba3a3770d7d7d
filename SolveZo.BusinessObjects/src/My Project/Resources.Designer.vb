Namespace My.Resources

    ''' <summary>
    '''   The part's resources: the language flag images (blank placeholders).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("SolveZo.BusinessObjects.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property flag_aus() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_aus"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_dk() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_dk"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_est() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_est"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_fin() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_fin"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_gbr() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_gbr"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_ge() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_ge"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_itl() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_itl"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_lat() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_lat"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_no() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_no"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_pol() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_pol"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flag_swe() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("flag_swe"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
