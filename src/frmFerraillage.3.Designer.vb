Partial Class frmFerraillage
    Inherits System.Windows.Forms.Form

End Class
