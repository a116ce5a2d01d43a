''' <summary>
''' 発生箇所
''' </summary>
Public Enum OccurredStep
    ' 不明
    Unexpected
    ' 更新有無チェック
    UpdateCheck
    ' ダウンロード
    Download
    ' インストール 
    Install
    ' Kick本体
    KickMain
End Enum
