<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PlaceHolderTextBox
  Inherits System.Windows.Forms.TextBox

  ''' <summary>
  ''' 使用中のリソースをすべてクリーンアップします。
  ''' </summary>
  ''' <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
  <System.Diagnostics.DebuggerNonUserCode()>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  ''' <summary>
  ''' 必要なデザイナー変数です。
  ''' </summary>
  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' デザイナー サポートに必要なメソッドです。
  ''' このメソッドの内容をコード エディターで変更しないでください。
  ''' </summary>
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    components = New System.ComponentModel.Container()
  End Sub
End Class
