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

    ''' <summary>The example's two spans in precast panels 2.40 m wide, their bearings chosen as reposLisse says.</summary>
    Private Shared Function Exemple_en_predalles(reposLisse As Integer) As frmPlancher
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        For Each p In General.PlanCont
            p.Prefa = True : p.Prefa_h = 0.05 : p.Prefa_L = 2.4 : p.Prefa_esp = 0.01 : p.Prefa_etai_L = 1.5 : p.Prefa_ReposLisse = reposLisse
        Next
        Return f
    End Function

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
        Dim f = Exemple_en_predalles(2)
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

    ''' <summary>
    ''' The joint between panels gets a mesh of its own once Q reaches twice G, the slab's weight at 25 kN/m³ included,
    ''' or 10 kN/m²: a 12 cm slab under Q 8 kN/m² alone; a 50 cm slab under Q 12 kN/m², whose joint needs more than
    ''' the heaviest of the six meshes, takes that one and warns.
    ''' </summary>
    <Theory, InlineData(0.12, 0.0, 0.008, 2, False), InlineData(0.5, 0.006, 0.012, 5, True)>
    Public Sub Le_joint_des_predalles_suit_la_charge(h As Double, g As Double, q As Double, treillis As Integer, avertissement As Boolean)
        Dim f = Programme.Demarrer()
        Projet()
        With General.PlanCont(0)
            .H = h : .Chge(0).P1 = g : .Chge(1).P1 = q
        End With
        General.Aff.Affich_Predal = False
        Assert.Contains(Programme.Messages(Sub() f.mnuCalcul.PerformClick()), Function(t) t.Contains("Calcul terminé"))
        Assert.Equal(treillis, General.PlanCont(0).Prefa_TS_joint.indTS)
        Assert.Equal(avertissement, General.Aff.msg_Avertiss.Any(Function(t) t.Contains("aciers de joint")))
        Programme.Arreter()
    End Sub

    ''' <summary>
    ''' The span's joint mesh is one 4 m sheet, mark 1; on the plan of the complementary bottom steel (100 px/m from
    ''' x 0, y 150) the top support's edge mesh below it carries the next mark, 2, found by matching that digit drawn
    ''' alone in the plan's font.
    ''' </summary>
    <Fact>
    Public Sub Le_treillis_de_rive_suit_les_reperes_des_treillis_de_joint()
        Dim f = Programme.Demarrer()
        Projet()
        Calcul(f, Sub(d) d.BtnOK.PerformClick())
        Using bmp As New Bitmap(930, 900), g = Graphics.FromImage(bmp), modele As New Bitmap(20, 20), gm = Graphics.FromImage(modele)
            g.Clear(Color.White) : gm.Clear(Color.White)
            Affichage_Coffrage_Ferraillage.Affichage_Dalle_Pleine(g, 1, 5, bmp.Width, bmp.Height)
            gm.DrawString("2", New Font("Times New Roman", 9, FontStyle.Regular), Brushes.Black, 0, 0)
            Dim points = (From x In Enumerable.Range(0, 20) From y In Enumerable.Range(0, 20) Where modele.GetPixel(x, y).R < 128 Select New Point(x, y)).ToList()
            ' The edge mesh's circle: half the sheet from the left support, halfway down its part in the span.
            Dim yc = CInt(150 + 100 * (General.PlanCont(0).LappH + General.PlanCont(0).Prefa_TS_RiveLaterale.X2acier / 2) + 10)
            Assert.True((From x0 In Enumerable.Range(200, 20) From y0 In Enumerable.Range(yc - 15, 20)).Any(Function(o) points.Where(Function(p) bmp.GetPixel(o.x0 + p.X, o.y0 + p.Y).R < 128).Count() > 0.8 * points.Count))
        End Using
        Programme.Arreter()
    End Sub

    ''' <summary>
    ''' The example in precast panels on 5 cm bearings: the cutting window draws span 2's panels from 5 cm left of
    ''' that span's left support face, the window's scale taken from span 1's panels.
    ''' </summary>
    <Fact>
    Public Sub Le_decoupage_dessine_les_predalles_de_la_travee_2_sur_leur_appui()
        Dim f = Exemple_en_predalles(3)
        For Each p In General.PlanCont
            p.Prefa_ReposG = 0.05 : p.Prefa_ReposD = 0.05
        Next
        Dim rouges As New List(Of Integer)
        Calcul(f, Sub(d)
                      Using b As New Bitmap(d.Pb.Width, d.Pb.Height)
                          d.Pb.DrawToBitmap(b, New Rectangle(0, 0, b.Width, b.Height))
                          ' The columns of the panels' red sides.
                          rouges.AddRange(From x In Enumerable.Range(0, b.Width) Where Enumerable.Range(0, b.Height).Count(Function(y) b.GetPixel(x, y).R > 200 AndAlso b.GetPixel(x, y).G < 80) > 30)
                      End Using
                      d.BtnOK.PerformClick()
                  End Sub)
        Dim p1 = General.PlanCont(0), p2 = General.PlanCont(1)
        Dim ech = (rouges(1) - rouges(0)) / (p1.Prefa_ReposG + p1.Lx + p1.Prefa_ReposD)
        Assert.InRange(rouges(2), rouges(1) + ech * (p1.LappD - p1.Prefa_ReposD - p2.Prefa_ReposG) - 1.5, rouges(1) + ech * (p1.LappD - p1.Prefa_ReposD - p2.Prefa_ReposG) + 1.5)
        Programme.Arreter()
    End Sub

End Class
