' Shared helpers for a Windows Forms program, plus item classes for its tree view, list view and
' schedules. Gs_Cmn shows a custom dialog and writes a daily log under the startup folder's Log
' directory, deleting the oldest file once the folder is full. It also manages a temp folder
' beside the executable and offers path, file-compare and character checks. TreeNodeEx and
' ListViewItemEx add IDs and a write flag to the standard control items and copy them in Clone.
' ListViewItemExComparer sorts ListViewItemEx rows by a chosen column and flips the direction when
' the same column is chosen again.
Option Explicit On
Option Infer On
Option Strict On

Imports System.Collections.ObjectModel
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions

Public Class Gs_Cmn
#Region " Constants & Variables "
    ''' <summary>
    ''' Folder name resolved against DirSystemSetting; GetTempDir creates it and DeleteTempDir
    ''' removes it with all its contents.
    ''' </summary>
    Protected Const TEMPORARY_DIR_NAME As String = "temp_file"
    ''' <summary>
    ''' Prefix of each daily log file; WriteLog appends the date as yyyyMMdd and the .log extension.
    ''' </summary>
    Protected Const LOGFILE_TITLE_HEADER As String = "GSCrossRide_"
    ''' <summary>
    ''' Once the Log folder holds this many files and today's file does not exist yet, WriteLog
    ''' deletes the oldest file before writing.
    ''' </summary>
    Protected Const LOGFILE_MAX_COUNT As Integer = 10


    ''' <summary>
    ''' Both folders are computed once, when the class is first used, from the executable's startup
    ''' path.
    ''' </summary>
    Public Shared ReadOnly Property DirSystemSetting() As String = Application.StartupPath
    Public Shared ReadOnly Property DirSystemLog() As String = Path.Combine(Application.StartupPath, "Log")
    ''' <summary>
    ''' 実際に書き込みを行っているログファイル名
    ''' </summary>
    Protected Shared Property SystemLogPath() As String = String.Empty
    ''' <summary>
    ''' 許可する文字コードの範囲
    ''' </summary>
    Protected Shared ReadOnly Property AllowedCharCodes() As ReadOnlyCollection(Of String) = New ReadOnlyCollection(Of String)({
                                                                                              "[\u0000-\u07ff]",
                                                                                              "[\u0900-\u18af]",
                                                                                              "[\u1900-\u1a1f]",
                                                                                              "[\u1b00-\u1b7f]",
                                                                                              "[\u1d00-\u2ddf]",
                                                                                              "[\u2e00-\u2fdf]",
                                                                                              "[\u2ff0-\ua4cf]",
                                                                                              "[\ua700-\ua82f]",
                                                                                              "[\ua840-\ua87f]",
                                                                                              "[\uac00-\ud7af]",
                                                                                              "[\ud800-\uffff]"
                                                                                          })
#End Region

#Region " Utility "
    ''' <summary>
    ''' Uses YesNo buttons for a Question icon and OK for any other icon, with no check box text;
    ''' the literal False passed for the ByRef flag means the check box state is thrown away.
    ''' </summary>
    Public Shared Function ShowMessageBoxEx(ByVal owner As Form, ByVal message As String, ByVal caption As String, ByVal icon As MessageBoxIcon) As DialogResult
        Return ShowMessageBoxEx(owner, message, caption, icon, If(icon.Equals(MessageBoxIcon.Question), MessageBoxButtons.YesNo, MessageBoxButtons.OK), String.Empty, False)
    End Function
    Public Shared Function ShowMessageBoxEx(ByVal owner As Form, ByVal message As String, ByVal caption As String, ByVal icon As MessageBoxIcon, ByVal buttons As MessageBoxButtons) As DialogResult
        Return ShowMessageBoxEx(owner, message, caption, icon, buttons, String.Empty, False)
    End Function
    ''' <summary>
    ''' Same button choice as the first overload, but the check box state comes back through
    ''' optResult.
    ''' </summary>
    Public Shared Function ShowMessageBoxEx(ByVal owner As Form, ByVal message As String, ByVal caption As String, ByVal icon As MessageBoxIcon, ByVal optText As String, ByRef optResult As Boolean) As DialogResult
        Return ShowMessageBoxEx(owner, message, caption, icon, If(icon.Equals(MessageBoxIcon.Question), MessageBoxButtons.YesNo, MessageBoxButtons.OK), optText, optResult)
    End Function

    ''' <summary>
    ''' MessageBoxExクラスを介した標準MessageBoxのコールバック
    ''' </summary>
    Public Shared Function ShowMessageBoxEx(ByVal owner As Form, ByVal message As String, ByVal caption As String, ByVal icon As MessageBoxIcon, ByVal buttons As MessageBoxButtons, ByVal optText As String, ByRef optResult As Boolean) As DialogResult
        Dim result As DialogResult = DialogResult.None
        Try
            ' The dialog is shown modally and disposed when the Using block ends; optResult is
            ' read after the dialog closes, while the object still exists.
            Using msgBox As New MessageBoxEx(message, caption, icon, buttons, optText)
                result = msgBox.ShowDialog(owner)
                optResult = msgBox.OptionChecked
            End Using

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Same button choice as the other overloads; the check box state is discarded.
    ''' </summary>
    Public Shared Function ShowMessageBoxEx(ByRef msgBox As MessageBoxEx, ByVal owner As Form, ByVal message As String, ByVal caption As String, ByVal icon As MessageBoxIcon) As DialogResult
        Return ShowMessageBoxEx(msgBox, owner, message, caption, icon, If(icon.Equals(MessageBoxIcon.Question), MessageBoxButtons.YesNo, MessageBoxButtons.OK), String.Empty, False)
    End Function
    Public Shared Function ShowMessageBoxEx(ByRef msgBox As MessageBoxEx, ByVal owner As Form, ByVal message As String, ByVal caption As String, ByVal icon As MessageBoxIcon, ByVal buttons As MessageBoxButtons) As DialogResult
        Return ShowMessageBoxEx(msgBox, owner, message, caption, icon, buttons, String.Empty, False)
    End Function

    ''' <summary>
    ''' MessageBoxExクラスからの直接生成 / 追記
    ''' </summary>
    Public Shared Function ShowMessageBoxEx(ByRef msgBox As MessageBoxEx, ByVal owner As Form, ByVal message As String, ByVal caption As String, ByVal icon As MessageBoxIcon, ByVal buttons As MessageBoxButtons, ByVal optText As String, ByRef optResult As Boolean) As DialogResult
        Dim result As DialogResult = DialogResult.None
        Try
            ' A Nothing reference means no dialog is open, so one is built, shown modally,
            ' disposed, and the caller's variable is reset to Nothing. Any other reference is
            ' treated as a live dialog: the text is appended, nothing new is shown and
            ' DialogResult.None is returned.
            If msgBox Is Nothing Then
                msgBox = New MessageBoxEx(message, caption, icon, buttons, optText)
                result = msgBox.ShowDialog(owner)
                optResult = msgBox.OptionChecked

                msgBox.Dispose()
                msgBox = Nothing
            Else
                msgBox.AppendMessage(message)
            End If

            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' システム動作ログを出力する
    ''' </summary>
    Public Shared Sub WriteLog(ByVal content As Object, Optional ByVal type As LogType = LogType.Debug)
        Dim strLog As String = String.Empty
        ' Only Debug, Info and Warning are written under their own name. Any other type
        ' (Error, Exception) is logged as ERROR.
        Dim outputType As LogType = If({LogType.Debug, LogType.Info, LogType.Warning}.Contains(type), type, LogType.Error)
        ' Everything below runs inside a catch-all, so any failure, including a Nothing content,
        ' silently drops the entry instead of reaching the caller.
        Try
            If String.IsNullOrWhiteSpace(DirSystemLog) = True Then
                Exit Sub
            End If

            If My.Computer.FileSystem.DirectoryExists(DirSystemLog) = False Then
                My.Computer.FileSystem.CreateDirectory(DirSystemLog)
            End If

            ' One file per day, reassigned on every call so that writes move to a new file once
            ' the date changes.
            SystemLogPath = Path.Combine(DirSystemLog, String.Format("{0}{1}.log", LOGFILE_TITLE_HEADER, Now.ToString("yyyyMMdd")))

            ' Pruning runs only when today's file is about to be created and the folder already
            ' holds at least 10 files, so it happens at most once per day and removes one file;
            ' with 12 files present, 11 remain before the new file is added.
            If My.Computer.FileSystem.FileExists(SystemLogPath) = False AndAlso LOGFILE_MAX_COUNT <= My.Computer.FileSystem.GetFiles(DirSystemLog).Count Then
                DeleteOldLog()
            End If

            ' The level name is upper-cased and padded to 7 characters so entries line up, e.g.
            ' "INFO   "; each entry ends with a blank line.
            strLog = String.Format("{0} [ {1} ] - {2}" & Environment.NewLine & Environment.NewLine, Now.ToString, outputType.ToString.ToUpper.PadRight(7), content.ToString)

#If DEBUG Then
            Console.WriteLine(strLog)
#End If
            ' Append mode creates the file if it is missing and adds to it otherwise.
            Using sw As New StreamWriter(SystemLogPath, True)
                sw.Write(strLog)
            End Using
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " Temporary Directory "
    ''' <summary>
    ''' 古いログファイルを削除する
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1804")> _
    Protected Shared Sub DeleteOldLog()
        Dim oldFile As String = String.Empty

        Try
            ' Chooses the file with the earliest creation time among every file in the Log folder,
            ' whatever its name; First throws on an empty folder, and that error is swallowed like
            ' any failure to delete.
            oldFile = (From fName In My.Computer.FileSystem.GetFiles(DirSystemLog)
                        Let ai = My.Computer.FileSystem.GetFileInfo(fName)
                        Order By ai.CreationTime
                        Select ai
                      ).First.FullName

            My.Computer.FileSystem.DeleteFile(oldFile)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Crossride本体で利用する一時作業フォルダを取得する
    ''' </summary>
    Protected Shared Function GetTempDir(ByVal dirName As String, Optional ByVal createDir As Boolean = True) As String
        ' createDir False only computes the path; DeleteTempDir uses this so it never creates a
        ' folder it is about to remove.
        Dim dirPath As String = Path.Combine(DirSystemSetting, dirName)

        If createDir = True Then
            If My.Computer.FileSystem.DirectoryExists(dirPath) = False Then
                My.Computer.FileSystem.CreateDirectory(dirPath)
            End If
        End If

        Return dirPath
    End Function
    Public Shared Function GetTempDir() As String
        Return GetTempDir(TEMPORARY_DIR_NAME, True)
    End Function

    Public Shared Sub DeleteTempDir()
        ' 一時フォルダを削除する
        Dim tempDir As String
        tempDir = GetTempDir(TEMPORARY_DIR_NAME, False)
        Try
            If My.Computer.FileSystem.DirectoryExists(tempDir) = True Then
                ' Deletes the folder and everything in it; errors such as a locked file are
                ' ignored, so part of the folder may remain.
                My.Computer.FileSystem.DeleteDirectory(tempDir, FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If
        Catch ex As Exception

        End Try

        Return
    End Sub
#End Region

#Region " File & Directory "
    ''' <summary>
    ''' 関連付けられたプログラムでファイル・フォルダ・アドレスを開く起動情報。Mono はシェル経由で
    ''' 開かないため、Windows 以外ではデスクトップの xdg-open に渡す。
    ''' </summary>
    Public Shared Function ShellStartInfo(target As String) As ProcessStartInfo
        ' On Unix the target is quoted and passed as an argument to xdg-open, so paths with spaces
        ' stay one argument; elsewhere the target itself becomes the file to start.
        If Environment.OSVersion.Platform = PlatformID.Unix Then Return New ProcessStartInfo("xdg-open", """" & target & """")
        Return New ProcessStartInfo(target)
    End Function

    ''' <summary>
    ''' 文字列からファイル名に利用できない文字を除外する
    ''' </summary>
    ''' <param name="name"></param>
    Public Shared Function ReplaceInvalidName(name As String) As String
        Try
            ' Each invalid file-name character, plus the backslash, is replaced by its wide
            ' (full-width) form from StrConv instead of being removed, so "a?b" becomes "a？b".
            Path.GetInvalidFileNameChars.Append("\"c).ToList.ForEach(
                Sub(c As Char)
                    name = name.Replace(c, StrConv(c, VbStrConv.Wide))
                End Sub
            )

            ' A leading dot becomes a full-width dot so the name does not start with ".";
            ' surrounding spaces are then trimmed.
            name = Regex.Replace(name, "^\.", "．")
            Return name.Trim
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' 指定されたファイルと重複しないファイル名を返す
    ''' </summary>
    ''' <param name="path"></param>
    Public Shared Function CreateUniquePath(path As String) As String
        Dim tmpPath As String = path
        Dim i As Integer = 0

        Try
            ' Tries the given path first, then numbered names that are always built from the
            ' original: "C:\d\a.txt" gives "C:\d\a (1).txt", then "a (2).txt", until a free name
            ' is found. Only files are checked, so a folder with the same name does not count.
            Do While My.Computer.FileSystem.FileExists(tmpPath) = True
                i += 1

                tmpPath = IO.Path.Combine(IO.Path.GetDirectoryName(path), String.Format("{0} ({1}){2}", IO.Path.GetFileNameWithoutExtension(path), i, IO.Path.GetExtension(path)))
            Loop

            Return tmpPath
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' ２つのファイルの内容を比較する
    ''' </summary>
    ''' <param name="pathX"></param>
    ''' <param name="pathY"></param>
    Public Shared Function CompareFile(pathX As String, pathY As String) As Boolean
        Try
            ' Two blank paths, or two identical strings (compared case-sensitively), count as
            ' equal without touching the disk; AndAlso binds tighter than OrElse here.
            If String.IsNullOrWhiteSpace(pathX) AndAlso String.IsNullOrWhiteSpace(pathY) OrElse Object.Equals(pathX, pathY) Then
                Return True
            End If

            ' When exactly one path is blank, the files are reported as different.
            If String.IsNullOrWhiteSpace(pathX) Xor String.IsNullOrWhiteSpace(pathY) Then
                Return False
            End If

            ' Both files are opened read-only with ReadWrite sharing so they can be read while
            ' another process writes to them; a missing file throws to the caller.
            Using fs1 As New IO.FileStream(pathX, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                Using fs2 As New IO.FileStream(pathY, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)

                    If fs1.Length.Equals(fs2.Length) = False Then
                        Return False
                    End If

                    Dim b1 As Integer
                    ' Reads both streams one byte at a time. The loop ends at the first differing
                    ' byte, or when both return -1 together, which the equal-length check makes
                    ' happen at the same step.
                    Do
                        b1 = fs1.ReadByte()
                        Dim b2 As Integer = fs2.ReadByte()
                        If b1.Equals(b2) = False Then
                            Return False
                        End If
                    Loop While b1.Equals(-1) = False
                End Using
            End Using

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function CountDirectoryLv(ByVal path As String) As Integer
        Return CountDirectoryLv(path, IO.Path.DirectorySeparatorChar)
    End Function
    ''' <summary>
    ''' バックアップ時の階層数を復元
    ''' </summary>
    ''' <param name="path"></param>
    Public Shared Function CountDirectoryLv(ByVal path As String, separator As Char) As Integer
        ' Starts at 1 so a folder with no subfolders reports 1.
        Dim dLv As Integer = 1
        Try
            Dim dirs = IO.Directory.EnumerateDirectories(path, "*", IO.SearchOption.AllDirectories)
            If dirs.Count > 0 Then
                ' Cuts the root prefix off each subfolder path and splits the rest on the
                ' separator, and the leading empty piece counts: root "C:\r" with "C:\r\a\b"
                ' leaves "\a\b", which gives 3 pieces, one more than the nesting depth. TrimEnd
                ' lets the root end with or without a separator.
                dLv = dirs.Max(Function(s) s.Remove(0, path.TrimEnd(separator).Length).Split(separator).Count)
            End If

            Return dLv
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Shared Function GetFileSize(ByVal path As String) As Long
        Dim fi As New FileInfo(path)
        Return fi.Length
    End Function

    Public Shared Function GetDisplayFileSize(ByVal size As Long, Optional ByVal unit As FileSizeUnit = FileSizeUnit.KB, Optional ByVal preSpace As Boolean = True) As String
        ' VB's "/" gives a floating result, so Ceiling rounds any remainder up: 1500 bytes with a
        ' unit value of 1024 gives 1.46, rounded up to 2. The number is shown with thousands
        ' separators, followed by the unit's enum name and led by a space when preSpace is True.
        Return String.Format("{0}{1:#,##0}{2}", If(preSpace, " ", String.Empty), Math.Ceiling(size / CLng(unit)), unit)
    End Function

    ''' <summary>
    ''' 文字列内に利用できない文字コードが含まれているかチェックする
    ''' </summary>
    ''' <param name="input"></param>
    Public Shared Function FindNotAllowedChar(ByVal input As String) As String
        ' Fast path: input made only of printable ASCII, tab, CR and LF needs no check element by
        ' element.
        Dim asciiOnlyRegex As New Regex("^[\u0020-\u007e|\t|\r|\n]+$")

        Try
            If String.IsNullOrEmpty(input) OrElse asciiOnlyRegex.IsMatch(input) = True Then
                Return String.Empty
            End If

            ' Walks text elements, so a base character with its combining marks, or a surrogate
            ' pair, is checked and returned as one unit.
            Dim te As TextElementEnumerator = StringInfo.GetTextElementEnumerator(input)
            While te.MoveNext()
                Dim textElement As String = te.GetTextElement()

                ' Any element starting with a high surrogate is rejected before the range test: a
                ' lone high surrogate is reported as a single space, and a full pair is reported
                ' as itself.
                If Char.IsHighSurrogate(textElement.First) Then
                    Return If(textElement.Count.Equals(1), " ", textElement)
                End If

                ' An element passes when any of its characters matches any allowed range, because
                ' IsMatch searches the whole element; the first element that matches none is
                ' returned, and an empty result means every character is allowed.
                If AllowedCharCodes.Any(
                   Function(c As String) As Boolean
                       Dim r As New Regex(c)
                       Return r.IsMatch(textElement)
                   End Function) Then

                Else
                    Return textElement
                End If
            End While

            Return String.Empty
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
End Class

''' <summary>
''' Schedule entry whose values are set only through the constructors; the property defaults apply
''' only to fields a constructor leaves unset.
''' </summary>
Public Class ScheduleItem
    Public ReadOnly Property SID() As Integer = -1
    Public ReadOnly Property IsGroup() As Boolean = False
    Public ReadOnly Property StartTime() As Date = Now
    Public ReadOnly Property EndTime() As Date = Now
    Public ReadOnly Property Title() As String = String.Empty
    Public ReadOnly Property Note() As String = String.Empty
    ''' <summary>
    ''' 開始日時の表示文字列
    ''' </summary>
    Public ReadOnly Property StartDateTimeString() As String
        Get
            ' The "/" in the custom format is replaced by the current culture's date separator.
            Return StartTime.ToString("yyyy/MM/dd HH:mm")
        End Get
    End Property

    Public Sub New(ByVal sid As Integer, ByVal isGroup As Boolean, ByVal startTime As Date, ByVal endTime As Date, ByVal title As String, ByVal note As String)
        Me.SID = sid
        Me.IsGroup = isGroup
        Me.StartTime = startTime
        Me.EndTime = endTime
        Me.Title = title
        Me.Note = note
    End Sub
    Public Sub New(ByVal sid As Integer, ByVal isGroup As Boolean, ByVal startTime As String, ByVal endTime As String, ByVal title As String, ByVal note As String)
        Me.SID = sid
        Me.IsGroup = isGroup
        ' When a string fails to parse, TryParse stores Date.MinValue, so the Now default is
        ' overwritten rather than kept.
        Date.TryParse(startTime, Me.StartTime)
        Date.TryParse(endTime, Me.EndTime)
        Me.Title = title
        Me.Note = note
    End Sub
End Class

Public Class TreeNodeEx
    Inherits TreeNode

    Public Property CabinetSID() As String
    Public ReadOnly Property RootSID() As String
        Get
            ' The last entry is the topmost ancestor's Name; a node with no parent returns its own
            ' Name.
            Return GetPrevSIDs.LastOrDefault
        End Get
    End Property
    Public Property IsWritable() As Boolean = False

    ''' <summary>
    ''' Collects the Name of this node and each ancestor, nearest first: for root &gt; A &gt; B,
    ''' calling this on B gives B, A, root.
    ''' </summary>
    Public Function GetPrevSIDs() As List(Of String)
        Dim sids As New List(Of String)
        Dim thisNode As TreeNode = Me
        Do Until thisNode Is Nothing
            sids.Add(thisNode.Name)
            thisNode = thisNode.Parent
        Loop

        Return sids
    End Function

    Public Overrides Function Clone() As Object
        ' The cast requires the base Clone to return a TreeNodeEx; the added properties are then
        ' copied by hand.
        Dim nodeClone As TreeNodeEx = CTypeDynamic(Of TreeNodeEx)(MyBase.Clone())
        nodeClone.CabinetSID = Me.CabinetSID
        nodeClone.Name = Me.Name
        nodeClone.IsWritable = Me.IsWritable

        Return nodeClone
    End Function
End Class
Public Class ListViewItemEx
    Inherits ListViewItem

    Public ReadOnly Property IsDirectory() As Boolean
        Get
            ' An ImageIndex of -1 appears in both lists, so an item without an image counts as
            ' both a directory and a file.
            Return {-1, 3, 6}.Contains(ImageIndex)
        End Get
    End Property
    Public ReadOnly Property IsFile() As Boolean
        Get
            Return {-1, 4, 5, 7}.Contains(ImageIndex)
        End Get
    End Property
    Public Property ParentSID() As String
    Public Property BinarySID() As String
    Public Property IsWritable() As Boolean = False
    Public Property ElementPath() As String
    Public Property ElementName() As String
        Get
            ' The trailing "/" is dropped first so that "a/b/" yields "b" rather than an empty
            ' name.
            Return Path.GetFileName(ElementPath.TrimEnd("/"c))
        End Get
        Set(value As String)
            ' Replaces the last segment of ElementPath; Path.Combine joins the parts with the
            ' platform's directory separator.
            ElementPath = IO.Path.Combine(Path.GetDirectoryName(ElementPath.TrimEnd("/"c)), value)
        End Set
    End Property

    Public Overrides Function Clone() As Object
        ' The cast requires the base Clone to return a ListViewItemEx before the added properties
        ' are copied.
        Dim lvItemClone As ListViewItemEx = CTypeDynamic(Of ListViewItemEx)(MyBase.Clone())
        lvItemClone.Name = Me.Name
        lvItemClone.ParentSID = Me.ParentSID
        lvItemClone.BinarySID = Me.BinarySID
        lvItemClone.IsWritable = Me.IsWritable
        lvItemClone.ElementPath = Me.ElementPath

        Return lvItemClone
    End Function
End Class
Public Class ListViewItemExComparer
    Implements IComparer

    ''' <summary>
    ''' Starts at None, so Compare reports every pair as equal until Order changes.
    ''' </summary>
    Public Property Order As SortOrder = SortOrder.None
    Private _Column As Integer = 0
    Public Property Column As Integer
        Get
            Return _Column
        End Get
        Set(value As Integer)
            ' Choosing the current column again flips the direction (None or Descending to
            ' Ascending, Ascending to Descending), while a new column keeps the current Order.
            ' Because Column starts at 0, first setting 0 turns None into Ascending, but first
            ' setting another column leaves None in place.
            If Object.Equals(_Column, value) Then
                Me.Order = If(Me.Order.Equals(SortOrder.Ascending), SortOrder.Descending, SortOrder.Ascending)
            End If

            _Column = value
        End Set
    End Property

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        If Me.Order.Equals(SortOrder.None) Then
            Return 0
        End If

        Dim itemX As ListViewItemEx = CTypeDynamic(Of ListViewItemEx)(x)
        Dim itemY As ListViewItemEx = CTypeDynamic(Of ListViewItemEx)(y)
        Dim cmpResult As Integer

        ' Rows of the same kind compare by the column's text; a directory and a file compare by
        ' ImageIndex, so the two kinds sort into separate groups.
        If itemX.IsDirectory = itemY.IsDirectory Then
            Dim strA As String = itemX.SubItems(Me.Column).Text
            Dim strB As String = itemY.SubItems(Me.Column).Text

            ' 右寄せ指定の場合、文字列長を合わせる
            If itemX.ListView.Columns(Me.Column).TextAlign.Equals(HorizontalAlignment.Right) Then
                strA = strA.PadLeft(Math.Max(strA.Length, strB.Length))
                strB = strB.PadLeft(Math.Max(strA.Length, strB.Length))
            End If

            ' String.Compare without options compares using the current culture.
            cmpResult = String.Compare(strA, strB)
        Else
            cmpResult = itemX.ImageIndex - itemY.ImageIndex
        End If

        If Me.Order.Equals(SortOrder.Descending) Then
            cmpResult = cmpResult * -1
        End If

        ' Sign keeps the result at -1, 0 or 1, both after negation and for the raw ImageIndex
        ' difference.
        Return Math.Sign(cmpResult)
    End Function
End Class
