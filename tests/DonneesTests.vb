Public Class DonneesTests

    <Fact>
    Public Sub La_fenetre_de_donnees_liste_les_travees_et_suit_Nouveau_apres_un_dessin()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        Dim d = f.MdiChildren.OfType(Of frmDonnees)().Single()
        d.Affichage_Données()
        d.Affichage_Charges()
        Dim donnees = Textes(d.TvDonnees.Nodes)
        Dim charges = Textes(d.TvCharges.Nodes)
        Assert.Contains("Travée n°1 : T1", donnees)
        Assert.Contains("Travée n°2 : T2", donnees)
        Assert.Contains("Portée: " & 5.ToString("#0.00") & " m suivant X", donnees)
        Assert.Contains("Travée n°2 - daN/m² et m", charges)
        Assert.Contains("2 - Exploit. Cat. A/B - Supérieure - Schéma 1", charges)
        Assert.Contains("1  -  ELU STR", charges)

        ' A drawing window becomes the active MDI child; New must still reach the data window.
        Dim msg = Programme.Messages(Sub()
                                         f.PlanFerraillageHautToolStripMenuItem.PerformClick()
                                         f.NewToolStripMenuItem.PerformClick()
                                     End Sub)
        Assert.Empty(msg)
        Assert.Equal("Aucune donnée - renseigner la géométrie", d.TvDonnees.Nodes(0).Text)
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub A_propos_affiche_la_version_de_l_assemblage()
        Dim f = Programme.Demarrer()
        f.AboutToolStripMenuItem.PerformClick()
        Dim s = Global.Plancher_BA_EC2.My.MyProject.Forms.frmSplash
        Assert.Equal("Version " & GetType(frmPlancher).Assembly.GetName().Version.ToString, s.LblVersion.Text)
        s.Close()
        Programme.Arreter()
    End Sub

    Private Shared Function Textes(n As TreeNodeCollection) As String
        Return String.Join("|", n.Cast(Of TreeNode)().Select(Function(t) t.Text & "|" & Textes(t.Nodes)))
    End Function

End Class
