Partial Class frmKeuze
    Inherits System.Windows.Forms.Form

End Class
