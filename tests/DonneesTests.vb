''' <summary>
''' Checks the data window's two tree views against the example project and against changes made in
''' other windows. Textes flattens a tree into one string, which is then searched for expected node
''' texts. The tests also cover New still reaching the data window while a drawing window is active,
''' the About box's version label, and Ferraillage and Matériaux OK updating the already open tree.
''' </summary>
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
        ' The span length uses the same #0.00 format as the display, so the decimal separator
        ' follows the current culture.
        Assert.Contains("Portée: " & 5.ToString("#0.00") & " m suivant X", donnees)
        Assert.Contains("Travée n°2 - daN/m² et m", charges)
        Assert.Contains("2 - Exploit. Cat. A/B - Supérieure - Schéma 1", charges)
        Assert.Contains("1  -  ELU STR", charges)

        ' A drawing window becomes the active MDI child; New must still reach the data window.
        Dim msg = Programme.Messages(Sub()
                                         ' Opening the top reinforcement drawing makes it the
                                         ' active MDI child before New is clicked.
                                         f.PlanFerraillageHautToolStripMenuItem.PerformClick()
                                         f.NewToolStripMenuItem.PerformClick()
                                     End Sub)
        Assert.Empty(msg)
        ' After New, the first node of the data tree must hold the empty-project prompt.
        Assert.Equal("Aucune donnée - renseigner la géométrie", d.TvDonnees.Nodes(0).Text)
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub A_propos_affiche_la_version_de_l_assemblage()
        Dim f = Programme.Demarrer()
        f.AboutToolStripMenuItem.PerformClick()
        Dim s = Global.Plancher_BA_EC2.My.MyProject.Forms.frmSplash
        ' The label must match the main window's assembly version string.
        Assert.Equal("Version " & GetType(frmPlancher).Assembly.GetName().Version.ToString, s.LblVersion.Text)
        s.Close()
        Programme.Arreter()
    End Sub

    ''' <summary>Ferraillage OK with TS and Matériaux OK with C30/37 show at once in the open data window.</summary>
    <Fact>
    Public Sub Ferraillage_et_Materiaux_OK_redessinent_la_fenetre_de_donnees()
        Dim f = Programme.Demarrer()
        ' A span added straight to the list, with no reinforcement chosen, gives the starting text
        ' checked next.
        General.PlanCont.Add(New Plancher With {.Nom = "T1", .Lx = 4, .Ly = 5, .H = 0.2, .modele_calcul = 1})
        Dim d = f.MdiChildren.OfType(Of frmDonnees)().Single()
        d.Affichage_Données()
        Assert.Contains("Armatures non choisies", Textes(d.TvDonnees.Nodes))

        f.mnuFerraillage.PerformClick()
        Dim fer = Global.Plancher_BA_EC2.My.MyProject.Forms.frmFerraillage
        fer.RbtnTS.Checked = True
        Assert.Empty(Programme.Messages(Sub() fer.BtnOK.PerformClick()))
        ' The same window d is read again without being reopened, so the text must change when
        ' Ferraillage's OK is pressed.
        Assert.Contains("Armatures treillis soudé", Textes(d.TvDonnees.Nodes))

        f.mnuMateriaux.PerformClick()
        Dim mat = Global.Plancher_BA_EC2.My.MyProject.Forms.frmMateriaux
        mat.CbBeton.SelectedIndex = 4
        Assert.Empty(Programme.Messages(Sub() mat.BtnOK.PerformClick()))
        Assert.Contains("béton - fck = 30 MPa", Textes(d.TvDonnees.Nodes))
        Programme.Arreter()
    End Sub

    Private Shared Function Textes(n As TreeNodeCollection) As String
        ' Flattens depth first: each node's text is followed by "|" and then its children's text,
        ' so a leaf ends with a trailing "|". An empty collection gives an empty string.
        Return String.Join("|", n.Cast(Of TreeNode)().Select(Function(t) t.Text & "|" & Textes(t.Nodes)))
    End Function

End Class
