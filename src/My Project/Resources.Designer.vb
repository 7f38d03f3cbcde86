Namespace My.Resources

    'Strongly typed access to the images in My Project\Resources.resx.
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("BandwidthMonitor.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property bmico() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bmico"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property downloads_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("downloads_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property uploads_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("uploads_16"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
