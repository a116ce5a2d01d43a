' Shows a modal dialog that resolves an upload name conflict: add the local item as new, replace
' one matching server record, skip, or cancel. The constructor fills the panel with one entry for
' the local item, then one replace entry per supplied row. Clicking an entry stores the command
' and SID and closes with OK. Callers read Result, OverwriteSID and SelectedOption after closing,
' and tell skip (Ignore) from cancel (Cancel) by DialogResult.
Option Explicit On
Option Strict On

Imports Telsalia.LibraryCR

Namespace Telsalia.CrossRide
''' <summary>
''' Class の概要説明
''' </summary>
Public Class OverwriteDialog

#Region "列挙体"

#End Region

#Region "内部構造体"

#End Region

#Region "定数"
    ''' <summary>
    ''' {0} receives the item name and {1} is filled twice with either file or folder wording,
    ''' chosen by IsFile.
    ''' </summary>
    Protected Const FMT_CAUTION_OVERWRITE As String = "このフォルダには既に ""{0}"" という名前の{1}があります。更新する{1}を選択してください。"
#End Region

#Region "フィールド"

#End Region

#Region "プロパティ"
    Public ReadOnly Property SelectedOption As Boolean
        Get
            ' Checked means the same choice should be applied to the next overlapped conflicts;
            ' when overlapped is 0 the box is hidden and stays unchecked.
            Return Me.cbxOpCheck.Checked
        End Get
    End Property

    Protected ReadOnly Property Local As UploadObjectInfo = Nothing
    Protected ReadOnly Property Managed As IEnumerable(Of System.Data.DataRow)

    ''' <summary>
    ''' 上書き選択した結果
    ''' （スキップを選択した場合は「0:-」）
    ''' </summary>
    Public ReadOnly Property Result As UploadCommand = UploadCommand.None
    ''' <summary>
    ''' Stays empty until an entry is clicked, then holds the SID the FileClicked event reports.
    ''' </summary>
    Public ReadOnly Property OverwriteSID As String = String.Empty
#End Region

#Region "コンストラクタ"
    Public Sub New(parentPath As String, info As UploadObjectInfo, rows As IEnumerable(Of System.Data.DataRow), isSingle As Boolean, overlapped As Integer)

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        Me._Local = info
        Me._Managed = rows

        Me.lblCaution.Text = String.Format(FMT_CAUTION_OVERWRITE, info.Name, If(info.IsFile, "ファイル", "フォルダ"))

        ' The add-new entry carries an empty SID and shows the local parent path, unlike the
        ' server entries, which show parentPath.
        Dim newItem As New CustomFileInfo() With {
            .CommandText = "新規に追加する",
            .SID = String.Empty,
            .FilePath = info.FullName,
            .DisplayPath = info.Parent,
            .LastWriteTime = info.LastWriteTime.ToString("yyyy/MM/dd HH:mm:ss")
        }
        If info.IsFile Then newItem.FileSize = info.Size
        AddHandler newItem.FileClicked,
            Sub(sender As Object, e As FileItemClickedEventArgs)
                Me._Result = UploadCommand.NewRegist
                Me._OverwriteSID = e.SID
                DialogResult = DialogResult.OK
                Close()
            End Sub
        Me.flpFileInfo.Controls.Add(newItem)

        ' Each row must supply FdrSid, FdrEdate and FileSize as string columns; an empty sequence
        ' leaves only the add-new entry.
        For Each row As System.Data.DataRow In rows
            Dim size As Long
            Dim item As New CustomFileInfo() With {
                .CommandText = String.Format("サーバ上の{0}をコピー元の{0}で置き換える", If(info.IsFile, "ファイル", "フォルダ")),
                .SID = row.Field(Of String)("FdrSid"),
                .FilePath = info.FullName,
                .DisplayPath = parentPath,
                .LastWriteTime = row.Field(Of String)("FdrEdate")
            }
            ' If FileSize does not parse as Long, the entry is shown without a size instead of
            ' failing.
            If info.IsFile AndAlso Long.TryParse(row.Field(Of String)("FileSize"), size) Then item.FileSize = size
            AddHandler item.FileClicked,
                Sub(sender As Object, e As FileItemClickedEventArgs)
                    Me._Result = UploadCommand.OVERWRITE
                    Me._OverwriteSID = e.SID
                    DialogResult = DialogResult.OK
                    Close()
                End Sub
            Me.flpFileInfo.Controls.Add(item)
        Next

        Me.cbxOpCheck.Text = String.Format("同じ処理を次の{0}個の競合にも適用", overlapped)
        Me.cbxOpCheck.Checked = False
        If overlapped.Equals(0) Then Me.cbxOpCheck.Visible = False
        If isSingle Then Me.btnSkip.Visible = False

        ' Any close other than an entry click or Skip, such as the window close box, therefore
        ' reports Cancel.
        DialogResult = DialogResult.Cancel
    End Sub
#End Region

#Region "関数"
    Private Sub BtnSkip_Click(sender As Object, e As EventArgs) Handles btnSkip.Click
        ' Skip also leaves None; only DialogResult Ignore separates it from cancel.
        Me._Result = UploadCommand.None
        DialogResult = DialogResult.Ignore

        Close()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Result stays None and DialogResult stays Cancel.
        Close()
    End Sub
#End Region

#Region "コマンド"

#End Region

#Region "イベント"

#End Region

End Class
End Namespace
