''' API応答定義
Partial Public Class Gs_Web

End Class
