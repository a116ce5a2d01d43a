''' <summary>
''' An exception family rooted at GsApiException, which can carry an HTML text alongside the message
''' and appends it in ToString. GsApiUnexpectedException only forwards its constructors, and
''' GsApiTokenException adds an Ecode string. CrossRideException stands apart and derives from
''' ApplicationException.
''' </summary>
Public Class GsApiException
    Inherits Exception

    ''' <summary>
    ''' Stays empty unless an html constructor sets it, and a blank value adds no extra line to
    ''' ToString.
    ''' </summary>
    Public ReadOnly Property HTML As String = String.Empty

    Public Sub New()
        Call MyBase.New
    End Sub

    Public Sub New(message As String)
        Call MyBase.New(message)
    End Sub

    Public Sub New(message As String, innerException As Exception)
        Call MyBase.New(message, innerException)
    End Sub

    Public Sub New(message As String, html As String)
        Call MyBase.New(message)
        Me.HTML = html
    End Sub

    Public Sub New(message As String, innerException As Exception, html As String)
        Call MyBase.New(message, innerException)
        Me.HTML = html
    End Sub

    Public Overrides Function ToString() As String
        ' The new line is added only for non-blank HTML, and Trim strips leading and trailing
        ' whitespace from the combined text.
        Return (MyBase.ToString & If(String.IsNullOrWhiteSpace(Me.HTML), String.Empty, System.Environment.NewLine) & Me.HTML).Trim
    End Function
End Class

Public Class GsApiUnexpectedException
    Inherits GsApiException

    Public Sub New()
        Call MyBase.New
    End Sub

    Public Sub New(message As String)
        Call MyBase.New(message)
    End Sub

    Public Sub New(message As String, innerException As Exception)
        Call MyBase.New(message, innerException)
    End Sub

    Public Sub New(message As String, html As String)
        Call MyBase.New(message, html)
    End Sub

    Public Sub New(message As String, innerException As Exception, html As String)
        Call MyBase.New(message, innerException, html)
    End Sub
End Class

Public Class GsApiTokenException
    Inherits GsApiException

    Public ReadOnly Property Ecode As String = String.Empty

    Public Sub New()
        Call MyBase.New
    End Sub

    Public Sub New(message As String, ecode As String)
        Call MyBase.New(message)
        ' Ecode keeps its empty default when the parameterless constructor is used.
        Me.Ecode = ecode
    End Sub

    Public Sub New(message As String, html As String, ecode As String)
        Call MyBase.New(message, html)
        Me.Ecode = ecode
    End Sub
End Class

Public Class CrossRideException
    Inherits System.ApplicationException
    Public Sub New()
        Call MyBase.New
    End Sub

    Public Sub New(message As String)
        Call MyBase.New(message)
    End Sub

    Public Sub New(innerEx As Exception)
        ' Wraps another exception with an empty message instead of a text of its own.
        Call MyBase.New(String.Empty, innerEx)
    End Sub

End Class
