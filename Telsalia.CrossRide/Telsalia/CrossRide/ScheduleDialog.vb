' Shows a read-only notice for one schedule item, copying its fields into the form's read-only
' properties and display controls and choosing a caution message from the alert minute count. The
' form opens above other windows, drops that flag once it is shown, and closes on OK, logging any
' exception through Gs_Cmn.
Imports Telsalia.LibraryCR

Namespace Telsalia.CrossRide
Public Class ScheduleDialog
    Public ReadOnly Property ScheduleSID As Integer = -1
    Public ReadOnly Property Title As String = String.Empty
    Public ReadOnly Property StartTime As Date = Now
    Public ReadOnly Property EndTime As Date = Now
    Public ReadOnly Property Note As String = String.Empty
    Public ReadOnly Property AlertMinutes As Long = 0

    Public Sub New(ByVal source As ScheduleItem, ByVal alert As Long)
        InitializeComponent()

        Me._ScheduleSID = source.SID
        Me._Title = source.Title
        Me._StartTime = source.StartTime
        Me._EndTime = source.EndTime
        Me._Note = source.Note
        Me._AlertMinutes = alert

        ' A negative alert means the start has passed, zero means it starts now, and a positive
        ' value is the minutes left, so 5 reports the start as 5 minutes away.
        Select Case alert
            Case Is < 0
                lblCaution.Text = "スケジュールの開始時間は既に過ぎています。"
            Case 0
                lblCaution.Text = "スケジュールの開始時間です。"
            Case Is > 0
                lblCaution.Text = String.Format("スケジュールの開始 {0} 分前です。", alert)
        End Select

        txbTitle.Text = source.Title
        txbStart.Text = source.StartTime.ToString("yyyy/MM/dd HH:mm:ss")
        txbEnd.Text = source.EndTime.ToString("yyyy/MM/dd HH:mm:ss")
        rtbNote.Text = source.Note

        ' Set before display so the dialog first appears in front of other windows.
        TopMost = True
    End Sub

    Private Sub ScheduleDialog_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            ' Clearing TopMost after the first show lets other windows cover the dialog afterward.
            TopMost = False
        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Try
            Close()
        Catch ex As Exception
            Gs_Cmn.WriteLog(ex, LogType.Error)
        End Try
    End Sub
End Class
End Namespace
