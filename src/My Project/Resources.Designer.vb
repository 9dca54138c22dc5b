Namespace My.Resources
    ''' <summary>
    ''' The images that Dialog3's move buttons show, read from My Project/Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("RALBEDOR.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property 上16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("上16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 下16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("下16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 上上16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("上上16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 下下16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("下下16"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
