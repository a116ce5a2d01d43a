' Turns clicks on three context menus, tree selections and address-bar links into awaited calls to
' ProcCommands or RefreshData. Each handler acts only while IsUserEvent is true. Any exception is
' logged with WriteLog, and UnLockForm runs in Finally, so the form is unlocked even after an
' early Exit Sub or a failure. Commands are formed by OR-ing Command flags, such as Directory Or
' Add.
Imports Telsalia.LibraryCR
Imports System.IO
Imports System.Windows.Forms.ListViewItem

Imports Drawing = System.Drawing

Namespace Telsalia.CrossRide
Partial Public Class FileManager
    Inherits Form

#Region "File Tree Item"

    ''' <summary>
    ''' The owning menu is found with Items.Contains, then the item is matched by reference with Is.
    ''' Each menu is closed before any dialog opens or any command is awaited.
    ''' </summary>
    Private Async Sub CmsXXX_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) _
        Handles cmsDTR.ItemClicked, cmsDLS.ItemClicked, cmsSLS.ItemClicked

        If IsUserEvent Then

            Try

                If cmsDTR.Items.Contains(e.ClickedItem) Then
                    cmsDTR.Close()
                    If e.ClickedItem Is tsmDTR_AddDir Then
                        Dim sDirNm As String = GetNewDirectoryName()
                        ' A blank or whitespace name cancels the add, and Finally still unlocks
                        ' the form.
                        If String.IsNullOrWhiteSpace(sDirNm) Then Exit Sub

                        ' The new directory's parent is the selected tree node's Name, or Nothing
                        ' when no node is selected.
                        Await ProcCommands(Command.Directory Or Command.Add, SelectedTreeNode?.Name, sDirNm)
                    ElseIf e.ClickedItem Is tsmDTR_DownloadDir Then
                        Dim sPath As String
                        ' Cancelling the folder picker aborts without issuing the Save command.
                        If Not fbdDownload.ShowDialog(Me).Equals(DialogResult.OK) Then
                            Exit Sub
                        Else
                            sPath = fbdDownload.SelectedPath
                        End If

                        Await ProcCommands(Command.Save, sPath)
                    ElseIf e.ClickedItem Is tsmDTR_AddFile Then
                        Await ProcCommands(Command.File Or Command.Add)
                    ElseIf e.ClickedItem Is tsmDTR_AddShortCut Then
                        Await ProcCommands(Command.Shortcut Or Command.Add)
                    End If
                ElseIf cmsDLS.Items.Contains(e.ClickedItem) Then
                    cmsDLS.Close()

                    If e.ClickedItem Is tsmDLS_AddDir Then
                        Dim sDirNm As String = GetNewDirectoryName()
                        If String.IsNullOrWhiteSpace(sDirNm) Then Exit Sub

                        Await ProcCommands(Command.Directory Or Command.Add, SelectedTreeNode?.Name, sDirNm)
                    ElseIf e.ClickedItem Is tsmDLS_DownloadDir Then
                        Dim sPath As String
                        If Not fbdDownload.ShowDialog(Me).Equals(DialogResult.OK) Then
                            Exit Sub
                        Else
                            sPath = fbdDownload.SelectedPath
                        End If

                        Await ProcCommands(Command.Save, sPath)

                    ElseIf e.ClickedItem Is tsmDLS_AddFile Then
                        Await ProcCommands(Command.File Or Command.Add)
                    ElseIf e.ClickedItem Is tsmDLS_OpenFile Then
                        ' Open is given the path returned by GetTempDir as its argument.
                        Await ProcCommands(Command.Open, GetTempDir())
                    ElseIf e.ClickedItem Is tsmDLS_Download Then
                        Dim sPath As String
                        If Not fbdDownload.ShowDialog(Me).Equals(DialogResult.OK) Then
                            Exit Sub
                        Else
                            sPath = fbdDownload.SelectedPath
                        End If
                        Await ProcCommands(Command.Save, sPath)

                    ElseIf e.ClickedItem Is tsmDLS_RenameDir Then
                        ' ListViewItem.BeginEdit throws unless LabelEdit is already true on the
                        ' ListView, so LabelEdit must be set first. A Nothing FocusedListItem ends
                        ' up in the Catch below.
                        lvwDirectory.LabelEdit = True
                        FocusedListItem.BeginEdit()
                    ElseIf e.ClickedItem Is tsmDLS_MoveDir Then
                        ' Navigates to the directory of the first selected list item.
                        ' FirstOrDefault passes Nothing to FindDirNode when no item is selected.
                        Await RefreshData(FindDirNode(SelectedListItems.FirstOrDefault), InfoMode.DirList, True)
                    ElseIf e.ClickedItem Is tsmDLS_AddShortCut Then
                        Await ProcCommands(Command.Add Or Command.Shortcut)
                    ElseIf e.ClickedItem Is tsmDLS_Lock Then
                        ' Locking and unlocking share the Lock flag and differ only by Add versus
                        ' Del.
                        Await ProcCommands(Command.Add Or Command.Lock)
                    ElseIf e.ClickedItem Is tsmDLS_UnLock Then
                        Await ProcCommands(Command.Del Or Command.Lock)
                    ElseIf e.ClickedItem Is tsmDLS_Delete Then
                        Await ProcCommands(Command.Del Or Command.File)
                    End If
                ElseIf cmsSLS.Items.Contains(e.ClickedItem) Then
                    cmsSLS.Close()
                    If e.ClickedItem Is tsmSLS_MoveDir Then
                        ' This mirrors the list menu's move item, but it uses the selected
                        ' shortcut items instead.
                        Await RefreshData(FindDirNode(SelectedShortCutItems.FirstOrDefault), InfoMode.DirList, True)
                    ElseIf e.ClickedItem Is tsmSLS_DeleteShortCut Then
                        Await ProcCommands(Command.Shortcut Or Command.Del)
                    End If

                End If

            Catch ex As Exception
                ' Callers cannot await an Async Sub handler, so errors are logged here rather than
                ' rethrown.
                WriteLog(ex, LogType.Error)
            Finally
                UnLockForm()
            End Try
        End If
    End Sub

    Private Async Sub TvwDirectory_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) _
        Handles tvwDirectory.AfterSelect

        If IsUserEvent Then
            Try
                ' The plain TreeNode from the event is converted to TreeNodeEx before the
                ' directory list is refreshed.
                Await RefreshData(CTypeDynamic(Of TreeNodeEx)(e.Node), InfoMode.DirList, True)
            Catch ex As Exception
                WriteLog(ex, LogType.Error)
            Finally
                UnLockForm()
            End Try
        End If
    End Sub
#End Region

#Region "Address Line"
    ''' <summary>
    ''' This handler has no Handles clause, so it runs only for labels attached with AddHandler.
    ''' </summary>
    Private Async Sub FlpAddress_Labels_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If IsUserEvent Then
            Try
                ' A link without LinkData resets the tree selection, the active cabinet and the
                ' SIDs, and sets ActiveIndex to -1. It then refreshes with a Nothing node.
                If e.Link.LinkData Is Nothing Then
                    tvwDirectory.SelectedNode = Nothing
                    ActiveCabinet = Nothing
                    ActiveIndex = -1
                    ActiveDirSIDs = Nothing

                    Await RefreshData(Nothing, InfoMode.DirList, True)
                Else
                    Await RefreshData(CTypeDynamic(Of TreeNodeEx)(e.Link.LinkData), InfoMode.DirList, True)
                End If
            Catch ex As Exception
                WriteLog(ex, LogType.Error)
            Finally
                UnLockForm()
            End Try
        End If
    End Sub
#End Region
End Class
End Namespace
