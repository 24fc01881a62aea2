' Strongly typed access to the images in Resources.resx (placeholder art).
Namespace My.Resources

    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("PM1000__Software.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property CascadeWindowsHS() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CascadeWindowsHS"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FillDownHS() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FillDownHS"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LegendHS() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LegendHS"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property List_BulletsHS() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("List_BulletsHS"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PauseRecorderHS() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PauseRecorderHS"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PlayHS() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PlayHS"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RecordHS() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RecordHS"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property StopHS() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("StopHS"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TABLE() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TABLE"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TileWindowsHorizontallyHS() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TileWindowsHorizontallyHS"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property TileWindowsVerticallyHS() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TileWindowsVerticallyHS"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property analog() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("analog"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property connection() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("connection"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property histogram2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("histogram2"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property info1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("info1"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property status_ok() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("status_ok"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property viewfundamentaltable() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("viewfundamentaltable"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property viewtable() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("viewtable"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property warning2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("warning2"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
