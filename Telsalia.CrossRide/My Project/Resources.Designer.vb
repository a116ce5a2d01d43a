Namespace My.Resources

    ''' <summary>
    ''' The program's images and strings, from Resources.resx.
    ''' </summary>
    Friend Module Resources

        Friend ReadOnly Property ResourceManager As New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property SupportSiteURL As String
            Get
                Return ResourceManager.GetString("SupportSiteURL")
            End Get
        End Property

        Friend ReadOnly Property CMNF_background As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CMNF_background"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CrossRide_Logo_s As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CrossRide_Logo_s"), System.Drawing.Bitmap)
            End Get
        End Property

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

        Friend ReadOnly Property icon_bbs As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_bbs"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_cabinet As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_cabinet"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_cancel As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_cancel"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_circurlar As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_circurlar"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_cross_48 As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_cross_48"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_crossride As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_crossride"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_document_plus As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_document_plus"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_download As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_download"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_file As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_file"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_file_list As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_file_list"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_file_open As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_file_open"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_file_shortcut As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_file_shortcut"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_filekanri As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_filekanri"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_filemanager_logo As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_filemanager_logo"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_folder As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_folder"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_folder_close As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_folder_close"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_folder_list As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_folder_list"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_folder_open As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_folder_open"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_folder_plus As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_folder_plus"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_folder_shortcut As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_folder_shortcut"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_kojin As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_kojin"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_lock_close As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_lock_close"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_lock_list As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_lock_list"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_lock_open As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_lock_open"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_ok As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_ok"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_processing As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_processing"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_ringi As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_ringi"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_schedule As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_schedule"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_screensaver As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_screensaver"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_shain As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_shain"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_shortcut As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_shortcut"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_shutdown As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_shutdown"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_smail As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_smail"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_sync As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_sync"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_test As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_test"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_upload As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_upload"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_upload_mini As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_upload_mini"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_webmail As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_webmail"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_zaiseki As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_zaiseki"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property menu_back As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("menu_back"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
