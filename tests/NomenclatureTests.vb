Public Class NomenclatureTests

    ''' <summary>
    ''' The example project (two spans, HA bars) calculated by Calcul; the bottom plan drawn into a bitmap as
    ''' frmDessin does holds the schedule (490 px on the right, rows of 50 px under a 20 px header
    ''' at y 20) with one row and one sketch per bottom bar of the results.
    ''' </summary>
    <Fact>
    Public Sub Le_plan_inferieur_dessine_une_ligne_par_barre_dans_la_nomenclature()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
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
