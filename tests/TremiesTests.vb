Public Class TremiesTests

    ''' <summary>The test floor: one precast span 5 m × 6 m on 2.40 m panels, G 6.5 and Q 3.5 kN/m², lx × ly openings at x(A) 2 m and these y(A), under a partition or not.</summary>
    Private Shared Function Calcule(yA As Double(), Optional ly As Double = 1, Optional cloison As Boolean = False, Optional lx As Double = 1) As frmPlancher
        Dim f = Programme.Demarrer()
        PredallesTests.Projet()
        With General.PlanCont(0)
            .Lx = 5 : .Prefa_L = 2.4 : .Prefa_etai_L = 1.5 : .Chge(0).P1 = 0.0065 : .Chge(1).P1 = 0.0035
            For Each c In .Chge : c.Lx = 5 : Next
            For Each y In yA : ._Tremie.Add(New Tremie With {._xA = 2, ._yA = y, ._Lx = lx, ._Ly = ly, ._Cloison = cloison}) : Next
        End With
        General.aci.Ha_Lg = {True, True, True, True, True, False, False, False, False, False}.ToList()
        General.Aff.Affich_Predal = False
        Assert.Contains(Programme.Messages(Sub() f.mnuCalcul.PerformClick()), Function(t) t.Contains("Calcul terminé"))
        Return f
    End Function

    ''' <summary>The opening at y(A) 2.5 m takes the trimmer and HA bars, the one at 0.7 m the embedded band; the note gives both their stirrups.</summary>
    <Fact>
    Public Sub Les_tremies_d_une_predalle_se_calculent()
        Calcule({2.5, 0.7})
        Assert.Equal(2, Text.RegularExpressions.Regex.Matches(ArmaturesTests.Note(), "Chevêtre: aciers de suspente: cadres HA6").Count)
    End Sub

    ''' <summary>
    ''' HA6 to HA14 in stock: 2 HA14 fall short of the embedded band's 3.87 cm², 3 HA14 reach it (not 2 bars of a diameter
    ''' out of stock); 2 HA14 (3.08 cm²) fall short of the 3.14 cm² beside the trimmer opening, 3 HA12 reach it, and
    ''' of the 3.47 cm² along a 3.5 m one, 3 HA14 reach it. Where none reaches (4.71 cm²), the strongest, 3 HA14 (4.62 cm²).
    ''' </summary>
    <Theory, InlineData(0.7, 1, "Bande noyée: aciers principaux"), InlineData(2.5, 1, "Renfort: aciers principaux"),
        InlineData(1.5, 3.5, "sens NON porteur"), InlineData(2.5, 1.5, "Renfort: aciers principaux")>
    Public Sub Les_barres_le_long_de_la_tremie_atteignent_la_section(yA As Double, ly As Double, texte As String)
        Calcule({yA}, ly)
        Dim barres = If(ly > 3, General.PlanCont(0)._Tremie(0)._HA_Ly, General.PlanCont(0)._Tremie(0)._HA_Lx)
        Dim m = Text.RegularExpressions.Regex.Match(ArmaturesTests.Note(), texte & ".*?aciers retenus = ([\d,]+)cm²")
        Assert.InRange(barres.φHA * 1000, 6, 14)
        Assert.True(barres.Aire() * 10000 >= Math.Min(Double.Parse(m.Groups(1).Value, New Globalization.CultureInfo("fr-FR")), 4.61))
    End Sub

    ''' <summary>
    ''' The example with a 1 × 1 m opening at x(A) 1.5 m, y(A) 2 m in span 2: the bottom plan (1400 × 900,
    ''' 910/9.6 px/m from x 0) fills its wedge from 0.2 + 4 + 0.2 + 1.5 m, not one 0.2 m support short of it.
    ''' </summary>
    <Fact>
    Public Sub La_tremie_de_la_travee_2_est_dessinee_a_sa_place()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        General.PlanCont(1)._Tremie.Add(New Tremie With {._xA = 1.5, ._yA = 2, ._Lx = 1, ._Ly = 1})
        Programme.Messages(Sub() f.mnuCalcul.PerformClick())
        Using bmp As New Bitmap(1400, 900), g = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            Affichage_Coffrage_Ferraillage.Affichage_Dalle_Pleine(g, 1, 1, bmp.Width, bmp.Height)
            Dim e = 910 / 9.6, x = CInt(e * 5.9), y = CInt(450 - 0.8 * e)
            ' Dark pixels in 12 × 20 px just below the top edge, from x1.
            Dim noirs = Function(x1 As Integer) Enumerable.Range(x1, 12).Sum(Function(i) Enumerable.Range(y + 5, 20).Count(Function(j) bmp.GetPixel(i, j).R < 128))
            Assert.True(noirs(x + 3) > 200)
            Assert.True(noirs(x - 15) < 60)
        End Using
        Programme.Arreter()
    End Sub

    ''' <summary>
    ''' The same floor without opening: panel 11's plan (1400 × 900, text from x 950) counts the HA bars of its
    ''' own 2.40 m width (19 of the span's 48 HA10 at s = 12.7 cm) and ends on its mass, concrete at 2100 kg/m³
    ''' plus those bars (× length × 7850 kg/m³ × section); the same mass drawn with no bars and that steel's
    ''' weight added to the concrete.
    ''' </summary>
    <Fact>
    Public Sub La_predalle_compte_et_pese_ses_barres_HA()
        Calcule({})
        Dim dessin = Function()
                         Using bmp As New Bitmap(1400, 900), g = Graphics.FromImage(bmp)
                             g.Clear(Color.White)
                             Affichage_Coffrage_Ferraillage.Predalle(g, 1, bmp.Width, bmp.Height, 1, 1, "")
                             Return String.Concat(From y In Enumerable.Range(0, 900) From x In Enumerable.Range(950, 450) Select If(bmp.GetPixel(x, y).R < 128, "1", "0")).TrimEnd("0"c)
                         End Using
                     End Function
        Dim avec = dessin()
        General.PlanCont(0).LitInf.Single().nbar = 19
        Assert.Equal(avec, dessin())
        With General.PlanCont(0)
            .Prefa_h += .LitInf.Sum(Function(l) 19 * l.Lacier1 * Math.PI * l.φHA ^ 2 / 4 * 7850) / 2100 / .Prefa_Lx(0) / .Prefa_Ly(0)
            For Each l In .LitInf : l.φHA = 0 : Next
        End With
        ' The last twelve rows: the mass line.
        Assert.EndsWith(avec.Substring(avec.Length - 12 * 450), dessin())
        Programme.Arreter()
    End Sub

    ''' <summary>A partition on the opening adds 5 kN/m² to the load of the strip beside it: the steel across the span grows, in the embedded band (y(A) 0.7 m) and beside the trimmer (2.5 m).</summary>
    <Theory, InlineData(0.7), InlineData(2.5)>
    Public Sub La_cloison_sur_la_tremie_charge_ses_aciers(yA As Double)
        Dim calcules = Function(cloison As Boolean)
                           Calcule({yA}, cloison:=cloison)
                           Return Double.Parse(Text.RegularExpressions.Regex.Match(ArmaturesTests.Note(), "sens NON porteur.*?aciers calculés = ([\d,]+)cm²").Groups(1).Value, New Globalization.CultureInfo("fr-FR"))
                       End Function
        Assert.True(calcules(True) > calcules(False))
    End Sub

    ''' <summary>A 1 × 0.60 m opening inside a panel, under a partition, takes HA bars and a trimmer, and the note says so.</summary>
    <Fact>
    Public Sub Une_petite_tremie_sous_cloison_prend_renforts_et_chevetre()
        Calcule({0.5}, 0.6, True)
        Assert.Contains("trémie n°1: renforcement nécessaire par renforts barres HA et chevêtre.", ArmaturesTests.Note())
    End Sub

    ''' <summary>
    ''' A 0.30 × 0.30 m opening at y(A) 0, where panel 11 starts, is that panel's as one at 0.10 m is: panel 11's plan
    ''' (1400 × 900) draws it, left of x 950, and its lists, from x 950, end on the same row.
    ''' </summary>
    <Fact>
    Public Sub La_tremie_au_bord_de_la_predalle_est_dessinee_et_listee()
        Dim dessin = Function(yA As Double())
                         Calcule(yA, 0.3, lx:=0.3)
                         Using bmp As New Bitmap(1400, 900), g = Graphics.FromImage(bmp)
                             g.Clear(Color.White)
                             Affichage_Coffrage_Ferraillage.Predalle(g, 1, bmp.Width, bmp.Height, 1, 1, "")
                             Return Tuple.Create(String.Concat(From y In Enumerable.Range(0, 900) From x In Enumerable.Range(0, 950) Select If(bmp.GetPixel(x, y).R < 128, "1", "0")),
                                                 Enumerable.Range(0, 900).Last(Function(y) Enumerable.Range(950, 450).Any(Function(x) bmp.GetPixel(x, y).R < 128)))
                         End Using
                     End Function
        Dim bord = dessin({0})
        Assert.Equal(dessin({0.1}).Item2, bord.Item2)
        Assert.NotEqual(dessin({}).Item1, bord.Item1)
        Programme.Arreter()
    End Sub

End Class
