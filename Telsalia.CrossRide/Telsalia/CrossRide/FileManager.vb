' Declares the designer half of a Windows Forms file manager window. It disposes the designer's
' component container and holds menu items for lock, unlock and delete, a column header and a
' folder browser dialog. It also defines Japanese error and confirmation texts, where the FMT_
' constants take a name or size at {0} through String.Format. The Win32 constants and the two
' SendMessageW overloads let a list view's header handle be fetched with LVM_GETHEADER. A column's
' HDITEM can then be read and written with HDM_GETITEM and HDM_SETITEM under the HDI_FORMAT mask,
' where HDF_SORTUP and HDF_SORTDOWN are the sort arrow bits.
Option Explicit On
Option Infer On

Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Telsalia.CrossRide
Imports Telsalia.LibraryCR
Imports Telsalia.LibraryCR.CommonConst
Imports Telsalia.LibraryCR.CommonIcon
Imports Telsalia.LibraryCR.FileDirectoryAccessFile

Namespace Telsalia.CrossRide
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FileManager
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base Form is disposed even when disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed components are
            ' not touched; components stays Nothing if the designer never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Passing disposing through lets the Form release its own child controls and window
            ' handle in the matching mode.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents, so handlers can attach to these items' events through Handles clauses.
    ''' </summary>
    Friend WithEvents tsmDLS_Lock As ToolStripMenuItem
    Friend WithEvents tsmDLS_UnLock As ToolStripMenuItem
    Friend WithEvents tssDLS_03 As ToolStripSeparator
    Friend WithEvents tsmDLS_Delete As ToolStripMenuItem
    Friend WithEvents ColumnHeader1 As ColumnHeader
    ''' <summary>
    ''' Also declared WithEvents, so Handles clauses can bind to the dialog's events like those of
    ''' the menu items above.
    ''' </summary>
    Friend WithEvents fbdDownload As System.Windows.Forms.FolderBrowserDialog

#Region "＜定数定義＞"
#Region "＜メッセージ定数＞"
    '【 MSG_REFRESH_ERR 】リフレッシュ時エラーメッセージ
    Protected Const MSG_REFRESH_ERR As String = "データ取得時にエラーが発生しました。"

    '【MSG_MODIFY_ERR】ディレクトリ更新失敗時のエラーメッセージ
    Protected Const MSG_MODIFY_ERR As String = "データ更新時にエラーが発生しました。"

    '【MSG_DOWNLOAD_ERR】ダウンロード失敗時のエラーメッセージ
    Protected Const MSG_DOWNLOAD_ERR As String = "ダウンロード時にエラーが発生しました。"

    '【MSG_UPLOAD_ERR】ファイルのアップロード失敗時のエラーメッセージ
    Protected Const MSG_UPLOAD_ERR As String = "ファイルのアップロード時にエラーが発生しました。"

    '【FMT_CONFIRM_OVERWRITE_DIR】上書き確認メッセージ
    Protected Const FMT_CONFIRM_OVERWRITE_DIR As String = "{0} フォルダーは既に存在します。" & vbNewLine &
                                                "同じ名前のファイルがある場合、それらのファイルを上書きするかどうか尋ねられます。" & vbNewLine &
                                                "フォルダーを統合しますか？"

    '【FMT_CONFIRM_OVERWRITE_FIL】上書き確認メッセージ
    Protected Const FMT_CONFIRM_OVERWRITE_FIL As String = "{0} は既に存在します。" & vbNewLine &
                                                "上書きしますか？"

    '【FMT_CONFIRM_MODIFIED_FIL】上書き確認メッセージ
    Protected Const FMT_CONFIRM_MODIFIED_FIL As String = "ファイル {0} が変更されました。" & vbNewLine &
                                                "サーバーへ更新しますか？"

    '【FMT_ERROR_OVERFLOW_FIL】ファイル容量超過エラーメッセージ
    Protected Const FMT_ERROR_OVERFLOW_FIL As String = "ファイルの容量が{0}を超えているため、更新できません。"

#End Region

#Region "＜APIマクロ＞"
    ''' <summary>ユーザーに表示するカラム情報を表す</summary>
    Protected Const HDI_FORMAT As Integer = 4
    ''' <summary>昇順</summary>
    Protected Const HDF_SORTUP As Integer = &H400
    ''' <summary>降順</summary>
    Protected Const HDF_SORTDOWN As Integer = &H200

    ''' <summary>新しいカラムを挿入したり、既存のものを削除したりしない場合にヘッダー コントロールから読み込みアクセスするメッセージ</summary>
    Protected Const HDM_FIRST As Integer = &H1200

    ''' <summary>ヘッダー コントロールの特定の部分に関する情報を取得する</summary>
    Protected Const HDM_GETITEMW As Integer = (HDM_FIRST + 11)
    ''' <summary>ヘッダー コントロールの特定の部分に関する情報を取得する</summary>
    Protected Const HDM_GETITEM As Integer = HDM_GETITEMW

    ''' <summary>ヘッダー コントロール内の項目に関する特定の情報を設定する</summary>
    Protected Const HDM_SETITEMW As Integer = (HDM_FIRST + 12)
    ''' <summary>ヘッダー コントロール内の項目に関する特定の情報を設定する</summary>
    Protected Const HDM_SETITEM As Integer = HDM_SETITEMW

    '''<summary>リスト ビュー メッセージを送信するための基本値を表す</summary>
    Protected Const LVM_FIRST As Integer = &H1000
    '''<summary>リスト ビュー コントロールが使用しているヘッダー コントロールの handle を取得します。</summary>
    Protected Const LVM_GETHEADER As Integer = (LVM_FIRST + 31)
#End Region
#End Region

    ''' <summary>ウィンドウへメッセージを送信する</summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageW", ExactSpelling:=True, CharSet:=CharSet.Unicode)>
    Private Shared Function SendMessage(ByVal hwnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As IntPtr
    End Function

    ''' <summary>ヘッダー コントロールへ項目情報付きのメッセージを送信する</summary>
    <DllImport("user32.dll", EntryPoint:="SendMessageW", ExactSpelling:=True, CharSet:=CharSet.Unicode)>
    Private Shared Function SendMessage(ByVal hwnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByRef lParam As HDITEM) As Boolean
    End Function
End Class
End Namespace
