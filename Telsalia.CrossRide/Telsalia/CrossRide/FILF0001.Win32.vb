' Reads the header item at a given index from window hwnd into phdi by sending window message
' 4619.
Namespace TELSALIA.CrossRide
Partial Class FILF0001
    Inherits System.Windows.Forms.Form

    Private Function Header_GetItem(ByVal hwnd As IntPtr, ByVal index As Integer, ByRef phdi As HDITEM) As Boolean
        Return SendMessage(hwnd, 4619, index, phdi)
    End Function

End Class
End Namespace
