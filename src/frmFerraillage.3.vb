Partial Public Class frmFerraillage
    Private Sub Lecture(ByRef Verif As Boolean)
    End Sub
    Private Sub Verification(ByRef Verif As Boolean)
    End Sub
End Class
