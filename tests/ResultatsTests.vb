Public Class ResultatsTests

    ''' <summary>The example project opened and calculated by Calcul.</summary>
    Private Shared Function Calcule() As frmPlancher
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        Assert.Contains(Programme.Messages(Sub() f.mnuCalcul.PerformClick()), Function(t) t.Contains("Calcul terminé"))
        Return f
    End Function

    ''' <summary>What control c paints.</summary>
    Private Shared Function Image(c As Control) As Bitmap
        Dim bmp As New Bitmap(c.Width, c.Height)
        c.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
        Return bmp
    End Function

    <Fact>
    Public Sub La_note_de_calcul_s_ouvre_dans_le_visualiseur()
        Dim f = Calcule()
        Assert.Empty(Programme.Messages(Sub() f.NoteDeCalculToolStripMenuItem.PerformClick()))
        Dim v = Application.OpenForms.OfType(Of Editeur.frmEdit)().Single()
        Assert.Contains("Travée n°2: 5,00 m suivant X et 6,00 m suivant Y", v.Controls.OfType(Of RichTextBox)().Single().Text)
        v.Close()
        Programme.Arreter()
    End Sub

    ''' <summary>
    ''' Choosing combination 1 draws its curve on span 1; Suivant shows span 2 and Précédent,
    ''' which brings span 1 back.
    ''' </summary>
    <Fact>
    Public Sub Les_courbes_suivent_la_combinaison_et_la_travee()
        Dim f = Calcule()
        Assert.Empty(Programme.Messages(Sub() f.CourbesDesMomentsToolStripMenuItem.PerformClick()))
        Dim c = f.MdiChildren.OfType(Of FrmCourbe)().Single()
        Dim courbe = Function()
                         Using m As New MemoryStream
                             Image(c.PbImage).Save(m, Imaging.ImageFormat.Bmp)
                             Return m.ToArray()
                         End Using
                     End Function
        Dim aucune = courbe()
        c.CBoxAffichage.SelectedIndex = 0
        Dim travee1 = courbe()
        Assert.NotEqual(aucune, travee1)
        c.BtnSuivant.PerformClick()
        Assert.NotEqual(travee1, courbe())
        Assert.False(c.BtnSuivant.Enabled)
        c.Btnprecedent.PerformClick()
        Assert.Equal(travee1, courbe())
        Programme.Arreter()
    End Sub

    ''' <summary>
    ''' The plan draws the example's one top bar, over the middle support, with the thick pen; its
    ''' schedule (490 px on the right, rows of 50 px under a 20 px header at y 20) has that one row.
    ''' </summary>
    <Fact>
    Public Sub Le_plan_des_armatures_hautes_et_sa_nomenclature()
        Dim f = Calcule()
        Assert.Empty(Programme.Messages(Sub() f.PlanFerraillageHautToolStripMenuItem.PerformClick()))
        Using bmp = Image(f.MdiChildren.OfType(Of frmDessin)().Single())
            ' Dark pixels of each row of the plan, left of the schedule.
            Dim plan = Enumerable.Range(0, bmp.Height).Select(Function(y) Enumerable.Range(0, bmp.Width - 490).Count(Function(x) bmp.GetPixel(x, y).R < 128 AndAlso bmp.GetPixel(x, y).G < 128)).ToArray()
            Assert.Contains(Enumerable.Range(0, plan.Length - 3), Function(y) plan.Skip(y).Take(4).All(Function(n) n > 200))
            Dim colonne = bmp.Width - 470
            Assert.True(bmp.GetPixel(colonne, 85).R < 128)
            Assert.False(bmp.GetPixel(colonne, 95).R < 128)
        End Using
        Programme.Arreter()
    End Sub

    ''' <summary>The plan items bring the open drawing window in front of the curves or the data window.</summary>
    <Fact>
    Public Sub Les_plans_passent_devant_les_autres_fenetres()
        Dim f = Calcule()
        Dim dessin = f.MdiChildren.OfType(Of frmDessin)().Single()
        f.CourbesDesMomentsToolStripMenuItem.PerformClick()
        f.PlanFerraillageHautToolStripMenuItem.PerformClick()
        Assert.Same(dessin, f.ActiveMdiChild)
        f.MdiChildren.OfType(Of frmDonnees)().Single().Activate()
        f.PlanFerraillageBasToolStripMenuItem.PerformClick()
        Assert.Same(dessin, f.ActiveMdiChild)
        Programme.Arreter()
    End Sub

    ''' <summary>
    ''' A two-way plate's note leaves out the flexure detail rows and the strip moments until both
    ''' boxes of Configuration de la note de calcul are ticked.
    ''' </summary>
    <Fact>
    Public Sub Les_cases_de_la_note_ajoutent_les_details_de_la_plaque()
        Dim f = Programme.Plaque()
        Dim note = Function()
                       Programme.Messages(Sub() f.mnuCalcul.PerformClick())
                       Dim n = Directory.GetFiles("Note_de_calcul").Single()
                       Dim s = File.ReadAllText(n)
                       File.Delete(n)
                       Return s
                   End Function
        Dim sans = note()
        Assert.DoesNotContain("Rapport x/d", sans)
        Assert.DoesNotContain("suivant maillage retenu", sans)

        f.Config_Ndc_ToolStripMenuItem.PerformClick()
        Dim d = Global.Plancher_BA_EC2.My.MyProject.Forms.frmDetailNdc
        d.ChkbFlexion.Checked = True
        d.ChkbMoment.Checked = True
        d.BtnOK.PerformClick()
        Dim avec = note()
        Assert.Contains("Rapport x/d", avec)
        Assert.Contains("suivant maillage retenu", avec)
        General.det_Ndc = New Detail_Ndc
        Programme.Arreter()
    End Sub

    ''' <summary>
    ''' The plate with a second ELU combination at twice the first's factors: the strip moments' table names
    ''' combination 2 as the one that gives the largest Mx.
    ''' </summary>
    <Fact>
    Public Sub Le_tableau_des_moments_de_la_plaque_nomme_la_combinaison_la_plus_forte()
        Dim f = Programme.Plaque()
        For Each c In General.Combinaisons.Where(Function(x) x.Type > 1).ToList() : c.Num += 1 : Next
        For Each c In General.Combinaisons.Where(Function(x) x.Type = 1).ToList()
            General.Combinaisons.Add(New Combinaison With {.Num = 2, .Type = 1, .Trav = c.Trav, .Charge = c.Charge, .Pond = 2 * c.Pond})
        Next
        General.Aff.Combinaison_ELU_ELS()
        General.det_Ndc.Moment_Flexion = 1
        Assert.Contains(CalculTests.Calculer(f), Function(t) t.Contains("Calcul terminé"))
        General.det_Ndc = New Detail_Ndc
        Dim note = File.ReadAllText(Directory.GetFiles("Note_de_calcul", "Plancher_BA_*.rtf").Single())
        Assert.Equal("2", Text.RegularExpressions.Regex.Match(note, "Mx - Max.*?comb\. n\\u176\?(\d+)", Text.RegularExpressions.RegexOptions.Singleline).Groups(1).Value)
        Programme.Arreter()
    End Sub

End Class
