Namespace My.Resources

    ''' <summary>
    ''' The program's images (blank placeholders), read from My Project\Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        ''' <summary>
        ''' The resource manager of the program's resources.
        ''' </summary>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("SpotwelderPro.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Media_Play32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Media_Play32"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Media_Pause() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Media_Pause"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Media_Rewind() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Media_Rewind"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Media_FrameBack() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Media_FrameBack"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Media_SetIn() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Media_SetIn"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Media_GotoIn() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Media_GotoIn"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Media_Clear() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Media_Clear"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Media_GotoOut() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Media_GotoOut"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Media_SetOut() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Media_SetOut"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Media_FrameForward() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Media_FrameForward"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Media_Forward() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Media_Forward"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Media_Record32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Media_Record32"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
