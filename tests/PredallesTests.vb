Public Class PredallesTests

    ''' <summary>One precast span 4 m × 6 m, 20 cm slab on 5 cm panels 1.20 m wide, loads and HA bars as in the example.</summary>
    Friend Shared Sub Projet()
        Dim t As New Plancher With {.Nom = "T1", .Lx = 4, .Ly = 6, .H = 0.2, .modele_calcul = 1,
            .LappG = 0.2, .LappD = 0.2, .LappH = 0.2, .LappB = 0.2, .Prefa = True, .Prefa_h = 0.05,
            .Prefa_L = 1.2, .Prefa_esp = 0.01, .Prefa_ReposLisse = 2, .Prefa_Reprise = 1, .Prefa_etai_L = 2,
            .Type_Acier_Travée = 2, .Type_Acier_Appui_Gauche = 2, .Type_Acier_Appui_Droit = 2,
            .MaxnbLitTravee = 1, .MaxnbLitAppui = 1, .Choix_Esp = 1, .Espmin = 0.08, .Repartition = 1, .XC1 = True}
        t.Chge.Add(New Charge With {.Num = 1, .Nature = 1, .schem = 1, .P1 = 0.006, .suspendue = 1, .taux = 0.8, .Lx = 4, .Ly = 6})
        t.Chge.Add(New Charge With {.Num = 2, .Nature = 2, .schem = 1, .P1 = 0.0025, .suspendue = 1, .taux = 0.2, .Lx = 4, .Ly = 6})
        General.PlanCont.Add(t)
        Dim pond = {1.35, 1.5, 1, 1, 1, 0.3}
        For i = 0 To 5
            General.Combinaisons.Add(New Combinaison With {.Num = i \ 2 + 1, .Type = {1, 3, 4}(i \ 2), .Charge = i Mod 2 + 1, .Pond = pond(i), .Trav = 1})
        Next
        General.aci.Ha_Lg = Enumerable.Repeat(True, 10).ToList()
        General.aci.Ha_Tr = Enumerable.Repeat(True, 10).ToList()
        General.aci.TS = Enumerable.Repeat(True, 13).ToList()
        General.bet.dg = 0.02
        General.Aff.Combinaison_ELU_ELS()
    End Sub

    ''' <summary>Runs Calcul; when the cutting window shows, answer(window) acts on it. Returns the message boxes.</summary>
    Private Shared Function Calcul(f As frmPlancher, answer As Action(Of frmPredalDecoup)) As List(Of String)
        Return Programme.Messages(Sub()
                                      Using t As New Timer With {.Interval = 200}
                                          AddHandler t.Tick, Sub()
                                                                 For Each d In Application.OpenForms.OfType(Of frmPredalDecoup)().ToList()
                                                                     t.Stop()
                                                                     answer(d)
                                                                 Next
                                                             End Sub
                                          t.Start()
                                          f.mnuCalcul.PerformClick()
                                      End Using
                                  End Sub)
    End Function

    ''' <summary>
    ''' Calcul opens the cutting window: Annuler stops the run; the second time the first panel is
    ''' narrowed in the grid and redrawn, the second narrowed and OK keeps both. The note holds the interface shear and the
    ''' panels' deflection table; the layout plan opens, then each panel model in turn.
    ''' </summary>
    <Fact>
    Public Sub Calcul_avec_decoupage_note_et_plans_des_predalles()
        Dim f = Programme.Demarrer()
        Projet()
        General.Aff.Affich_Predal = True
        Assert.Empty(Calcul(f, Sub(d) d.BtnAnnuler.PerformClick()))
        Assert.False(f.mnuResultat.Enabled)

        Dim rafraichi As Double
        Dim vus = Calcul(f, Sub(d)
                                d.DgvPredal.Item(1, 0).Value = 1.ToString("0.00")
                                d.btnRafraichirAffichage.PerformClick()
                                rafraichi = General.PlanCont(0).Prefa_Ly(0)
                                d.DgvPredal.Item(1, 1).Value = 1.1.ToString("0.00")
                                d.BtnOK.PerformClick()
                            End Sub)
        Assert.Equal(1.0, rafraichi, 6)
        Assert.Equal(1, vus.Count)
        Assert.Contains("Calcul terminé", vus(0))
        Assert.Equal(5, General.PlanCont(0).Prefa_nb)
        Assert.Equal({1.0, 1.1, 1.2, 1.2, 1.16}, General.PlanCont(0).Prefa_Ly.ToArray())
        Dim note = File.ReadAllText(Directory.GetFiles("Note_de_calcul", "*.rtf").Single())
        Assert.Contains("l'interface eq 6.24", note)
        Assert.Contains("Quasi-Permanente avec limite L/250", note)
        Assert.Equal(3, f.Niveau)

        Dim titres As New List(Of String)
        vus = Programme.Messages(Sub()
                                     f.PrédallesToolStripMenuItem.PerformClick() : titres.Add(f.Titre)
                                     f.btnPredalSuivant.PerformClick() : titres.Add(f.Titre)
                                     f.btnPredalSuivant.PerformClick() : titres.Add(f.Titre)
                                     f.PlanArmaturesSurPrédallesToolStripMenuItem.PerformClick()
                                 End Sub)
        Assert.Empty(vus)
        Assert.Equal({"Prédalle n°11", "Prédalle n°12", "Prédalles n°13 - 14"}, titres.ToArray())
        Assert.Equal(5, f.Niveau)
        Programme.Arreter()
    End Sub

    ''' <summary>The example's two spans on 2.40 m panels: "précédente" from the last panel meets, in reverse, the panels "suivante" met.</summary>
    <Fact>
    Public Sub Precedente_revient_sur_les_predalles_de_suivante()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        For Each p In General.PlanCont
            p.Prefa = True : p.Prefa_h = 0.05 : p.Prefa_L = 2.4 : p.Prefa_esp = 0.01 : p.Prefa_etai_L = 1.5 : p.Prefa_ReposLisse = 2
        Next
        Calcul(f, Sub(d) d.BtnOK.PerformClick())
        Dim vus As New List(Of String)
        Dim voir = Sub(b As ToolStripItem)
                       b.PerformClick()
                       vus.Add(String.Join(" ", f.Titre.Split({"°", " - "}, StringSplitOptions.None).Skip(1).OrderBy(Function(n) n)))
                   End Sub
        Assert.Empty(Programme.Messages(Sub()
                                            voir(f.PrédallesToolStripMenuItem)
                                            For k = 1 To 3 : voir(f.btnPredalSuivant) : Next
                                            For k = 1 To 3 : voir(f.btnPredalPrecedent) : Next
                                        End Sub))
        Assert.Equal({"11 12", "13", "21 22", "23", "21 22", "13", "11 12"}, vus.ToArray())
        Programme.Arreter()
    End Sub

    ''' <summary>
    ''' The precast span with TS in the span on 2.40 m panels: the drawings of panels 11-12 (2.40 m wide) and 13
    ''' (1.18 m) drawn into a bitmap as frmDessin does each show " - Acier:" as the mesh's weight per m² × the
    ''' panel's width × the mesh's length, found by matching that line drawn in the same font.
    ''' </summary>
    <Fact>
    Public Sub Le_treillis_d_une_predalle_pese_selon_sa_largeur()
        Dim f = Programme.Demarrer()
        Projet()
        General.PlanCont(0).Prefa_L = 2.4 : General.PlanCont(0).Type_Acier_Travée = 1
        Calcul(f, Sub(d) d.BtnOK.PerformClick())
        Programme.Messages(Sub() f.PrédallesToolStripMenuItem.PerformClick())
        Dim police As New Font("Times New Roman", 10, FontStyle.Regular)
        For Each largeur In {2.4, 1.18}
            With General.PlanCont(0)
                Assert.Equal(largeur, .Prefa_Ly(f.NumPredal1 - 1), 6)
                Dim ligne = " - Acier: " & (.TS_trav.Sum(Function(t) General.aci.Poids_TS(t.indTS) * t.Lacier2) * largeur).ToString("#,##0.0") & " kg."
                Using bmp As New Bitmap(1400, 900), g = Graphics.FromImage(bmp), modele As New Bitmap(300, 30), gm = Graphics.FromImage(modele)
                    g.Clear(Color.White) : gm.Clear(Color.White)
                    Affichage_Coffrage_Ferraillage.Predalle(g, 1, bmp.Width, bmp.Height, f.NumTrav1, f.NumPredal1, f.Titre)
                    gm.DrawString(ligne, police, Brushes.Black, 0, 5)
                    ' The dark pixels of the line drawn alone, slid down the column where the lists start (x 950).
                    Dim points = (From x In Enumerable.Range(0, 300) From y In Enumerable.Range(0, 30) Where modele.GetPixel(x, y).R < 128 Select New Point(x, y - 5)).ToList()
                    Assert.True(Enumerable.Range(0, 880).Any(Function(y) points.Where(Function(p) bmp.GetPixel(950 + p.X, y + p.Y).R < 128).Count() > 0.95 * points.Count), ligne)
                End Using
            End With
            f.btnPredalSuivant.PerformClick()
        Next
        Programme.Arreter()
    End Sub

    ''' <summary>
    ''' The precast span under G 11 kN/m². The interface resistance adds the normal stress term
    ''' μ σn to the cohesion (eq. 6.25), so it covers the interface shear; with the stresses checked
    ''' on the uncracked section, the flexural tensile strength is (1.6 − H) fctm = 1.4 × 2.6 MPa,
    ''' H in metres.
    ''' </summary>
    <Fact>
    Public Sub Reprise_et_traction_par_flexion_de_la_predalle()
        Dim f = Programme.Demarrer()
        Projet()
        General.PlanCont(0).Chge(0).P1 = 0.011
        General.PlanCont(0).Prefa_Contrainte = True
        Calcul(f, Sub(d) d.BtnOK.PerformClick())
        Dim note = ArmaturesTests.Note()
        Assert.Contains("VEdi ≤ Vrdi", note)
        Assert.Contains("fctmfl (= 3,64MPa)", note)
    End Sub

End Class
