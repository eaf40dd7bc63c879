Namespace My.Resources
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("TeldeLio.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property _59() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_59"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _592() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_592"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _593() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_593"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
