Namespace My.Resources

    ''' <summary>
    ''' My/Resources.resx의 이미지를 읽는 모듈.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("MELNOLIA.OKCHART.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property play_off() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("play_off"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property play_on() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("play_on"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property svc_stop() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("svc_stop"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
