Namespace My.Resources
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Launcher.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property fond() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fond"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property webviwer() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("webviwer"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property close() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("close"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wow_infos() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wow_infos"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wow_cache() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wow_cache"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wow_realmlist() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wow_realmlist"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wow_site() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wow_site"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wow_video() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wow_video"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wow_dl() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wow_dl"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wow_play() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wow_play"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wow_infos_hover() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wow_infos_hover"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wow_cache_hover() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wow_cache_hover"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wow_realmlist_hover() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wow_realmlist_hover"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wow_site_hover() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wow_site_hover"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wow_video_hover() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wow_video_hover"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wow_play_hover() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wow_play_hover"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
