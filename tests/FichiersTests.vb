Public Class FichiersTests

    <Fact>
    Public Sub Enregistrer_Nouveau_puis_Ouvrir_rend_le_meme_projet()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        Assert.Equal(2, General.PlanCont.Count)
        Dim projet = Function() String.Join(";", General.PlanCont.Select(Function(p) p.Lx & "/" & p.H & "/" & p.XC1 & "/" & String.Join(",", p.Chge.Select(Function(c) c.P1)))) &
                                "|" & String.Join(";", General.Combinaisons.Select(Function(c) c.Num & "/" & c.Trav & "/" & c.Charge & "/" & c.Pond)) &
                                "|" & General.bet.fck & "/" & General.aci.fyk
        Dim avant = projet()
        Dim copie = Path.Combine(Directory.GetCurrentDirectory(), "Data", "Copie.txt")
        General.Aff.FileName = copie
        f.btnSaveProjetExistant.PerformClick()

        ' New gives an empty project with the configured folders and C25/30.
        f.NewToolStripMenuItem.PerformClick()
        Assert.Empty(General.PlanCont)
        Assert.Equal(25, General.bet.fck)
        Assert.Equal(Directory.GetCurrentDirectory() & "\Data", General.Aff.msgData)

        Programme.Ouvrir(f, copie)
        Assert.Equal(avant, projet())
        Programme.Arreter()
    End Sub

End Class
