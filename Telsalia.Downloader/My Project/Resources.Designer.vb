Namespace My.Resources

    ''' <summary>
    ''' The part's images, from Resources.resx.
    ''' </summary>
    Friend Module Resources

        Friend ReadOnly Property ResourceManager As New Global.System.Resources.ResourceManager("Telsalia.Downloader.Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property CrossRide_LOGO As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CrossRide_LOGO"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
