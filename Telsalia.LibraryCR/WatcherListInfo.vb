''' <summary>ウォッチ定義情報</summary>
Public Class WatcherListInfo

    ''' <summary>キャビネットSID</summary>
    Public Property CabinetSID As String = String.Empty

    ''' <summary>フォルダSID</summary>
    Public Property SID As String = String.Empty

    ''' <summary>書込可能</summary>
    Public Property IsWritable As Boolean = False

    ''' <summary>
    ''' Backing field for FilePath; BackupPath is always derived from it in the setter.
    ''' </summary>
    Private _FilePath As String = String.Empty

    ''' <summary>ウォッチ定義ファイルのパス</summary>
    Public Property FilePath As String
        Get
            Return _FilePath
        End Get
        Set(value As String)
            ' Assigning the same path again returns early, so no second backup copy is made.
            If Equals(_FilePath, value) Then Return
            _FilePath = value
            If String.IsNullOrEmpty(value) Then
                _BackupPath = String.Empty
            Else
                ' For C:\w\list.xml, the backup becomes C:\w\list_Back.xml, and the current file
                ' is copied there at once.
                _BackupPath = IO.Path.Combine(IO.Path.GetDirectoryName(value), $"{IO.Path.GetFileNameWithoutExtension(value)}_Back{IO.Path.GetExtension(value)}")
                Backup()
            End If
        End Set
    End Property

    ''' <summary>ウォッチ定義ファイルのバックアップパス</summary>
    Public ReadOnly Property BackupPath As String

    ''' <summary>ウォッチ定義ファイルをバックアップする</summary>
    Public Sub Backup()
        Try
            ' Overwrites any earlier backup. Any error, such as a missing source file, is
            ' swallowed, so setting FilePath never throws from here.
            My.Computer.FileSystem.CopyFile(FilePath, BackupPath, True)
        Catch ex As Exception
        End Try
    End Sub

End Class
