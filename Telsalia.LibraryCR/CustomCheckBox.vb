Imports System.ComponentModel

''' <summary>
''' チェック状態を連動コントロールの有効/無効へ反映するチェックボックス
''' </summary>
Public Class CustomCheckBox
    Inherits CheckBox
    Implements IRelay

    ''' <summary>
    ''' Callers fill this list. The list itself can't be replaced, only its contents changed.
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property RelayControls As New List(Of Control) Implements IRelay.RelayControls

    Private _Direction As RelayDirection = RelayDirection.None
    <DefaultValue(RelayDirection.None)>
    Public Property Direction As RelayDirection Implements IRelay.Direction
        Get
            Return Me._Direction
        End Get
        Set(value As RelayDirection)
            If Object.Equals(Me._Direction, value) Then Return
            Me._Direction = value
            ' A new direction is applied at once to the current Checked state. Setting the same
            ' value again does nothing.
            Call Me.RelayTo()
        End Set
    End Property

    Protected Overrides Sub OnCheckedChanged(e As EventArgs)
        ' Relaying happens before CheckedChanged is raised, so handlers already see the linked
        ' controls in their new Enabled state.
        Call Me.RelayTo()
        MyBase.OnCheckedChanged(e)
    End Sub

    Public Sub RelayTo() Implements IRelay.RelayTo
        Select Case Me.Direction
            ' None leaves each linked control's Enabled state as it was.
            Case RelayDirection.None

            Case RelayDirection.LeftToRight
                Me.RelayControls.ForEach(Sub(c) c.Enabled = Me.Checked)
            Case RelayDirection.RightToLeft
                Me.RelayControls.ForEach(Sub(c) c.Enabled = Not Me.Checked)
        End Select
    End Sub
End Class
