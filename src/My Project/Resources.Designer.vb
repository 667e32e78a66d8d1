Namespace My.Resources

    ''' <summary>
    ''' The images of Resources.resx, looked up by name.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Wandigo.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property arrow_refresh() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_refresh", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cog() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cog", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cross() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cross", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property color_swatch() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("color_swatch", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_inout() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_inout", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_in() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_in", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picture_empty() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("picture_empty", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property time() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("time", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image_add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image_add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folder_add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder_add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
