Public Class frmMainMain

End Class
