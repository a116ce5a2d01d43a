Namespace Telsalia.CrossRide
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReminderDialog
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCaution = New System.Windows.Forms.Label()
        Me.flpItems = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lblCaution
        '
        Me.lblCaution.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblCaution.Name = "lblCaution"
        Me.lblCaution.Size = New System.Drawing.Size(320, 30)
        Me.lblCaution.Text = "未読の情報があります。"
        '
        'flpItems
        '
        Me.flpItems.AutoScroll = True
        Me.flpItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpItems.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpItems.Name = "flpItems"
        Me.flpItems.WrapContents = False
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(320, 32)
        Me.btnOK.Text = "OK"
        '
        'ReminderDialog
        '
        Me.AcceptButton = Me.btnOK
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(360, 240)
        Me.Controls.Add(Me.flpItems)
        Me.Controls.Add(Me.lblCaution)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReminderDialog"
        Me.Padding = New System.Windows.Forms.Padding(20, 15, 20, 15)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CrossRide 未読通知"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblCaution As Label
    Friend WithEvents flpItems As FlowLayoutPanel
    Friend WithEvents btnOK As Button
End Class
End Namespace
