Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("CysaTix.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property pause_icon_small_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pause_icon_small_"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property play_icon_small_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("play_icon_small_"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
