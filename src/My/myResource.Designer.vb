' Strongly typed access to the images in myResource.resx (placeholder art).
Namespace My.Resources

    Friend Module myResource

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("PM1000__Software.myResource", GetType(myResource).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property myerror() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("myerror"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property resetInt() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("resetInt"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property startInt() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("startInt"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property stopInt() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("stopInt"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
