Public Class PlaqueTests

    ''' <summary>The example made into one 4 m × 5 m plate, then calculated.</summary>
    Private Shared Function Plaque() As frmPlancher
        Dim f = Programme.Plaque()
        Assert.Contains(Programme.Messages(Sub() f.mnuCalcul.PerformClick()), Function(t) t.Contains("Calcul terminé"))
        Return f
    End Function

    ''' <summary>Résultats > Plan Ferraillage - Armatures hautes, then the plan window painted.</summary>
    Friend Shared Sub Plan_haut(f As frmPlancher)
        f.PlanFerraillageHautToolStripMenuItem.PerformClick()
        Dim d = Application.OpenForms.OfType(Of frmDessin)().Single()
        Using b As New Bitmap(d.Width, d.Height)
            d.DrawToBitmap(b, New Rectangle(0, 0, b.Width, b.Height))
        End Using
    End Sub

    <Fact>
    Public Sub Les_barres_X_de_la_plaque_atteignent_leur_minimum()
        Plaque()
        ' The note's first "As min" is the X one; the X bars chosen must reach it.
        Dim note = File.ReadAllText(Directory.GetFiles("Note_de_calcul", "Plancher_BA_*.rtf").Single())
        Dim mini = CDbl(Text.RegularExpressions.Regex.Match(note, "As min\\cell \\pard\\intbl cm\\u178\?/ml\\cell \\pard\\intbl ([0-9,]+)").Groups(1).Value)
        Dim donne = CDbl(Text.RegularExpressions.Regex.Match(note, "suivant X\): \d+ HA.*?partie = ([0-9,]+)").Groups(1).Value)
        Assert.True(donne >= mini, donne & " < " & mini)
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub Le_plan_haut_de_la_plaque_donne_la_longueur_des_barres_de_rive()
        Dim f = Plaque()
        Plan_haut(f)
        Assert.True(General.PlanCont(0).LitSupG(0).Lacier1 > 0)
        Assert.True(General.PlanCont(0).LitSupD(0).Lacier1 > 0)
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub Le_plan_haut_avec_15_pourcent_M0_se_dessine()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        ' Modélisation > ELU: 15 % M0 ticked, partial fixity not.
        General.Aff.Reprise_M0_1_porteur = True : General.Aff.EncastPartiel_1_porteur = False
        Assert.DoesNotContain(Programme.Messages(Sub() f.mnuCalcul.PerformClick()), Function(t) t.Contains("pas pu charger l'image"))
        Plan_haut(f)
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub L_effort_tranchant_Vy_maximal_est_au_bord_de_la_plaque()
        ' Uniform load on a plate supported on its four edges: Vy peaks on an edge along X, y = 0 or Ly.
        Plaque()
        Dim m = Text.RegularExpressions.Regex.Match(ArmaturesTests.Note(), "Vy Max = [\d,]+kN/ml x = [\d,]+m, y = ([\d,]+)m")
        Assert.True(m.Success)
        Assert.Contains(m.Groups(1).Value, {"0,00", "5,00"})
    End Sub

    <Fact>
    Public Sub En_bandes_les_aciers_inferieurs_couvrent_la_bande_la_plus_sollicitee()
        ' A 16 cm plate under G 30 and Q 10 kN/m²: the middle strip takes the largest moment, so the
        ' strips (Repartition 2) need the bottom steel of the whole plate (Repartition 1).
        Dim aires As New List(Of Double)
        For Each repartition In {1, 2}
            Dim f = Programme.Plaque()
            With General.PlanCont(0)
                .H = 0.16 : .Repartition = repartition : .Chge(0).P1 = 0.03 : .Chge(1).P1 = 0.01
            End With
            Assert.Contains(CalculTests.Calculer(f), Function(t) t.Contains("Calcul terminé"))
            aires.Add(General.PlanCont(0).LitInf.Sum(Function(l) l.Aire))
        Next
        Assert.Equal(aires(0), aires(1), 6)
        Programme.Arreter()
    End Sub

    ''' <summary>
    ''' The plate's note holds numbers only: with a C20/25 concrete (ρ0 below the clamped steel
    ''' ratio in eq. 7.16a), and with n computed from creep but no characteristic combination.
    ''' </summary>
    <Theory>
    <InlineData("C20/25")>
    <InlineData("sans ELS caractéristique")>
    Public Sub La_note_de_la_plaque_ne_porte_pas_de_NaN(cas As String)
        Dim f = Programme.Plaque()
        If cas = "C20/25" Then
            General.bet.fck = 20 : General.bet.Initialisation()
        Else
            General.aci.n_Forcer_Cont = False
            General.Combinaisons.RemoveAll(Function(c) c.Type = 3)
            General.Aff.Combinaison_ELU_ELS()
        End If
        Assert.Contains(CalculTests.Calculer(f), Function(t) t.Contains("Calcul terminé"))
        Assert.DoesNotContain("NaN", ArmaturesTests.Note())
    End Sub

End Class
