' A radio button that makes a list of other controls' Enabled state follow its own Checked state.
' LeftToRight enables them while checked, RightToLeft while unchecked, and None leaves them
' untouched.
Imports System.ComponentModel

Public Class CustomRadioButton
    Implements IRelay

    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    <Browsable(False)>
    Public ReadOnly Property RelayControls As New List(Of Control) Implements IRelay.RelayControls

    Private _Direction As RelayDirection = RelayDirection.None
    <DefaultValue(RelayDirection.None)>
    Public Property Direction As RelayDirection Implements IRelay.Direction
        Get
            Return Me._Direction
        End Get
        Set(value As RelayDirection)
            ' Setting the same direction does nothing; a new direction is applied at once.
            If Object.Equals(Me._Direction, value) Then Return
            Me._Direction = value
            Call Me.RelayTo()
        End Set
    End Property

    Protected Overrides Sub OnCheckedChanged(e As EventArgs)
        ' Relaying before the base call means the controls are already updated when that handling
        ' runs.
        Call Me.RelayTo()
        MyBase.OnCheckedChanged(e)
    End Sub

    Public Sub RelayTo() Implements IRelay.RelayTo
        Select Case Me.Direction
            Case RelayDirection.None

            Case RelayDirection.LeftToRight
                Me.RelayControls.ForEach(Sub(c) c.Enabled = Me.Checked)
            Case RelayDirection.RightToLeft
                Me.RelayControls.ForEach(Sub(c) c.Enabled = Not Me.Checked)
        End Select
    End Sub
End Class
