Namespace My.Resources

    'The project's own resources, kept in Resources.resx.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("WindowsApplication1.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        'PictureBox1's banner image on Form1.
        Friend ReadOnly Property vk_0() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("vk_0"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
