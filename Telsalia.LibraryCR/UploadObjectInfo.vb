''' <summary>アップロード用オブジェクト情報</summary>
Public Class UploadObjectInfo

    ''' <summary>対象オブジェクトの処理種類</summary>
    Public Property Command As UploadCommand = UploadCommand.None

    ''' <summary>アップロード先親フォルダのSID</summary>
    Public Property SID As String = String.Empty

    ''' <summary>アップロードオブジェクト情報</summary>
    Private _info As IO.FileSystemInfo = Nothing

    ''' <summary>ファイルの場合:True/フォルダの場合:Fales</summary>
    Public ReadOnly Property IsFile As Boolean
        Get
            ' True only when the wrapped object is a FileInfo, so a DirectoryInfo gives False.
            ' Parent, Size, Count and the search methods branch on this flag and then cast _info
            ' to the matching type.
            Return TypeOf _info Is IO.FileInfo
        End Get
    End Property

    ''' <summary>フルパス</summary>
    Public ReadOnly Property FullName As String
        Get
            ' Both constructors either assign _info or throw, so _info is never Nothing here and
            ' these pass-through properties need no null check.
            Return _info.FullName
        End Get
    End Property

    ''' <summary>親フォルダのパス</summary>
    Public Overloads ReadOnly Property Parent As String
        Get
            If IsFile Then
                Dim fi = DirectCast(_info, IO.FileInfo)
                Return fi.DirectoryName
            Else
                Dim di = DirectCast(_info, IO.DirectoryInfo)
                ' A root directory such as C:\ has no parent, so its own root path is returned
                ' instead of Nothing, and callers always receive a path.
                Return If(di.Parent Is Nothing, di.Root.FullName, di.Parent.FullName)
            End If
        End Get
    End Property

    ''' <summary>オブジェクト名</summary>
    Public ReadOnly Property Name As String
        Get
            Return _info.Name
        End Get
    End Property

    ''' <summary>サイズ</summary>
    ''' <remarks>フォルダの場合: フォルダ配下の全ファイルを対象とする</remarks>
    Public ReadOnly Property Size As Long
        Get
            If IsFile Then
                Dim fi = DirectCast(_info, IO.FileInfo)
                Return fi.Length
            Else
                Dim di = DirectCast(_info, IO.DirectoryInfo)
                ' Recomputed on every read by walking all nested subfolders and adding up their
                ' file lengths. An empty folder gives 0, and files of 10 and 20 bytes in any
                ' sub-level give 30.
                Return di.EnumerateFiles("*", IO.SearchOption.AllDirectories).Sum(Function(f) f.Length)
            End If
        End Get
    End Property

    ''' <summary>ファイル数</summary>
    ''' <remarks>フォルダの場合: フォルダ配下の全ファイルを対象とする</remarks>
    Public ReadOnly Property Count As Integer
        Get
            If IsFile Then
                Return 1
            Else
                Dim di = DirectCast(_info, IO.DirectoryInfo)
                ' Re-enumerated recursively on each access. Folders themselves are not counted, so
                ' a tree holding only empty folders gives 0.
                Return di.EnumerateFiles("*", IO.SearchOption.AllDirectories).Count
            End If
        End Get
    End Property

    ''' <summary>最終更新日時</summary>
    Public ReadOnly Property LastWriteTime As Date
        Get
            ' FileSystemInfo keeps the values it has already read, so after the file changes on
            ' disk this and a file's Length stay old until Refresh is called.
            Return _info.LastWriteTime
        End Get
    End Property

    ''' <summary>アップロード可否判定</summary>
    ''' <remarks>
    ''' アップロード処理にて設定する値。
    ''' フォルダオブジェクトの場合、配下のサブフォルダを含むすべてのファイルがアップロード可能な場合に True を設定すること
    ''' </remarks>
    Public Property Result As Boolean = False

    ''' <summary>コンストラクタ</summary>
    ''' <param name="path">パス</param>
    ''' <exception cref="ArgumentException">パス先が存在しない場合</exception>
    Public Sub New(path As String)
        ' The directory test comes first, so a path that exists as a directory always becomes a
        ' DirectoryInfo. A path that exists as neither throws ArgumentException.
        If My.Computer.FileSystem.DirectoryExists(path) Then
            _info = New IO.DirectoryInfo(path)
        ElseIf My.Computer.FileSystem.FileExists(path) Then
            _info = New IO.FileInfo(path)
        Else
            Throw New ArgumentException("パスが無効です。")
        End If

    End Sub

    ''' <summary>コンストラクタ</summary>
    ''' <param name="info">列挙元情報</param>
    Public Sub New(info As IO.FileSystemInfo)
        If info Is Nothing Then Throw New ArgumentNullException(NameOf(info))
        ' The caller's object is kept as given, so later Refresh calls act on it and IsFile
        ' follows its runtime type.
        _info = info

    End Sub

    ''' <summary>オブジェクト情報を更新する</summary>
    Public Sub Refresh()
        _info.Refresh()
    End Sub

    ''' <summary>サブフォルダ列挙</summary>
    ''' <remarks>自身がファイルの場合、空コレクションを返す</remarks>
    Public Function GetSubDirectories() As IEnumerable(Of IO.DirectoryInfo)
        Try
            ' For a file this returns an empty list, not Nothing, so callers can loop without a
            ' check.
            If IsFile Then Return New List(Of IO.DirectoryInfo)
            Dim di = DirectCast(_info, IO.DirectoryInfo)
            ' Unlike Size and Count, this lists only the immediate children, and ToList reads the
            ' whole listing at this call rather than lazily.
            Return di.EnumerateDirectories("*").ToList

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>ファイル列挙</summary>
    ''' <remarks>自身がファイルの場合、空コレクションを返す</remarks>
    Public Function GetSubFiles() As IEnumerable(Of IO.FileInfo)
        Try
            If IsFile Then Return New List(Of IO.FileInfo)
            Dim di = DirectCast(_info, IO.DirectoryInfo)
            Return di.EnumerateFiles("*").ToList

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>FO-1617</summary>
    ''' <remarks>
    ''' [条件]アップロード
    ''' サーバへのアップロード時のサイズ制限を超えているファイルはアップロード処理を行っていないが、
    ''' その内容が「アップロードに失敗しました」と表示されていたので、適切なメッセージを表示するように修正
    ''' </remarks>
    Public Function FindOverSizeFiles(maxSize As Long) As IEnumerable(Of IO.FileInfo)
        Dim fileInfos As New List(Of IO.FileInfo)
        Try
            If Not IsFile Then
                ' Searches every nested level and uses a strict comparison: with maxSize 100, a
                ' 100-byte file is not returned and a 101-byte file is.
                fileInfos.AddRange(
                    DirectCast(_info, IO.DirectoryInfo) _
                    .EnumerateFiles("*", IO.SearchOption.AllDirectories) _
                    .Where(Function(f) (f.Length > maxSize))
                                  )
            Else
                If Size > maxSize Then
                    ' A new FileInfo is built from the path instead of returning _info, so the
                    ' result always holds FileInfo objects.
                    fileInfos.Add(New IO.FileInfo(FullName))
                End If
            End If

            ' When nothing exceeds the limit, this is an empty list, not Nothing.
            Return fileInfos

        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>FO-1617</summary>
    ''' <remarks>
    ''' [条件]アップロード
    ''' ファイル名称が長過ぎる場合システムエラーが発生しているが、その内容が「アップロードに失敗しました」と表示されているため、適切なメッセージを表示するよう修正
    ''' </remarks>
    Public Function FindOverNameLength(maxLength As Integer) As IEnumerable(Of IO.FileInfo)
        Dim fileInfos As New List(Of IO.FileInfo)
        Try
            If Not IsFile Then
                ' Only the file name, without its directory, is measured, and the test is strict:
                ' with maxLength 8, "abcdefgh.t" (10 characters) is returned.
                fileInfos.AddRange(
                    DirectCast(_info, IO.DirectoryInfo) _
                    .EnumerateFiles("*", IO.SearchOption.AllDirectories) _
                    .Where(Function(f) (f.Name.Length > maxLength))
                                 )
            Else
                If Name.Length > maxLength Then
                    fileInfos.Add(New IO.FileInfo(FullName))
                End If
            End If

            Return fileInfos

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
