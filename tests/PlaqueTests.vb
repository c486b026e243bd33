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

End Class
