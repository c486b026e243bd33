Public Class PlaqueTests

    ''' <summary>The example opened and turned into one 4 m × 5 m plate, as CalculTests does, then calculated.</summary>
    Private Shared Function Plaque() As frmPlancher
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        General.PlanCont.RemoveAt(1)
        General.Combinaisons.RemoveAll(Function(c) c.Trav = 2)
        With General.PlanCont(0)
            .modele_calcul = 2 : .Ly = 5 : .ν_eff = 0.2 : .ν_fl = 0
            For Each c In .Chge : c.Ly = 5 : Next
        End With
        Assert.Contains(Programme.Messages(Sub() f.mnuCalcul.PerformClick()), Function(t) t.Contains("Calcul terminé"))
        Return f
    End Function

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

End Class
