Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("DorbeLio.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property at() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("at"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Delete_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete_32x32"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property help() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("help"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IxraLor_Syslog_Service() As Byte()
            Get
                Return CType(ResourceManager.GetObject("IxraLor_Syslog_Service"), Byte())
            End Get
        End Property

        Friend ReadOnly Property New_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("New_32x32"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Play_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Play_32x32"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Save_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Save_32x32"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property script() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("script"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stop_32x32() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Stop_32x32"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
