Namespace TELSALIA.CrossRide
''' <summary>
''' APIからの予期せぬレスポンスを解析中に発生した場合にスローする例外
''' </summary>
Public Class GSApiUnexpectedException
    Inherits Exception

    ''' <summary>
    ''' HTMLレスポンス
    ''' </summary>
    ''' <value>HTMLレスポンス</value>
    ''' <returns>HTMLレスポンス</returns>
    Public ReadOnly Property HTML As String = ""

    ''' <summary>
    ''' Creates a new GSApiUnexpectedException instance.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new GSApiUnexpectedException instance.
    ''' </summary>
    ''' <param name="message">Error message detailing the reason for this exception.</param>
    Public Sub New(message As String)
        ' HTML stays "" here, so ToString shows only the base text.
        MyBase.New(message)
    End Sub

    ''' <summary>
    ''' Creates a new GSApiUnexpectedException instance.
    ''' </summary>
    ''' <param name="message">Error message detailing the reason for this exception.</param>
    ''' <param name="html">HTMLレスポンス.</param>
    Public Sub New(message As String, html As String)
        MyBase.New(message)
        Me.HTML = html
    End Sub

    ''' <summary>
    ''' Creates a new GSApiUnexpectedException instance.
    ''' </summary>
    ''' <param name="message">Error message detailing the reason for this exception.</param>
    ''' <param name="innerException">Parent exception.</param>
    Public Sub New(message As String, innerException As Exception)
        ' MyBase.ToString includes the inner exception, so it appears before any HTML in ToString.
        MyBase.New(message, innerException)
    End Sub

    ''' <summary>
    ''' Creates a new GSApiUnexpectedException instance.
    ''' </summary>
    ''' <param name="message">Error message detailing the reason for this exception.</param>
    ''' <param name="innerException">Parent exception.</param>
    ''' <param name="html">HTMLレスポンス.</param>
    Public Sub New(message As String, innerException As Exception, html As String)
        ' This keeps both the inner exception and the HTML reply, and ToString shows the inner one
        ' first.
        MyBase.New(message, innerException)
        Me.HTML = html
    End Sub

    ''' <summary>
    ''' インスタンスを文字列化します
    ''' </summary>
    ''' <returns>文字列化された値</returns>
    Public Overrides Function ToString() As String
        ' The HTML goes on its own line only when it is not blank, and Nothing adds nothing.
        Return (MyBase.ToString() & (If(String.IsNullOrWhiteSpace(Me.HTML), String.Empty, Environment.NewLine)) & Me.HTML).Trim()
    End Function
End Class
End Namespace
