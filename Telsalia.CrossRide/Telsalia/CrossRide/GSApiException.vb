Namespace TELSALIA.CrossRide
''' <summary>
''' API例外が発生した場合にスローする例外
''' </summary>
Public Class GSApiException
    Inherits Exception

    ''' <summary>
    ''' HTMLレスポンス
    ''' </summary>
    ''' <value>HTMLレスポンス</value>
    ''' <returns>HTMLレスポンス</returns>
    Public ReadOnly Property HTML As String = ""

    ''' <summary>
    ''' Creates a new GSApiException instance.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new GSApiException instance.
    ''' </summary>
    ''' <param name="message">Error message detailing the reason for this exception.</param>
    Public Sub New(message As String)
        ' With this constructor HTML stays "", so ToString shows only the base text.
        MyBase.New(message)
    End Sub

    ''' <summary>
    ''' Creates a new GSApiException instance.
    ''' </summary>
    ''' <param name="message">Error message detailing the reason for this exception.</param>
    ''' <param name="html">HTMLレスポンス.</param>
    Public Sub New(message As String, html As String)
        MyBase.New(message)
        Me.HTML = html
    End Sub

    ''' <summary>
    ''' インスタンスを文字列化します
    ''' </summary>
    ''' <returns>文字列化された値</returns>
    Public Overrides Function ToString() As String
        ' The HTML reply goes on its own line only when it is not blank. Trim drops leading and
        ' trailing whitespace, and Nothing concatenates as empty.
        Return (MyBase.ToString() & (If(String.IsNullOrWhiteSpace(Me.HTML), String.Empty, Environment.NewLine)) & Me.HTML).Trim()
    End Function
End Class
End Namespace
