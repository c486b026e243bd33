''' <summary>Welded mesh (TS, type 1) in place of HA bars (type 2) on some or all of a floor's three positions.</summary>
Public Class TreillisTests

    ''' <summary>Sets the span's and supports' steel types of every span as Ferraillage does, then Calcul.</summary>
    Private Shared Sub Calculer(f As frmPlancher, travee As Integer, appuis As Integer)
        For Each p In General.PlanCont
            p.Type_Acier_Travée = travee : p.Type_Acier_Appui_Gauche = appuis : p.Type_Acier_Appui_Droit = appuis
        Next
        Dim vus = Programme.Messages(Sub() f.mnuCalcul.PerformClick())
        Assert.True(f.mnuResultat.Enabled, String.Join(Environment.NewLine, vus))
        Assert.DoesNotContain(vus, Function(t) t.Contains("pas pu charger l'image"))
    End Sub

    ''' <summary>The example (spans of 4 and 5 m, Ly = 6 m) with TS everywhere, calculated.</summary>
    Private Shared Sub Deux_travees_TS()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        Calculer(f, 1, 1)
    End Sub

    ''' <summary>The note's "Section en travée" row of the curtailment table, in cm²/ml.</summary>
    Private Shared Function Section_en_travee() As String
        Dim note = File.ReadAllText(Directory.GetFiles("Note_de_calcul", "Plancher_BA_*.rtf").Single())
        Return Text.RegularExpressions.Regex.Match(note, "Section en trav\\u233\?e.*?/ml\\cell \\pard\\intbl ([0-9,]+)").Groups(1).Value
    End Function

    <Fact>
    Public Sub La_plaque_en_treillis_soudes_se_calcule()
        Calculer(Programme.Plaque(), 1, 1)
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub Les_treillis_des_appuis_haut_et_bas_vont_a_0_2_Lx_dans_l_epure()
        ' Lx 4,00: the row gives 0,80 for the anchorage's start and end abscissae. The top and
        ' bottom edges take the span's steel: TS, then HA bars beside TS supports.
        For Each travee In {1, 2}
            Calculer(Programme.Plaque(), travee, 1)
            Dim note = File.ReadAllText(Directory.GetFiles("Note_de_calcul", "Plancher_BA_*.rtf").Single())
            Assert.Matches("appui haut ou bas = identique[^}]*?(intbl m\\cell \\pard\\intbl 0,80\\cell [^}]*?){2}", note)
            Programme.Arreter()
        Next
    End Sub

    <Fact>
    Public Sub La_plaque_TS_lourde_a_ses_panneaux_de_rive_au_plan_haut()
        ' 16 cm, G 30 and Q 10 kN/m², two span layers: the edge sheets are above ST 10.
        Dim f = Programme.Plaque()
        Dim p = General.PlanCont(0)
        p.H = 0.16 : p.ν_eff = 0 : p.Chge(0).P1 = 0.03 : p.Chge(1).P1 = 0.01 : p.MaxnbLitTravee = 2
        Calculer(f, 1, 1)
        ' The anchorage table gives the sheet's area in cm²/ml.
        Dim note = File.ReadAllText(Directory.GetFiles("Note_de_calcul", "Plancher_BA_*.rtf").Single())
        Assert.Contains("As1\cell \pard\intbl cm\u178?/ml\cell \pard\intbl " & (General.aci.As_long(p.TS_trav(0).indTS) * 10000).ToString("#0.00"), note)
        PlaqueTests.Plan_haut(f)
        Assert.True(p.TS_AppH(0).indTS > 0 And p.TS_AppH(0).LacierY.Count > 0 And p.TS_AppB(0).LacierY.Count > 0)
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub La_plaque_HA_en_travee_et_TS_sur_appuis_lourde_se_calcule()
        ' 20 cm, G 50 and Q 15 kN/m².
        Dim f = Programme.Plaque()
        Dim p = General.PlanCont(0)
        p.H = 0.2 : p.Chge(0).P1 = 0.05 : p.Chge(1).P1 = 0.015
        Calculer(f, 2, 1)
        PlaqueTests.Plan_haut(f)
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub Deux_travees_TS_et_HA_melanges_se_calculent()
        For Each types In {({1, 2}), ({2, 1})}
            Dim f = Programme.Demarrer()
            Programme.Ouvrir(f, Programme.Exemple)
            Calculer(f, types(0), types(1))
        Next
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub La_section_des_treillis_dans_l_epure_est_celle_du_treillis()
        ' Two spans, then the plate: the row gives the mesh's own area per metre.
        Deux_travees_TS()
        Assert.Equal((General.aci.As_long(General.PlanCont(0).TS_trav(0).indTS) * 10000).ToString("#0.00"), Section_en_travee())
        Calculer(Programme.Plaque(), 1, 1)
        Assert.Equal((General.aci.As_long(General.PlanCont(0).TS_trav(0).indTS) * 10000).ToString("#0.00"), Section_en_travee())
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub Les_panneaux_pleins_ne_depassent_pas_la_travee()
        Deux_travees_TS()
        For Each p In General.PlanCont
            With p.TS_trav(0)
                Assert.InRange(.LacierY(0) + (.nbrePanneaux - 1) * (.LacierY(0) - .RecouvTr), 0, p.Ly)
            End With
        Next
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub Les_reperes_du_plan_bas_suivent_la_nomenclature()
        Deux_travees_TS()
        ' 490 px for the schedule plus 100 px/m over the 9,6 m of the floor: the plan starts at 0, 75.
        Using b As New Bitmap(1450, 750), dessin = Graphics.FromImage(b)
            Affichage_Coffrage_Ferraillage.Affichage_Dalle_Pleine(dessin, 1, 1, b.Width, b.Height)
            ' The mark of a span's first panel, 12 px left of the span's middle, halfway down the panel.
            Dim repere = Function(x0 As Double, p As Plancher) String.Join(",",
                From dx In Enumerable.Range(-6, 13) From dy In Enumerable.Range(-6, 13)
                Select b.GetPixel(CInt(100 * (x0 + p.LappG + p.Lx / 2)) - 12 + dx, CInt(75 + 100 * (p.LappH - p.TS_trav(0).L33acier + p.TS_trav(0).LacierY(0) / 2)) + dy).G)
            Dim p1 = General.PlanCont(0)
            Assert.NotEqual(repere(0, p1), repere(p1.LappG + p1.Lx, General.PlanCont(1)))
        End Using
        Programme.Arreter()
    End Sub

    ''' <summary>
    ''' On the bottom plan (100 px/m from 0, 75), span 1's first panel line ends L23acier into the middle support, short of
    ''' span 2's panels, which start L13acier before that support's right face: no black between them.
    ''' </summary>
    <Fact>
    Public Sub Les_treillis_de_la_travee_1_s_arretent_dans_l_appui_central()
        Deux_travees_TS()
        Using b As New Bitmap(1450, 750), dessin = Graphics.FromImage(b)
            dessin.Clear(Color.White)
            Affichage_Coffrage_Ferraillage.Affichage_Dalle_Pleine(dessin, 1, 1, b.Width, b.Height)
            Dim p1 = General.PlanCont(0), p2 = General.PlanCont(1)
            Dim y = CInt(75 + 100 * (p1.LappH - p1.TS_trav(0).L33acier + p1.TS_trav(0).LacierY(0) / 2))
            Dim x1 = CInt(100 * (p1.LappG + p1.Lx + p1.TS_trav(0).L23acier)) + 2, x2 = CInt(100 * (p1.LappG + p1.Lx + p1.LappD - p2.TS_trav(0).L13acier)) - 2
            Assert.True(x2 >= x1)
            Assert.DoesNotContain(Enumerable.Range(x1, x2 - x1 + 1), Function(x) b.GetPixel(x, y).GetBrightness() < 0.2)
        End Using
        Programme.Arreter()
    End Sub

    ''' <summary>The plate in TS with no bottom support (0 cm): its 0.20 m left support counts its sheets as the right one does.</summary>
    <Fact>
    Public Sub Sans_appui_bas_l_appui_gauche_compte_ses_treillis()
        Dim f = Programme.Plaque()
        General.PlanCont(0).LappB = 0
        Calculer(f, 1, 1)
        Assert.Equal(General.PlanCont(0).TS_AppD(0).LacierY, General.PlanCont(0).TS_AppG(0).LacierY)
        Programme.Arreter()
    End Sub

End Class
