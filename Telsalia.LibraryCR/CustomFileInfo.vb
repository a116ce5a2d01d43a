' Shows one file or folder entry as a user control and raises FileClicked with the SID when its
' button is pressed. The setters do the display work: FilePath sets the name label and button
' icon, and FileSize and LastWriteTime build their prefixed labels. The backing fields keep the
' raw values. The constructor runs each setter once so every label starts in its empty state.
Imports System.ComponentModel

Public Class CustomFileInfo
    ''' <summary>
    ''' ファイルボタン押下時に発生するイベントです。
    ''' </summary>
    <Description("ファイルボタン押下時に発生するイベントです。")>
    Public Event FileClicked As EventHandler(Of FileItemClickedEventArgs)

    <Browsable(False)>
    Public Property SID As String = String.Empty

    <Browsable(False)>
    Public Property CommandText As String
        Get
            Return Me.lblCommand.Text
        End Get
        Set(value As String)
            Me.lblCommand.Text = value
        End Set
    End Property

    Private _FilePath As String = String.Empty
    <Browsable(False)>
    Public Property FilePath As String
        Get
            Return Me._FilePath
        End Get
        Set(value As String)
            ' Only a non-blank path that exists as a folder or a file is kept. Anything else,
            ' including Nothing, clears the stored path, the name label and the icon.
            If (Not String.IsNullOrWhiteSpace(value)) AndAlso (My.Computer.FileSystem.DirectoryExists(value) OrElse My.Computer.FileSystem.FileExists(value)) Then
                Me._FilePath = value
                Me.lblFileName.Text = IO.Path.GetFileName(value)
                If My.Computer.FileSystem.DirectoryExists(value) Then
                    Me.btnFile.BackgroundImage = My.Resources.Resources.icon_folder
                Else
                    ' Files get their associated shell icon; if extraction throws, the generic
                    ' file image is used instead.
                    Try
                        Using ico As Drawing.Icon = Drawing.Icon.ExtractAssociatedIcon(value)
                            Me.btnFile.BackgroundImage = ico.ToBitmap
                        End Using
                    Catch ex As Exception
                        Me.btnFile.BackgroundImage = My.Resources.Resources.icon_file
                    End Try
                End If
            Else
                Me._FilePath = String.Empty
                Me.lblFileName.Text = String.Empty
                Me.btnFile.BackgroundImage = Nothing
            End If
        End Set
    End Property

    <Browsable(False)>
    Public Property DisplayPath As String
        Get
            Return Me.lblFilePath.Text
        End Get
        Set(value As String)
            Me.lblFilePath.Text = value
        End Set
    End Property

    Private _FileSize As Long? = Nothing
    <Browsable(False)>
    Public Property FileSize As Long?
        Get
            Return Me._FileSize
        End Get
        Set(value As Long?)
            Me._FileSize = value
            Me.lblFileSize.Text = "サイズ: "
            If (Not value.HasValue) Then
                Me.lblFileSize.Text &= "-"
            Else
                ' Enum.GetValues lists members in ascending numeric order, so after Reverse the
                ' first unit not above the byte count is the largest that fits. If none fits,
                ' FirstOrDefault yields the zero value.
                Dim unit As FileSizeUnit = System.Enum.GetValues(GetType(FileSizeUnit)).Cast(Of FileSizeUnit).Reverse.FirstOrDefault(Function(s) value >= s)
                ' A result that is not a named member falls back to KB.
                If Not [Enum].IsDefined(GetType(FileSizeUnit), unit) Then unit = FileSizeUnit.KB
                ' The count is divided by the unit's numeric value and shown with thousands
                ' separators and at most one decimal, so a quotient of 1234.56 prints as
                ' "1,234.6".
                Me.lblFileSize.Text &= String.Format("{0:#,##0.#} {1}", If(Not value.HasValue, CType(Nothing, Double?), value / CType(unit, Long)), unit)
            End If
            ' With no size the label is hidden, so the "-" set above is not seen.
            Me.lblFileSize.Visible = value.HasValue
        End Set
    End Property

    Private _LastWriteTime As String = String.Empty
    <Browsable(False)>
    Public Property LastWriteTime As String
        Get
            Return Me._LastWriteTime
        End Get
        Set(value As String)
            Me._LastWriteTime = value
            Me.lblLastWriteTime.Text = "更新日時: "
            If String.IsNullOrWhiteSpace(value) Then
                Me.lblLastWriteTime.Text &= "-"
            Else
                Me.lblLastWriteTime.Text &= value
            End If
        End Set
    End Property

    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.CommandText = String.Empty
        ' Running the setters here fills the labels with their prefixes and "-" placeholders.
        Me.FilePath = String.Empty
        Me.DisplayPath = String.Empty
        Me.FileSize = Nothing
        Me.LastWriteTime = String.Empty
    End Sub

    Private Sub BtnFile_Click(sender As Object, e As EventArgs) Handles btnFile.Click
        RaiseEvent FileClicked(Me, New FileItemClickedEventArgs(Me.SID))
    End Sub
End Class

Public Class FileItemClickedEventArgs
    Inherits EventArgs

    Public ReadOnly Property SID As String = String.Empty

    Public Sub New(sid As String)
        ' Sets the read-only property's backing field, so a Nothing sid replaces the empty
        ' default.
        Me._SID = sid
    End Sub
End Class
