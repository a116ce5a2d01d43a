' A user control that shows one file or folder as an icon button beside a column of labels, and
' raises FileClicked when the button is clicked. FilePath accepts only an existing file or folder,
' shows its name and swaps the button image. Address, FileSize and UpDayTime write their labels
' and then call LS_ControlSize, which also runs on every SizeChanged and sets the control's height
' from the labels that have text.
Imports System
Imports System.ComponentModel
Namespace TELSALIA.CrossRide
Public Class UFileInfo
    ''' <summary>
    ''' Starts empty rather than Nothing, so SID reads as "" before any assignment; this class only
    ''' stores it.
    ''' </summary>
    Private _SID As String = String.Empty
    Private _FilePath As String
    '-----------------------------------------------------------------
    '機能　：（公開）_SIDプロパティ
    '-----------------------------------------------------------------
    Public Property SID() As String
        Get
            Return _SID
        End Get
        Set(value As String)
            _SID = value
        End Set
    End Property
    '-----------------------------------------------------------------
    '機能　：（公開）Captionプロパティ
    '-----------------------------------------------------------------
    Public Property Caption() As String
        Get
            Return Me.lblCaption.Text
        End Get
        Set(value As String)
            ' No LS_ControlSize call follows, so a caption change is laid out only when another
            ' setter or a resize runs it.
            Me.lblCaption.Text = value
        End Set
    End Property
    '-----------------------------------------------------------------
    '機能　：（公開）FilePathプロパティ
    '-----------------------------------------------------------------
    Public Property FilePath() As String
        Get
            Return _FilePath
        End Get
        Set(value As String)
            ' A value that names neither an existing file nor folder, including empty or
            ' whitespace, sets _FilePath to "" but leaves the name label and button image as they
            ' were.
            If String.IsNullOrWhiteSpace(value) = False AndAlso (IO.File.Exists(value) Or IO.Directory.Exists(value)) Then
                _FilePath = value
                'ファイル名を設定
                Me.lblFileName.Text = IO.Path.GetFileName(_FilePath)
                Dim oldImage As Image = Me.btnAppli.BackgroundImage
                If IO.File.Exists(value) Then
                    Try
                        'ボタンイメージを設定
                        Using ico As Icon = Icon.ExtractAssociatedIcon(_FilePath)
                            Me.btnAppli.BackgroundImage = ico.ToBitmap
                        End Using
                    Catch ex As ArgumentException
                        Me.btnAppli.BackgroundImage = My.Resources.icon_file
                    End Try
                Else
                    'フォルダの場合
                    Me.btnAppli.BackgroundImage = My.Resources.icon_folder
                End If
                ' The identity check keeps the image now shown from being disposed if the same
                ' object was assigned back.
                If oldImage IsNot Nothing AndAlso oldImage IsNot Me.btnAppli.BackgroundImage Then oldImage.Dispose()
                Me.btnAppli.BackgroundImageLayout = ImageLayout.Center
            Else
                _FilePath = ""
            End If
        End Set
    End Property
    '-----------------------------------------------------------------
    '機能　：（公開）Addressプロパティ
    '-----------------------------------------------------------------
    Public Property Address() As String
        Get
            Return Me.lblAddress.Text
        End Get
        Set(value As String)
            'ファイルパスを設定
            Me.lblAddress.Text = value
            LS_ControlSize()
        End Set
    End Property
    '-----------------------------------------------------------------
    '機能　：（公開）FileSizeプロパティ
    '-----------------------------------------------------------------
    Public Property FileSize() As String
        Get
            Return Me.lblFileSize.Text
        End Get
        Set(value As String)
            'ファイルサイズを設定
            If String.IsNullOrWhiteSpace(value) Then
                Me.lblFileSize.Text = ""
            Else
                ' The getter returns the prefixed text, so setting "10KB" reads back as
                ' "サイズ：10KB"; whitespace clears the label so LS_ControlSize collapses it.
                Me.lblFileSize.Text = "サイズ：" & value
            End If
            LS_ControlSize()
        End Set
    End Property
    '-----------------------------------------------------------------
    '機能　：（公開）UpDayTimeプロパティ
    '-----------------------------------------------------------------
    Public Property UpDayTime() As String
        Get
            Return Me.lblUpDayTime.Text
        End Get
        Set(value As String)
            '更新日時を設定
            If String.IsNullOrWhiteSpace(value) Then
                Me.lblUpDayTime.Text = ""
            Else
                ' Same rule as FileSize, with the update-time prefix.
                Me.lblUpDayTime.Text = "更新日時：" & value
            End If
            LS_ControlSize()
        End Set
    End Property
    '-----------------------------------------------------------------
    '機能　：（公開）FileClickedイベント
    '-----------------------------------------------------------------
    <Description("OKボタンがクリックされたときに発生するイベントです")> _
    Public Event FileClicked As EventHandler
    '-----------------------------------------------------------------
    '機能　：コントロールサイズ変更イベント
    '-----------------------------------------------------------------
    Private Sub UFileInfo_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        ' LS_ControlSize sets Me.Size, which can raise SizeChanged again; the second pass computes
        ' the same height, and Windows Forms raises SizeChanged only on an actual change, so it
        ' stops.
        Call LS_ControlSize()
    End Sub
    '-----------------------------------------------------------------
    '機能　：（ローカル）btnOK_Clickイベント
    '-----------------------------------------------------------------
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnAppli.Click
        '「ファイル」をクリックされたとき
        RaiseEvent FileClicked(Me, e)
    End Sub
    '-----------------------------------------------------------------
    '機能　：コントロールサイズを再調整する
    '-----------------------------------------------------------------
    Private Sub LS_ControlSize()

        'レイアウト用パネル自体の大きさを調整
        Dim iHeight As Integer = 0
        ' Each child of flpInfo is cast to Label, so any other control type there makes this loop
        ' throw.
        For Each lbl As Label In flpInfo.Controls
            'いったんサイズを0にする
            lbl.Size = New Size(0, 0)
            'プロパティの値がある場合、自動サイズ調整する
            If lbl.Text.Length > 0 Then
                lbl.Margin = New Padding(0, 0, 0, 4)
                lbl.AutoSize = True
            Else
                lbl.Margin = New Padding(0)
                lbl.AutoSize = False
            End If
            '縦幅の合計を取得
            iHeight += lbl.Height + lbl.Margin.Top + lbl.Margin.Bottom
        Next

        'レイアウト用パネルサイズと設定
        flpInfo.Size = New Size(Me.Width - 100, iHeight)

        'ボタンの高さが情報の高さよりも高い場合、ボタンに合わせてユーザーコントロールの高さを調整
        Dim pntButton As Point
        pntButton = btnAppli.Location
        ' Height is the lower bottom edge plus 10: a button at Y 10, height 48 ends at 58, a panel
        ' at Y 5, height 40 ends at 45, so the control becomes 68 high.
        If (pntButton.Y + btnAppli.Height) > (flpInfo.Location.Y + flpInfo.Height) Then
            Me.Size = New Size(Me.Width, btnAppli.Location.Y + btnAppli.Height + 10)
        Else
            Me.Size = New Size(Me.Width, flpInfo.Location.Y + flpInfo.Height + 10)
        End If

    End Sub
End Class
End Namespace
