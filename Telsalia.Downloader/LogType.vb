''' <summary>
''' ログレベル
''' </summary>
Public Enum LogType
    Debug
    Info
    Warning
    ''' <summary>
    ''' Brackets are needed because Error is a Visual Basic keyword.
    ''' </summary>
    [Error]
    Exception
    Other
End Enum
