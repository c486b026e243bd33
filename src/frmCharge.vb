Public Class frmCharge
    Inherits Form
End Class
