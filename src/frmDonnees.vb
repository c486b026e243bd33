Public Class frmDonnees
    Inherits Form
    Friend WithEvents SpC1 As New SplitContainer With {.Dock = DockStyle.Fill}
    Friend WithEvents Pb1 As New PictureBox With {.Dock = DockStyle.Fill}
    Public Sub New()
        Controls.Add(SpC1) : SpC1.Panel2.Controls.Add(Pb1)
    End Sub
    Public Sub Affichage_Données()
    End Sub
    Public Sub Affichage_Charges()
    End Sub
End Class
