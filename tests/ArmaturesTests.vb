Public Class ArmaturesTests

    ''' <summary>Runs Calcul and returns the note as its viewer shows it.</summary>
    Private Shared Function Note(f As frmPlancher) As String
        Programme.Messages(Sub() f.mnuCalcul.PerformClick())
        Return Note()
    End Function

    ''' <summary>The note of a calculated floor, as its viewer shows it.</summary>
    Friend Shared Function Note() As String
        Programme.Arreter()
        Using v As New Editeur.frmEdit
            v.Affichage_frmEdit(Directory.GetFiles("Note_de_calcul", "Plancher_BA_*.rtf").Single())
            Return v.Controls(0).Text
        End Using
    End Function

    Private Shared Function NoteExemple() As String
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        Return Note(f)
    End Function

    Private Shared Function Nombre(m As Text.RegularExpressions.Match, i As Integer) As Double
        Return Double.Parse(m.Groups(i).Value, New Globalization.CultureInfo("fr-FR"))
    End Function

    <Fact>
    Public Sub Les_barres_sur_appui_sont_du_stock_et_atteignent_la_section()
        ' Middle support (right support of span 1): the example stocks HA6 to HA14.
        Dim m = Text.RegularExpressions.Regex.Match(NoteExemple(), "As sup Dr.*?As corrigé\W*cm²/ml\W*([\d,]+).*?: \d+ HA(\d+) - s = [\d,]+ cm\s+soit Aire totale = [\d,]+ cm² et Aire répartie = ([\d,]+)", Text.RegularExpressions.RegexOptions.Singleline)
        Assert.True(m.Success)
        Assert.InRange(Nombre(m, 2), 6, 14)
        Assert.True(Nombre(m, 3) >= Nombre(m, 1))
    End Sub

    <Fact>
    Public Sub La_reaction_de_l_appui_central_somme_les_deux_efforts_tranchants()
        ' The note's shears either side of support 2 are 31.71 and 36.09 kN.
        Dim m = Text.RegularExpressions.Regex.Match(NoteExemple(), "Appui n°2\W*Comb\. n° 1 - ELU STR\W*Réaction d'appui = ([\d,]+)")
        Assert.True(m.Success)
        Assert.InRange(Nombre(m, 1), 67.8 * 0.99, 67.8 * 1.01)
    End Sub

    <Fact>
    Public Sub Les_renforts_de_tremie_sont_du_stock_et_atteignent_la_section()
        ' One precast span 4 m × 6 m, G 15 and Q 2.5 kN/m², an opening 0.50 × 0.60 m inside a
        ' panel; HA6 to HA10 in stock. 2 HA10 fall short of the X reinforcement, 3 HA10 reach it.
        Dim f = Programme.Demarrer()
        PredallesTests.Projet()
        With General.PlanCont(0)
            .Chge(0).P1 = 0.015
            ._Tremie.Add(New Tremie With {._Lx = 0.5, ._Ly = 0.6, ._xA = 1.5, ._yA = 0.5})
        End With
        General.aci.Ha_Lg = {True, True, True, False, False, False, False, False, False, False}.ToList()
        General.Aff.Affich_Predal = False
        Dim m = Text.RegularExpressions.Regex.Match(Note(f), "Renfort: aciers principaux.*?section retenue = ([\d,]+)cm² par côté\.\s*Soit \d+HA(\d+)x[\d,]+ totalisant ([\d,]+)cm²")
        Assert.True(m.Success)
        Assert.InRange(Nombre(m, 2), 6, 10)
        Assert.True(Nombre(m, 3) >= Nombre(m, 1))
    End Sub

    <Fact>
    Public Sub Une_travee_seule_ancre_sur_son_appui_droit_l_effort_tranchant_au_nu()
        ' The example's 4 m span alone, on two 20 cm supports and uniform loads: both faces take
        ' the same shear.
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        General.PlanCont.RemoveAt(1)
        General.Combinaisons.RemoveAll(Function(c) c.Trav = 2)
        Dim m = Text.RegularExpressions.Regex.Match(Note(f), "Appui gauche\W+Θ'.*?\|Ved\|\W+kN\s+([\d,]+).*?Appui droit\W+Θ'.*?\|Ved\|\W+kN\s+([\d,]+)", Text.RegularExpressions.RegexOptions.Singleline)
        Assert.True(m.Success)
        Assert.True(Nombre(m, 1) > 0)
        Assert.Equal(Nombre(m, 1), Nombre(m, 2))
    End Sub

    <Fact>
    Public Sub L_epure_de_l_appui_gauche_donne_ses_abscisses()
        ' Span 2's left support bars stop where the shifted moment curve meets their resistance,
        ' inside the span.
        Dim m = Text.RegularExpressions.Regex.Match(NoteExemple(), "Section sur appui gauche.*?Abscisse origine de l'ancrage\W+m\W+([\d,]+)", Text.RegularExpressions.RegexOptions.Singleline)
        Assert.True(m.Success)
        Assert.True(Nombre(m, 1) > 0)
    End Sub

    ''' <summary>
    ''' No gap between bars exceeds the largest spacing allowed: the example 4.10 m wide with 15 % M0 on its supports
    ''' (4.10 / 0.40 = 10.25 gaps, so 12 bars and not 11), and a 3 m × 5.30 m plate under light loads.
    ''' </summary>
    <Theory, InlineData(False), InlineData(True)>
    Public Sub Les_barres_respectent_l_espacement_maximal(plaque As Boolean)
        Dim f = If(plaque, Programme.Plaque(), Programme.Demarrer())
        If plaque Then
            With General.PlanCont(0)
                .Lx = 3 : .Ly = 5.3 : .Chge(0).P1 = 0.001 : .Chge(1).P1 = 0.001
                For Each c In .Chge : c.Lx = 3 : c.Ly = 5.3 : Next
            End With
        Else
            Programme.Ouvrir(f, Programme.Exemple)
            General.Aff.Reprise_M0_1_porteur = True
            For Each p In General.PlanCont
                p.Ly = 4.1
                For Each c In p.Chge : c.Ly = 4.1 : Next
            Next
        End If
        Assert.Contains(CalculTests.Calculer(f), Function(t) t.Contains("Calcul terminé"))
        With General.PlanCont(0)
            Assert.True(If(plaque, .LitInf(0), .LitSupG(0)).Scourant <= .EspMaxPrincipal)
        End With
        Programme.Ouvrir(f, Programme.Exemple)
        Programme.Arreter()
    End Sub

End Class
