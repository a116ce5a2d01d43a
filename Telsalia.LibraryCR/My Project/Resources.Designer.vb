Namespace My.Resources

    ''' <summary>
    ''' The library's images, from Resources.resx.
    ''' </summary>
    Friend Module Resources

        Friend ReadOnly Property ResourceManager As New Global.System.Resources.ResourceManager("Telsalia.LibraryCR.Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property check As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("check"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_accepted_48 As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_accepted_48"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_file As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_file"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_folder As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_folder"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_gs As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_gs"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
