Public Class NomenclatureTests

    ''' <summary>
    ''' Example A (two spans, HA bars) calculated by Calcul; the bottom plan drawn into a bitmap as
    ''' frmDessin does holds the schedule (490 px on the right, rows of 50 px under a 20 px header
    ''' at y 20) with one row and one sketch per bottom bar of the results.
    ''' </summary>
    <Fact>
    Public Sub Le_plan_inferieur_dessine_une_ligne_par_barre_dans_la_nomenclature()
        Dim f = Programme.Demarrer()
        For n = 1 To 2
            Dim p As New Plancher With {.Nom = "T" & n, .Lx = 3 + n, .Ly = 6, .H = 0.18, .modele_calcul = 1,
                .LappG = 0.2, .LappD = 0.2, .LappH = 0.2, .LappB = 0.2, .Type_Acier_Travée = 2, .Type_Acier_Appui_Gauche = 2,
                .Type_Acier_Appui_Droit = 2, .MaxnbLitTravee = 1, .MaxnbLitAppui = 1, .Choix_Esp = 1, .Espmin = 0.08, .XC1 = True, .Repartition = 1}
            p.Chge.Add(New Charge With {.Num = 1, .Nature = 1, .schem = 1, .P1 = 0.006})
            p.Chge.Add(New Charge With {.Num = 2, .Nature = 2, .schem = 1, .P1 = 0.0025})
            General.PlanCont.Add(p)
            For Each c In {(1, 1, 1, 1.35), (1, 2, 1, 1.5), (3, 1, 2, 1.0), (3, 2, 2, 1.0), (4, 1, 3, 1.0), (4, 2, 3, 0.3)}
                General.Combinaisons.Add(New Combinaison With {.Trav = n, .Type = c.Item1, .Charge = c.Item2, .Num = c.Item3, .Pond = c.Item4})
            Next
        Next
        General.aci.Ha_Lg = Enumerable.Repeat(True, 10).ToList()
        General.aci.Ha_Tr = Enumerable.Repeat(True, 10).ToList()
        General.aci.TS = Enumerable.Repeat(True, 13).ToList()
        Programme.Messages(Sub() f.mnuCalcul.PerformClick())

        Dim barres = General.PlanCont.Sum(Function(p) p.LitInf.Count + p.LitInf_Y.Count)
        Assert.True(barres > 0)
        Using bmp As New Bitmap(1400, 900), g = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            Affichage_Coffrage_Ferraillage.Affichage_Dalle_Pleine(g, 1, f.Niveau, bmp.Width, bmp.Height)
            Dim noir = Function(x As Integer, y As Integer) bmp.GetPixel(x, y).R < 128
            For k = 0 To barres - 1
                Dim haut = 45 + 50 * k
                Assert.True(Enumerable.Range(1190, 80).Any(Function(x) Enumerable.Range(haut, 40).Any(Function(y) noir(x, y))), "croquis " & k + 1)
            Next
            ' The line between the N° and Armatures columns stops at the bottom of the last row.
            Assert.True(noir(930, 35 + 50 * barres))
            Assert.False(noir(930, 45 + 50 * barres))
        End Using
        Programme.Arreter()
    End Sub

End Class
