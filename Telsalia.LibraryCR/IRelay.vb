''' <summary>
''' 連動コントロールを持つコントロール
''' </summary>
Public Interface IRelay
    ''' <summary>連動して有効/無効を切り替えるコントロール</summary>
    ReadOnly Property RelayControls As List(Of Control)
    ''' <summary>連動の向き</summary>
    Property Direction As RelayDirection
    ''' <summary>現在の状態を連動コントロールへ反映する</summary>
    Sub RelayTo()
End Interface

''' <summary>
''' 連動の向き
''' </summary>
Public Enum RelayDirection
    ''' <summary>連動しない</summary>
    None
    ''' <summary>チェック時に連動コントロールを有効にする</summary>
    LeftToRight
    ''' <summary>未チェック時に連動コントロールを有効にする</summary>
    RightToLeft
End Enum
