Public Class NouveauTests

    <Fact>
    Public Sub Nouveau_apres_un_calcul_repart_sans_resultats()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        Programme.Messages(Sub() f.mnuCalcul.PerformClick())
        ' The data window closed with its close box, as a user can.
        f.MdiChildren.OfType(Of frmDonnees)().Single().Close()
        f.NewToolStripMenuItem.PerformClick()
        Assert.Empty(f.MdiChildren)
        Assert.False(f.mnuResultat.Enabled)
        Assert.False(f.btnFerInf.Visible)
        Programme.Arreter()
    End Sub

End Class
