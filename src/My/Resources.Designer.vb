Namespace My.Resources

    ''' <summary>
    ''' The program's images and sounds, from My/Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("InCap.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property NewDocumentHS() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NewDocumentHS"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property openHS() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("openHS"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property saveHS() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("saveHS"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Help() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Help"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
