Namespace TELSALIA.CrossRide
''' <summary>
''' Tokenの取得中に例外が発生した場合にスローする例外
''' </summary>
Public Class GSApiTokenException
    Inherits Exception
    ''' <summary>
    ''' エラーコード
    ''' </summary>
    ''' <value>エラーコード</value>
    ''' <returns>エラーコード</returns>
    Public ReadOnly Property Ecode As String = String.Empty

    ''' <summary>
    ''' HTMLレスポンス
    ''' </summary>
    ''' <value>HTMLレスポンス</value>
    ''' <returns>HTMLレスポンス</returns>
    Public ReadOnly Property HTML As String = String.Empty

    ''' <summary>
    ''' Creates a new GSApiTokenException instance.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new GSApiTokenException instance.
    ''' </summary>
    ''' <param name="ecode">エラーコード</param>
    ''' <param name="message">Error message detailing the reason for this exception.</param>
    Public Sub New(ecode As String, message As String)
        MyBase.New(message)
        ' Ecode is kept only as a property. ToString leaves it out, so callers must read it
        ' separately.
        Me.Ecode = ecode
    End Sub

    ''' <summary>
    ''' Creates a new GSApiTokenException instance.
    ''' </summary>
    ''' <param name="ecode">エラーコード</param>
    ''' <param name="message">Error message detailing the reason for this exception.</param>
    ''' <param name="html">HTMLレスポンス.</param>
    Public Sub New(ecode As String, message As String, html As String)
        MyBase.New(message)
        Me.Ecode = ecode
        Me.HTML = html
    End Sub

    ''' <summary>
    ''' インスタンスを文字列化します
    ''' </summary>
    ''' <returns>文字列化された値</returns>
    Public Overrides Function ToString() As String
        ' The HTML goes on its own line only when it is not blank. Trim removes the surrounding
        ' whitespace.
        Return (MyBase.ToString() & (If(String.IsNullOrWhiteSpace(Me.HTML), String.Empty, Environment.NewLine)) & Me.HTML).Trim()
    End Function
End Class
End Namespace
