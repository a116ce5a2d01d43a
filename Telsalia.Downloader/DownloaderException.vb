''' <summary>
''' Application exception carrying either a message or a wrapped inner exception with an empty
''' message.
''' </summary>
Public Class DownloaderException
	Inherits ApplicationException

	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub

	Public Sub New(ByVal innerEx As Exception)
		MyBase.New(String.Empty, innerEx)
	End Sub
End Class
