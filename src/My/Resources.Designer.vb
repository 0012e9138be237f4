Namespace My.Resources

    ''' <summary>
    ''' The project's images, from My/Resources.resx. Art that is missing is a blank placeholder.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("ID3_Lab.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property img_play() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_play"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_pause() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_pause"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_stop() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_stop"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_prev() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_prev"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_next() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_next"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_sound() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_sound"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_mute() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_mute"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_over_play() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_over_play"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_over_pause() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_over_pause"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_over_stop() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_over_stop"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_over_prev() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_over_prev"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_over_next() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_over_next"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_over_sound() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_over_sound"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_over_mute() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_over_mute"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_down_play() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_down_play"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_down_pause() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_down_pause"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_down_stop() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_down_stop"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_down_prev() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_down_prev"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_down_next() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_down_next"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_down_sound() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_down_sound"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_down_mute() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_down_mute"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_tick() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_tick"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_error() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_error"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img_warning() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("img_warning"), Bitmap)
            End Get
        End Property
    End Module

End Namespace
