Public Class CalculTests

    Friend Shared Function Calculer(f As frmPlancher) As List(Of String)
        Return Programme.Messages(Sub() f.mnuCalcul.PerformClick())
    End Function

    <Fact>
    Public Sub Calcul_du_projet_exemple()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        Assert.Contains(Calculer(f), Function(t) t.Contains("Calcul terminé"))
        ' ULS combination 1 on span 1: its lowest moment is the middle support's,
        ' q (L1³ + L2³) / 8 (L1 + L2) = 33.6 kN·m/m by hand.
        Dim M = CType(GetType(frmPlancher).GetField("M", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Double(,,))
        Dim Mappui = -Enumerable.Range(0, M.GetLength(2)).Min(Function(k) M(1, 1, k)) * 1000
        Assert.InRange(Mappui, 33.6 * 0.98, 33.6 * 1.02)
        Dim note = File.ReadAllText(Directory.GetFiles("Note_de_calcul", "Plancher_BA_*.rtf").Single())
        Assert.Contains("1,35.[1]+1,50.[2]", note)
        Assert.True(f.mnuResultat.Enabled)
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub Calcul_de_la_plaque_deux_fois_de_suite()
        Dim f = Programme.Plaque()
        ' A second run in the same session gives the same moments (Navier, ν = 0: 10.6 and 6.3 kN·m/m).
        For essai = 1 To 2
            Assert.Contains(Calculer(f), Function(t) t.Contains("Calcul terminé"))
            With General.PlanCont(0).ELU_Str.Single()
                Assert.InRange(.Mx.Max(Function(r) r.M) * 1000, 10.6 * 0.95, 10.6 * 1.05)
                Assert.InRange(.My.Max(Function(r) r.M) * 1000, 6.3 * 0.95, 6.3 * 1.05)
            End With
        Next
        Assert.Empty(Application.OpenForms.OfType(Of frmTaskProgress)())
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub Sans_combinaison_ELU_le_calcul_est_refuse()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        General.Combinaisons.RemoveAll(Function(c) c.Type = 1)
        Assert.Contains(Calculer(f), Function(t) t.Contains("Aucune combinaison à l'Etat Limite Ultime"))
        Assert.False(f.mnuResultat.Enabled)
        Assert.Empty(Directory.GetFiles("Note_de_calcul"))
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub Un_moment_reduit_au_dela_de_0_5_arrete_le_calcul()
        ' The example's 4 m span alone under G 80 kN/m²: μ about 0.6 needs compression steel, so the
        ' calculation says so and stops.
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        General.PlanCont.RemoveAt(1)
        General.Combinaisons.RemoveAll(Function(c) c.Trav = 2)
        General.PlanCont(0).Chge(0).P1 = 0.08
        Assert.Contains(Calculer(f), Function(t) t.Contains("nécessite des armatures comprimés"))
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub La_redistribution_d_un_beton_C55_a_sa_borne_delta1()
        ' The example in C55/67 with δ 0.85: the bound δ1 of eq. 5.10b, with εcu2 from table 3.1,
        ' lies between 0.54 and 1.
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        General.bet.fck = 55 : General.Aff.Redistrib_limit = True : General.Aff.δ = 0.85
        Assert.Contains(Calculer(f), Function(t) t.Contains("Calcul terminé"))
        Assert.InRange(General.PlanCont(0).δ1, 0.54, 1.0)
        ' The example's concrete and options back for the tests that follow.
        Programme.Ouvrir(f, Programme.Exemple)
        Programme.Arreter()
    End Sub

End Class
