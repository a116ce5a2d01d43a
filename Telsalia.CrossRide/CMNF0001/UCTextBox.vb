Imports System.Windows.Forms

Namespace CMNF0001
''' <summary>
''' TextBox that refuses pasting from the keyboard or a menu.
''' </summary>
Public Class UCTextBox
    Inherits TextBox

    Public Sub New()
        MyBase.new()
        ' An empty menu replaces the built-in Cut/Copy/Paste menu.
        Me.ContextMenu = New ContextMenu()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
                                               ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Only the exact Ctrl+V and Shift+Insert combinations are swallowed; returning True marks them handled.
        If keyData = (Keys.Control Or Keys.V) OrElse keyData = (Keys.Shift Or Keys.Insert) Then

            '「Ctrl + V」

            Return True

        Else

            Return MyBase.ProcessCmdKey(msg, keyData)

        End If

    End Function

End Class
End Namespace
