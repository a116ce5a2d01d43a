' Declares the designer-managed controls and components of a Windows Forms window. These are
' panels, a tree view, list views, buttons, three context menus, four BackgroundWorker components
' and a FolderBrowserDialog. The file also supplies the Win32 plumbing for reading and writing a
' list view's column header format flags, such as its sort arrows. Two SendMessage overloads share
' one native entry point. A caller first sends LVM_GETHEADER to get the header control's handle,
' then sends HDM_GETITEM or HDM_SETITEM with an HDITEM to that handle.
Imports System.IO
Imports System.Security.Cryptography
Imports System.ComponentModel

Imports TELSALIA.CrossRide.Component
Imports TELSALIA.CrossRide.Library.WebAPI
Imports TELSALIA.CrossRide.WebAPI.Response
Imports TELSALIA.CrossRide.WebAPI.Response.Data

Namespace TELSALIA.CrossRide
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FILF0001
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form is still disposed even if releasing the
        ' components container throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), not during
            ' finalization. The field stays Nothing when the designer never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, methods with Handles clauses bind to them. Assigning a
    ''' new control to a field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents tlpBase As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpHeader As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents picAddres As System.Windows.Forms.PictureBox
    Friend WithEvents picTitleLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnAddDir As System.Windows.Forms.Button
    Friend WithEvents btnAddFil As System.Windows.Forms.Button
    Friend WithEvents btnOpenFL As System.Windows.Forms.Button
    Friend WithEvents btnSaveFL As System.Windows.Forms.Button
    Friend WithEvents btnOnLock As System.Windows.Forms.Button
    Friend WithEvents btnUnLock As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnDelSC As System.Windows.Forms.Button
    Friend WithEvents btnAddSC As System.Windows.Forms.Button
    Friend WithEvents flpAddress As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents spcMain As System.Windows.Forms.SplitContainer
    Friend WithEvents trvDirTree As System.Windows.Forms.TreeView
    Friend WithEvents lsvDirList As System.Windows.Forms.ListView
    Friend WithEvents lvcNAME As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvcSIZE As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvcDTUP As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvcNMED As System.Windows.Forms.ColumnHeader
    Friend WithEvents tlpLeft As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents rbn02_SC As System.Windows.Forms.RadioButton
    Friend WithEvents rbn01_CB As System.Windows.Forms.RadioButton
    Friend WithEvents pnlLeftContent As System.Windows.Forms.Panel
    Friend WithEvents tabLeftContent As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lsvSCList As System.Windows.Forms.ListView
    Friend WithEvents imgDirFile As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Each BackgroundWorker runs its DoWork off the UI thread. Its progress and completion events
    ''' come back through the synchronization context of the thread that started it, so the UI
    ''' thread can touch controls there.
    ''' </summary>
    Friend WithEvents bgwGetInfo As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwSetInfo As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwDownload As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwUpload As System.ComponentModel.BackgroundWorker
    Friend WithEvents fbdSaveFile As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tlpDirList As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents wtbSearchWord As WatermarkTextBox
    Friend WithEvents cmsDirTree As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tmiDTR_AddDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiDTR_SaveDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiDTR_AddFil As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssDTR_Sepa01 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmiDTR_AddSC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSctList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tmiSLS_OpenPT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssSLS_Sepa01 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmiSLS_DelSC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsDirList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tmiDLS_AddDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiDLS_SaveDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiDLS_AddFil As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiDLS_OpenFL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiDLS_SaveFL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssDLS_Sepa01 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmiDLS_EdtDir As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiDLS_OpenPT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiDLS_AddSC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssDLS_Sepa02 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmiDLS_Lock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmiDLS_UnLock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tssDLS_Sepa03 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tmiDLS_Delete As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' This overload suits messages whose lParam is a plain value or zero. LVM_GETHEADER is one,
    ''' and it returns the list view's header control handle as the result.
    ''' </summary>
    Private Declare Unicode Function SendMessage Lib "user32.dll" Alias "SendMessageW" _
        (ByVal hwnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, _
         ByVal lParam As IntPtr) As IntPtr
    Const LVM_FIRST As Integer = &H1000
    ''' <summary>
    ''' 0x1000 + 31 gives 0x101F, the list view message that asks for the header handle.
    ''' </summary>
    Const LVM_GETHEADER As Integer = LVM_FIRST + 31

    ''' <summary>
    ''' Overload resolution picks this form when an HDITEM is passed. ByRef lets the header control
    ''' fill the structure on a get and read it on a set, and the Boolean result reports success.
    ''' </summary>
    Private Declare Unicode Function SendMessage Lib "user32.dll" Alias "SendMessageW" _
        (ByVal hwnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, _
         ByRef lParam As HDITEM) As Boolean

    Const HDM_FIRST As Integer = &H1200
    ''' <summary>
    ''' 0x1200 + 11 gives 0x120B and 0x1200 + 12 gives 0x120C. The plain and W names carry the same
    ''' values, so with the Unicode declaration both address the wide-character messages.
    ''' </summary>
    Const HDM_GETITEM As Integer = HDM_FIRST + 11
    Const HDM_GETITEMW As Integer = HDM_FIRST + 11
    Const HDM_SETITEM As Integer = HDM_FIRST + 12
    Const HDM_SETITEMW As Integer = HDM_FIRST + 12

    ''' <summary>
    ''' Putting HDI_FORMAT in the HDITEM mask tells the header that only the format field is being
    ''' read or written, so other fields are ignored.
    ''' </summary>
    Const HDI_FORMAT As Integer = &H4
    ''' <summary>
    ''' The sort-up and sort-down arrows are separate bits in the format field, 0x400 and 0x200.
    ''' Switching the arrow means clearing one bit and setting the other, and clearing both shows no
    ''' arrow.
    ''' </summary>
    Const HDF_SORTUP As Integer = &H400
    Const HDF_SORTDOWN As Integer = &H200

End Class
End Namespace
