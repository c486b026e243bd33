Public Class ConfigurationTests

    ''' <summary>
    ''' Configuration opened from its menu: author, site, editor and recommendations changed and
    ''' saved; the next start of the main window reads the same values back from the .ini.
    ''' </summary>
    <Fact>
    Public Sub Sauvegarder_ecrit_le_ini_que_le_demarrage_suivant_relit()
        Dim f = Programme.Demarrer()
        f.MnuConfiguration.PerformClick()
        Dim c = Global.Plancher_BA_EC2.My.MyProject.Forms.frmConfig
        c.TxtRedacteur.Text = "Jean Dupont"
        c.TxtChantier.Text = "Résidence Les Pins"
        c.RbtnWordPad.Checked = True
        c.ChkbReco_Fr.Checked = True
        Assert.Empty(Programme.Messages(Sub() c.BtnSauvegarde.PerformClick()))
        Assert.True(c.IsDisposed)

        Programme.Arreter()
        Assert.Empty(Programme.Messages(Sub() Global.Plancher_BA_EC2.My.MyProject.Forms.frmPlancher.Show()))
        Assert.Equal("Jean Dupont", General.Aff.Redacteur)
        Assert.Equal("Résidence Les Pins", General.Aff.Chantier)
        Assert.Equal(2, General.Aff.Editeur)
        Assert.True(General.Aff.Reco_Fr)
        Assert.Equal(Directory.GetCurrentDirectory() & "\Note_de_calcul", General.Aff.msgResult)
        Programme.Arreter()
    End Sub

    ''' <summary>
    ''' Matériaux opened from its menu on a one-span project: C30/37 chosen and OK; the configuration's
    ''' Valeurs par défaut leaves it alone, and the calculation's note gives fck = 30.
    ''' </summary>
    <Fact>
    Public Sub Classe_de_beton_changee_atteint_la_note()
        Dim f = Programme.Demarrer()
        Dim t = New Plancher With {.Nom = "T1", .Lx = 4, .Ly = 6, .H = 0.18, .modele_calcul = 1, .LappG = 0.2, .LappD = 0.2,
            .LappH = 0.2, .LappB = 0.2, .XC1 = True, .Type_Acier_Travée = 2, .Type_Acier_Appui_Gauche = 2,
            .Type_Acier_Appui_Droit = 2, .MaxnbLitTravee = 1, .MaxnbLitAppui = 1, .Espmin = 0.08}
        t.Chge.Add(New Charge With {.Num = 1, .P1 = 0.006, .Nature = 1, .schem = 1})
        General.PlanCont.Add(t)
        General.Combinaisons.Add(New Combinaison With {.Trav = 1, .Type = 1, .Charge = 1, .Num = 1, .Pond = 1.35})
        General.aci.Ha_Lg = Enumerable.Repeat(True, 10).ToList()

        f.mnuMateriaux.PerformClick()
        Dim m = Global.Plancher_BA_EC2.My.MyProject.Forms.frmMateriaux
        Assert.Equal("C25/30", m.CbBeton.Text)
        m.CbBeton.SelectedIndex = 4
        Assert.Empty(Programme.Messages(Sub() m.BtnOK.PerformClick()))

        ' Valeurs par défaut answered Yes, then Quitter: the project's concrete stays C30/37.
        f.MnuConfiguration.PerformClick()
        Dim c = Global.Plancher_BA_EC2.My.MyProject.Forms.frmConfig
        c.TxtRedacteur.Text = "X"
        Using oui As New Timer With {.Interval = 100}
            AddHandler oui.Tick, Sub() Application.OpenForms.Cast(Of Form)().ToList().SelectMany(Function(b) b.Controls.OfType(Of Button)()).
                                       FirstOrDefault(Function(b) b.Text = "Yes")?.PerformClick()
            oui.Start()
            c.BtnReinit.PerformClick()
        End Using
        Assert.Equal("GalvoVel_Ingenierie", c.TxtRedacteur.Text)
        c.BtnQuit.PerformClick()
        Dim vus = Programme.Messages(Sub() f.mnuCalcul.PerformClick())
        Assert.Contains(vus, Function(v) v.Contains("Calcul terminé"))
        Assert.Contains("fck = 30 MPa", File.ReadAllText(Directory.GetFiles("Note_de_calcul").Single()))
        Programme.Arreter()
    End Sub

End Class
