' Builds a multipart/form-data request body in a memory stream, writing each text or file field as
' a boundary-delimited part in the order Add and AddFormFile are called. Alongside the body it
' keeps a semicolon-joined "name=value" summary, which ToString returns. ToBytes appends the
' closing boundary and returns the accumulated bytes. Dispose releases the stream and sets it to
' Nothing.
Imports System.IO
Imports System.Text
Namespace TELSALIA.CrossRide
Public Class PostDataMultiPart
    Implements IDisposable

    ''' <summary>
    ''' POST文文字列
    ''' </summary>
    Private m_strPostMemory As String = String.Empty

    ''' <summary>
    ''' POST文(Byte)
    ''' </summary>
    Private m_objPostMemory As New MemoryStream()

    ''' <summary>
    ''' 境界識別子
    ''' </summary>
    Public ReadOnly Property Boundary As String

    Public Sub New()
        ' The boundary is the tick count as text, for example "12345678", so every part starts
        ' with a line "--12345678".
        Boundary = Environment.TickCount.ToString()
    End Sub

    ''' <summary>
    ''' テキストフィールドを追加
    ''' </summary>
    Public Sub Add(name As String, value As String)

        Dim objStringBuilder As New StringBuilder()

        'POST文字列を生成
        If m_strPostMemory.Length > 0 Then
            ' The separator goes only between entries, so adding a=1 and then b=2 gives "a=1;b=2".
            m_strPostMemory += ";"
        End If
        m_strPostMemory += name + "=" + value

        'Header生成
        objStringBuilder.AppendFormat("--" + Boundary)
        objStringBuilder.AppendFormat(Environment.NewLine)
        objStringBuilder.AppendFormat("Content-Disposition: form-data; name=""{0}""", name)
        objStringBuilder.AppendFormat(Environment.NewLine)
        ' This blank line ends the part headers. The value follows, then a newline before the next
        ' boundary.
        objStringBuilder.AppendFormat(Environment.NewLine)
        objStringBuilder.Append(value)
        objStringBuilder.AppendFormat(Environment.NewLine)

        ' Each part is UTF-8 encoded and appended at once, so the body grows in call order.
        WriteContent(objStringBuilder.ToString())
    End Sub

    ''' <summary>
    ''' ファイルフィールドを追加
    ''' </summary>
    Public Sub AddFormFile(name As String, filePath As String)

        Dim objStringBuilder As New StringBuilder()

        'POST文字列を生成
        If m_strPostMemory.Length > 0 Then
            m_strPostMemory += ";"
        End If
        m_strPostMemory += name + "=" + filePath

        'Header生成
        objStringBuilder.AppendFormat("--" + Boundary)
        objStringBuilder.AppendFormat(Environment.NewLine)
        ' Only the file name goes into the filename attribute, not the directory, so
        ' "C:\data\a.txt" becomes "a.txt".
        objStringBuilder.AppendFormat("Content-Disposition: form-data; name=""{0}""; filename=""{1}""", name, Path.GetFileName(filePath))
        objStringBuilder.AppendFormat(Environment.NewLine)
        objStringBuilder.AppendFormat("Content-Type: application/octet-stream")
        objStringBuilder.AppendFormat(Environment.NewLine)
        objStringBuilder.AppendFormat("Content-Transfer-Encoding: binary")
        objStringBuilder.AppendFormat(Environment.NewLine)
        objStringBuilder.AppendFormat(Environment.NewLine)

        WriteContent(objStringBuilder.ToString())

        ' FileShare.ReadWrite allows the read even while another process has the file open for
        ' writing.
        Using objFileStream As New FileStream(filePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)

            'ファイルの内容をバイト列に写す
            Dim bytFile(4096) As Byte
            Dim intCount As Int32 = 0

            Do
                ' The file is copied in chunks of 4097 bytes, because VB array bounds are
                ' inclusive, until Read returns 0 at end of file.
                intCount = objFileStream.Read(bytFile, 0, bytFile.Length)

                If intCount = 0 Then Exit Do

                m_objPostMemory.Write(bytFile, 0, intCount)
            Loop

            objFileStream.Close()
        End Using

        ' This newline ends the raw file content before the next boundary or the terminator.
        WriteContent(Environment.NewLine)
    End Sub

    ''' <summary>
    ''' POST文を作成 
    ''' </summary>
    Public Overrides Function ToString() As String
        Return m_strPostMemory
    End Function

    ''' <summary>
    ''' POST文を作成
    ''' </summary>
    Public Function ToBytes() As Byte()
        ' Writes the terminating "--boundary--" line. Any field added after this call would come
        ' after the terminator, so call this once, after the last field.
        WriteContent("--" & _Boundary & "--" & Environment.NewLine)
        Return m_objPostMemory.ToArray()
    End Function

    ''' <summary>
    ''' インスタンスの開放
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only a disposing call releases the stream. Setting it to Nothing makes a second Dispose
        ' do nothing.
        If disposing AndAlso Not m_objPostMemory Is Nothing Then
            m_objPostMemory.Close()
            m_objPostMemory.Dispose()
            m_objPostMemory = Nothing
        End If
    End Sub

    ''' <summary>
    ''' インスタンスの開放
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' 新しい文字列内容の書き込み
    ''' </summary>
    Private Sub WriteContent(p_strContent As String)

        Dim bytContent As Byte() = Encoding.UTF8.GetBytes(p_strContent)
        m_objPostMemory.Write(bytContent, 0, bytContent.Length)
    End Sub
End Class
End Namespace
