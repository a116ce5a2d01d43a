Namespace TELSALIA.CrossRide
Partial Class FILF0001
    Inherits System.Windows.Forms.Form

End Class
End Namespace
