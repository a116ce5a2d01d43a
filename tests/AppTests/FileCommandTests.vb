Imports System.IO
Imports System.Text

''' <summary>
''' The file window's commands (folders, upload, download, open-edit-upload, lock, delete, shortcuts)
''' against the server stand-in, through the window as Main opens it. Local files live in a fresh
''' folder of the test.
''' </summary>
Public Class FileCommandTests
    Implements IDisposable

    Private ReadOnly Local As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "fm-" & Guid.NewGuid.ToString("N"))).FullName

    Private Function MakeFile(relative As String, text As String) As String
        Dim p = Path.Combine(Local, relative)
        Directory.CreateDirectory(Path.GetDirectoryName(p))
        File.WriteAllText(p, text)
        Return p
    End Function

    Private Shared Function Text(n As GsServer.Node) As String
        Return Encoding.UTF8.GetString(n.Bytes)
    End Function

    ''' <summary>Drops local files or folders on the file list, as Explorer does.</summary>
    Private Shared Sub Drop(w As FileWindow, ParamArray paths() As String)
        Dim data As New DataObject(DataFormats.FileDrop, paths)
        Dim enter As New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
        w.Call("LvwDirectory_DragEnter", w.List, enter)
        Assert.Equal(DragDropEffects.Copy, enter.Effect)
        w.Run(Sub() w.Call("LvwDirectory_DragDrop", w.List, New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)))
    End Sub

    Private Shared Sub ClickUpload(w As FileWindow)
        w.Answer(Of UploadDialog)(Sub(f) FileWindow.Click(f, "btnUpload"))
    End Sub

    <Fact>
    Public Sub AddAndRenameFolders()
        Using w As New FileWindow
            w.Open("共有キャビネット/資料")
            ' An empty name is refused by the input box; the second try gives a name.
            Dim seen As New List(Of String)
            w.Answer(Of InputBoxEx)(Sub(f) FileWindow.Click(f, "btnOK"))
            w.AnswerMessage("OK", seen)
            w.Answer(Of InputBoxEx)(Sub(f)
                                        f.Controls.Find("txbResult", True).Single.Text = "議事録"
                                        FileWindow.Click(f, "btnOK")
                                    End Sub)
            w.Run(Sub() w.Ctl(Of Button)("btnAddDir").PerformClick())
            Assert.Equal({"必ず入力してください。"}, seen)
            Assert.NotNull(w.Item("共有キャビネット/資料/議事録"))
            Assert.NotNull(w.Node("共有キャビネット/資料/議事録"))
            Assert.Equal("資料", w.Tree.SelectedNode.Text)
            ' The command and its refresh lock the form once: the layout runs again afterwards.
            Assert.Equal(0, FileWindow.Get(Of Integer)(w.Window, "layout_suspended"))

            ' Rename from the list's label edit; a name over 50 characters is refused.
            Dim index = Array.IndexOf(w.Names, "議事録")
            w.AnswerMessage("OK", seen)
            w.Run(Sub() w.Call("LvwDirectory_AfterLabelEdit", w.List, New LabelEditEventArgs(index, New String("x"c, 51))))
            Assert.Equal("50文字以内で入力してください。", seen.Last)
            w.Run(Sub() w.Call("LvwDirectory_AfterLabelEdit", w.List, New LabelEditEventArgs(index, "議事録2024")))
            Assert.NotNull(w.Item("共有キャビネット/資料/議事録2024"))
            Assert.Contains("議事録2024", w.Names)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Local, True)
    End Sub

End Class
