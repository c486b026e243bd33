''' <summary>The two-span example through the loads and Modélisation windows, then Calcul.</summary>
Public Class DeuxTraveesTests

    <Fact>
    Public Sub Charges_OK_sans_changement_garde_les_charges_de_la_travee_2()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        f.mnuCharge.PerformClick()
        ' OK pressed with nothing edited must raise no message.
        Assert.Empty(Programme.Messages(Sub() Global.Plancher_BA_EC2.My.MyProject.Forms.frmCharge.BtnOK.PerformClick()))
        ' Span 2 must keep its loads numbered 1 and 2, in that order.
        Assert.Equal({1, 2}, General.PlanCont(1).Chge.Select(Function(c) c.Num))
        ' The calculation must then not report a lifted ("soulevée") span.
        Assert.DoesNotContain(CalculTests.Calculer(f), Function(t) t.Contains("soulevée"))
        Programme.Arreter()
    End Sub

    ''' <summary>A second ELU combination (1,35 G + 1,5 Q on span 1, 1,35 G on span 2) enters the envelope of each span.</summary>
    <Fact>
    Public Sub La_seconde_combinaison_ELU_entre_dans_l_enveloppe()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        f.mnuCharge.PerformClick()
        Dim c = Global.Plancher_BA_EC2.My.MyProject.Forms.frmCharge
        ' Each string reads "span load factor". Character 0 is the span, character 2 the load
        ' number, and the text from index 4 is the factor, so "1 2 1,5" adds load 2 of span 1
        ' weighted 1,5.
        For Each t In {"1 1 1,35", "1 2 1,5", "2 1 1,35"}
            c.CbTravee.SelectedIndex = CInt(t(0).ToString) - 1
            c.BtnAjouterComb.PerformClick()
            ' Cells are set in column order: number, first combination type, span, load, factor.
            ' All three rows carry number 4, and after OK the project must count two ELU
            ' combinations.
            c.DgvComb.CurrentRow.SetValues("4", c.ColCType.Items(0), t(0).ToString, t(2).ToString, t.Substring(4))
        Next
        Assert.Empty(Programme.Messages(Sub() c.BtnOK.PerformClick()))
        Assert.Equal(2, General.Aff.ELU)
        Assert.Contains(CalculTests.Calculer(f), Function(t) t.Contains("Calcul terminé"))
        ' Reads a private Double(,,) field of the main window by reflection. The second index is
        ' the span and the third the abscissa in centimetres.
        Dim champ = Function(n As String) CType(GetType(frmPlancher).GetField(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Double(,,))
        Dim M = champ("M"), Mmax = champ("Mmax")
        For j = 1 To 2
            ' x covers every centimetre point of span j. For Lcx = 4,00 that is 0 to 400, which
            ' makes 401 points.
            Dim s = j, x = Enumerable.Range(0, CInt(Math.Truncate(General.PlanCont(j - 1).Lcx * 100)) + 1)
            ' The envelope's peak must equal the larger of the two combinations' peaks to 9
            ' decimals, so the second combination cannot be left out of Mmax.
            Assert.Equal(x.Max(Function(k) Math.Max(M(1, s, k), M(2, s, k))), x.Max(Function(k) Mmax(1, s, k)), 9)
        Next
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub REI_60_sur_les_deux_travees_ne_coupe_pas_le_calcul()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        f.mnuModelisation.PerformClick()
        Dim e = Global.Plancher_BA_EC2.My.MyProject.Forms.frmEnvironnement
        ' With the all-spans box ticked, fire rating index 2 must reach span 2 as well, not only
        ' the span on screen.
        e.ChkbFeuTtesTravees.Checked = True
        e.CbFeu.SelectedIndex = 2
        Assert.Empty(Programme.Messages(Sub() e.BtnOK.PerformClick()))
        Assert.Equal(2, General.PlanCont(1).Feu_REI)
        Dim vus = CalculTests.Calculer(f)
        ' The run must reach its end instead of stopping on the fire check.
        Assert.DoesNotContain(vus, Function(t) t.Contains("Calcul arrêté"))
        Assert.Contains(vus, Function(t) t.Contains("Calcul terminé"))
        Programme.Arreter()
    End Sub

    ''' <summary>
    ''' The plan's middle support is span 1's right support: with span 2's far support in concrete, it keeps span 1's
    ''' masonry hatch (dark red bricks across the plan's middle rows).
    ''' </summary>
    <Fact>
    Public Sub L_appui_intermediaire_du_plan_a_la_hachure_de_la_travee_1()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        CalculTests.Calculer(f)
        ' Renders the slab plan into a 1250 × 890 bitmap and counts dark red pixels in rows 441 to
        ' 448, the rows that cross the middle support.
        Dim briques = Function()
                          Using bmp As New Bitmap(1250, 890), g = Graphics.FromImage(bmp)
                              Affichage_Coffrage_Ferraillage.Affichage_Dalle_Pleine(g, 2, 2, bmp.Width, bmp.Height)
                              Return (From x In Enumerable.Range(0, bmp.Width) From y In Enumerable.Range(441, 8) Where bmp.GetPixel(x, y).ToArgb() = Color.DarkRed.ToArgb()).Count()
                          End Using
                      End Function
        ' Span 2's right support is set first, so the next change to span 1 is the only difference
        ' between the two counts.
        General.PlanCont(1).AppuiD = 1
        Dim avec = briques()
        General.PlanCont(0).AppuiD = 1
        ' Once span 1's right support also takes the value 1, fewer dark red pixels must remain.
        ' On failure the message shows the first count.
        Assert.True(avec > briques(), CStr(avec))
        Programme.Arreter()
    End Sub

End Class
