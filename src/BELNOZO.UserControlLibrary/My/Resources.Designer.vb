Namespace My.Resources

    ''' <summary>
    ''' My/Resources.resx의 이미지를 읽는 모듈.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("BELNOZO.UserControlLibrary.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property btn접수() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn접수"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn내역() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn내역"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn닫기() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn닫기"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property face_s() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("face_s"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
