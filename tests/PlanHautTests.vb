Public Class PlanHautTests

    ''' <summary>
    ''' The top plan painted into a 1400 × 900 bitmap as frmDessin does; Encre tells whether it has
    ''' ink within dx × dy px of the point x, y (metres from the plan's outer top left corner, at the
    ''' plan's own scale).
    ''' </summary>
    Private Shared Function Encre(x As Double, y As Double, dx As Integer, dy As Integer) As Boolean
        Using bmp As New Bitmap(1400, 900), g = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            Affichage_Coffrage_Ferraillage.Affichage_Dalle_Pleine(g, 1, 2, bmp.Width, bmp.Height)
            Dim lx = General.PlanCont(0).LappG + General.PlanCont.Sum(Function(p) p.Lx + p.LappD)
            Dim ly = General.PlanCont.Max(Function(p) p.Ly)
            Dim red = Math.Min(910 / lx, 720 / ly)
            Dim px = CInt(455 - red * lx / 2 + red * x), py = CInt((900 - red * ly) / 2 + red * y)
            Return Enumerable.Range(px - dx, 2 * dx + 1).Any(Function(i) Enumerable.Range(py - dy, 2 * dy + 1).Any(Function(j) bmp.GetPixel(i, j).R < 128))
        End Using
    End Function

    ''' <summary>Ink on the bars of the end supports, left then right, at mid-depth.</summary>
    Private Shared Sub Appuis_de_rive_dessines()
        Dim pg = General.PlanCont(0), pd = General.PlanCont.Last()
        Assert.True(Encre(pg.LappG + pg.LitSupG(0).X2acier / 2, pg.LappH + pg.Ly / 2, 0, 30), "appui gauche")
        Dim xd = pg.LappG + General.PlanCont.Sum(Function(p) p.Lx + p.LappD) - pd.LappD - pd.Lx
        Assert.True(Encre(xd + (pd.LitSupD(0).X1acier + pd.Lx) / 2, pd.LappH + pd.Ly / 2, 0, 30), "appui droit")
    End Sub

    <Fact>
    Public Sub Le_plan_haut_de_la_plaque_dessine_les_barres_de_sa_nomenclature()
        Dim f = Programme.Plaque()
        Programme.Messages(Sub() f.mnuCalcul.PerformClick())
        Appuis_de_rive_dessines()
        Dim p = General.PlanCont(0)
        Assert.True(Encre(p.LappG + p.Lx / 2, p.LappH + p.LitSupH(0).X2acier / 2, 4, 0), "rive haute")
        Assert.True(Encre(p.LappG + p.Lx / 2, p.LappH + p.Ly - p.LitSupB(0).X2acier / 2, 4, 0), "rive basse")
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub La_note_de_la_plaque_donne_ses_barres_de_rive()
        Dim f = Programme.Plaque()
        Programme.Messages(Sub() f.mnuCalcul.PerformClick())
        Dim note = File.ReadAllText(Directory.GetFiles("Note_de_calcul", "Plancher_BA_*.rtf").Single())
        Dim h = General.PlanCont(0).LitSupH(0)
        Assert.Contains("sur appui Haut " & h.nbar & " HA" & CInt(h.φHA * 1000), note)
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub Le_plan_haut_avec_encastrement_partiel_dessine_les_barres_des_appuis_de_rive()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        General.Aff.EncastPartiel_1_porteur = True : General.Aff.Reprise_M0_1_porteur = False
        Programme.Messages(Sub() f.mnuCalcul.PerformClick())
        ' The end-support bars reach 0,2·Lx into their span, as under 15 % M0.
        Dim pg = General.PlanCont(0), pd = General.PlanCont(1)
        Assert.True(pg.LitSupG(0).Lacier2 >= 0.2 * pg.Lx And pd.LitSupD(0).Lacier2 >= 0.2 * pd.Lx, pg.LitSupG(0).Lacier2 & " " & pd.LitSupD(0).Lacier2)
        Appuis_de_rive_dessines()
        ' Without the option, Calcul again: the edge bars it no longer computes leave the schedule.
        General.Aff.EncastPartiel_1_porteur = False
        Programme.Messages(Sub() f.mnuCalcul.PerformClick())
        Assert.Empty(General.PlanCont.SelectMany(Function(p) p.LitSupH.Concat(p.LitSupB)))
        Programme.Arreter()
    End Sub

End Class
