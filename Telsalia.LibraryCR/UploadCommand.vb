''' <summary>
''' アップロード時の処理種類
''' </summary>
<Flags>
Public Enum UploadCommand
    ''' <summary>処理なし</summary>
    None = 0
    ''' <summary>新規登録</summary>
    NewRegist = 1
    ''' <summary>上書き</summary>
    Overwrite = 2
End Enum
