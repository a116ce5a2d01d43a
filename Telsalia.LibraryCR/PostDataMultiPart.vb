''' <summary>
''' Builds a multipart/form-data request body in memory. Add and AddFile append parts separated by
''' Boundary, and AddEoD writes the closing delimiter and locks the object, so later adds are
''' ignored. ToBytes closes the body first if needed and returns its bytes. ToString returns a
''' separate semicolon-joined name=value summary of what was added, not the body.
''' </summary>
Public Class PostDataMultiPart
    Implements IDisposable

#Region "変数宣言"
    ''' <summary>
    ''' Set once the closing delimiter has been written; from then on Add, AddFile and AddEoD all
    ''' return without writing.
    ''' </summary>
    Protected Property IsLocked As Boolean = False
    Protected Property PostMemoryString As String = String.Empty
    Protected Property PostMemoryStream As System.IO.MemoryStream

    ''' <summary>
    ''' Fixed per instance when it is created; for a tick count of 123456 the parts start with
    ''' "--123456" and the body ends with "--123456--".
    ''' </summary>
    Public ReadOnly Property Boundary As String = Environment.TickCount.ToString
#End Region

    Public Sub New()
        Me.PostMemoryStream = New System.IO.MemoryStream()
    End Sub

#Region "メソッド"
    ''' <summary>
    ''' Encodes the text as UTF-8 and appends it to the body; all part headers, text values and line
    ''' breaks go through here.
    ''' </summary>
    Protected Sub WriteContent(content As String)
        Dim _buff() As Byte = Text.Encoding.UTF8.GetBytes(content)
        Me.PostMemoryStream.Write(_buff, 0, _buff.Length)
    End Sub

    Public Sub Add(name As String, value As String)
        If Me.IsLocked Then
            Return
        End If

        Dim postFormat As New System.Text.StringBuilder()
        ' Keeps a readable summary only, e.g. Add("a","1") then Add("b","2") gives "a=1;b=2".
        Me.PostMemoryString &= If(Not String.IsNullOrEmpty(Me.PostMemoryString), ";", String.Empty) & name & "=" & value

        postFormat.AppendLine("--{0}")
        postFormat.AppendLine("Content-Disposition: form-data; name=""{1}""")
        postFormat.AppendLine()
        postFormat.AppendLine("{2}")
        ' {0} is the boundary, {1} the field name and {2} the value; AppendLine ends each line
        ' with Environment.NewLine.
        Me.WriteContent(String.Format(postFormat.ToString, Me.Boundary, name, value))
    End Sub

    Public Sub AddFile(name As String, path As String)
        If Me.IsLocked Then
            Return
        End If

        Dim postFormat As New System.Text.StringBuilder()
        Me.PostMemoryString &= If(Not String.IsNullOrEmpty(Me.PostMemoryString), ";", String.Empty) & name & "=" & path

        postFormat.AppendLine("--{0}")
        postFormat.AppendLine("Content-Disposition: form-data; name=""{1}""; filename=""{2}""")
        postFormat.AppendLine("Content-Type: application/octet-stream")
        postFormat.AppendLine("Content-Transfer-Encoding: binary")
        postFormat.AppendLine()
        ' The header carries only the file name, not its directory; the raw file bytes follow
        ' right after the blank line.
        Me.WriteContent(String.Format(postFormat.ToString, Me.Boundary, name, System.IO.Path.GetFileName(path)))

        ' FileShare.ReadWrite lets the file be read while other processes still have it open for
        ' writing.
        Using stream As New System.IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            Dim buff(4096) As Byte
            Dim len As Integer = 0
            While True
                len = stream.Read(buff, 0, buff.Length)
                If len.Equals(0) Then
                    Exit While
                End If
                Me.PostMemoryStream.Write(buff, 0, len)
            End While
        End Using
        ' Ends the binary content with a line break so the next delimiter starts on its own line.
        Me.WriteContent(Environment.NewLine)
    End Sub

    Public Sub AddEoD()
        If Me.IsLocked Then
            Return
        End If
        Me.WriteContent(String.Format("--{0}--" & Environment.NewLine, Me.Boundary))
        Me.IsLocked = True
    End Sub

#End Region

#Region "出力"
    Public Overrides Function ToString() As String
        Return Me.PostMemoryString
    End Function

    Public Overloads Function ToBytes() As Byte()
        ' Because the end delimiter is added here, calling ToBytes also locks the object against
        ' further adds.
        If Not Me.IsLocked Then
            Me.AddEoD()
        End If
        Return Me.PostMemoryStream.ToArray
    End Function
#End Region

#Region "オーバライド(リソースの開放)"
    'リソースの開放'
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' Only the memory stream is released, and only through Dispose(); setting it to Nothing
        ' lets a repeated call skip it.
        If disposing Then
            If Not Me.PostMemoryStream Is Nothing Then
                Me.PostMemoryStream.Close()
                Me.PostMemoryStream.Dispose()
                Me.PostMemoryStream = Nothing
            End If
        End If
    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
