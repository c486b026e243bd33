Public Class TremiesTests

    ''' <summary>The issue's floor: one precast span 5 m × 6 m on 2.40 m panels, G 6.5 and Q 3.5 kN/m², 1 × 1 m openings at x(A) 2 m and these y(A).</summary>
    Private Shared Function Calcule(ParamArray yA As Double()) As frmPlancher
        Dim f = Programme.Demarrer()
        PredallesTests.Projet()
        With General.PlanCont(0)
            .Lx = 5 : .Prefa_L = 2.4 : .Prefa_etai_L = 1.5 : .Chge(0).P1 = 0.0065 : .Chge(1).P1 = 0.0035
            For Each c In .Chge : c.Lx = 5 : Next
            For Each y In yA : ._Tremie.Add(New Tremie With {._xA = 2, ._yA = y, ._Lx = 1, ._Ly = 1}) : Next
        End With
        General.aci.Ha_Lg = {True, True, True, True, True, False, False, False, False, False}.ToList()
        General.Aff.Affich_Predal = False
        Assert.Contains(Programme.Messages(Sub() f.mnuCalcul.PerformClick()), Function(t) t.Contains("Calcul terminé"))
        Return f
    End Function

    ''' <summary>The note of a calculated floor, as its viewer shows it.</summary>
    Private Shared Function Note() As String
        Programme.Arreter()
        Using v As New Editeur.frmEdit
            v.Affichage_frmEdit(Directory.GetFiles("Note_de_calcul", "Plancher_BA_*.rtf").Single())
            Return v.Controls(0).Text
        End Using
    End Function

    ''' <summary>The opening at y(A) 2.5 m takes the trimmer and HA bars, the one at 0.7 m the embedded band; the note gives both their stirrups.</summary>
    <Fact>
    Public Sub Les_tremies_d_une_predalle_se_calculent()
        Calcule(2.5, 0.7)
        Assert.Equal(2, Text.RegularExpressions.Regex.Matches(Note(), "Chevêtre: aciers de suspente: cadres HA6").Count)
    End Sub

    ''' <summary>HA6 to HA14 in stock: 2 HA14 fall short of the embedded band's 3.87 cm², 3 HA14 reach it (not 2 bars of a diameter out of stock).</summary>
    <Fact>
    Public Sub Les_barres_de_la_bande_noyee_atteignent_la_section()
        Calcule(0.7)
        Dim barres = General.PlanCont(0)._Tremie(0)._HA_Lx
        Dim m = Text.RegularExpressions.Regex.Match(Note(), "Bande noyée: aciers principaux.*?aciers retenus = ([\d,]+)cm²")
        Assert.InRange(barres.φHA * 1000, 6, 14)
        Assert.True(barres.Aire() * 10000 >= Double.Parse(m.Groups(1).Value, New Globalization.CultureInfo("fr-FR")))
    End Sub

End Class
