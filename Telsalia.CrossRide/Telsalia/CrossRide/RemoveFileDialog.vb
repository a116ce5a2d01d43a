Imports Telsalia.LibraryCR

Namespace Telsalia.CrossRide
''' <summary>
''' ファイル削除確認ダイアログ(削除するファイルとコメント)
''' </summary>
Public Class RemoveFileDialog

#Region "プロパティ"
    ''' <summary>削除時のコメント</summary>
    Public ReadOnly Property Comment As String
        Get
            Return txbComment.Text
        End Get
    End Property
#End Region

#Region "コンストラクタ"
    Public Sub New(ByVal items As List(Of ListViewItemEx))

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        lstFiles.Items.AddRange(items.Select(Function(i) i.Text).ToArray)
    End Sub
#End Region

End Class
End Namespace
