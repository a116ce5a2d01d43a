''' <summary>
''' ファイルサイズの単位(値は単位あたりのバイト数)
''' </summary>
Public Enum FileSizeUnit As Long
    KB = 1024
    MB = 1048576
    GB = 1073741824
End Enum
