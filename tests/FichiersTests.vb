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

    ''' <summary>Enregistrer sous, its dialog answered with a new name in a folder other than the data folder it opens on; a new session opens that file to the same project.</summary>
    <Fact>
    Public Sub Enregistrer_sous_puis_rouvrir_rend_le_meme_projet()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        Dim projet = Function() String.Join(";", General.PlanCont.Select(Function(p) p.Lx & "/" & p.Chge.Count)) & "|" & General.Combinaisons.Count
        Dim avant = projet()
        Dim copie = Path.Combine(Directory.CreateDirectory("Ailleurs").FullName, "Autre nom.txt")
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   Dim d = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o.Text = "Enregistrer le projet sous ...")
                                   If d Is Nothing Then Return
                                   t.Stop()
                                   d.Controls.OfType(Of ComboBox)().Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = copie
                                   CType(d.AcceptButton, Button).PerformClick()
                               End Sub
            t.Start()
            Assert.Empty(Programme.Messages(Sub() f.SaveAsToolStripMenuItem.PerformClick()))
        End Using
        Assert.Equal(copie, General.Aff.FileName)

        Assert.Empty(Programme.Messages(Sub() Programme.Ouvrir(Programme.Demarrer(), copie)))
        Assert.Equal(avant, projet())
        Programme.Arreter()
    End Sub

    ''' <summary>A plate saved, then opened in a new session and calculated: its deflection limit is L/250 of its own Lcx.</summary>
    <Fact>
    Public Sub Une_plaque_rouverte_a_sa_propre_fleche_limite()
        Dim f = Programme.Plaque()
        ' 16 cm thick: the slenderness check calls for the deflection table.
        General.PlanCont(0).H = 0.16
        Dim copie = Path.Combine(Directory.GetCurrentDirectory(), "Data", "Plaque.txt")
        General.Aff.FileName = copie
        f.btnSaveProjetExistant.PerformClick()
        f = Programme.Demarrer()
        Programme.Ouvrir(f, copie)
        Assert.Contains(CalculTests.Calculer(f), Function(t) t.Contains("Calcul terminé"))
        Assert.Contains("L/250 (= 16,6 mm)", ArmaturesTests.Note())
    End Sub

End Class
