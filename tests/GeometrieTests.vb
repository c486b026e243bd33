''' <summary>
''' Drives the Géométrie window, opened through its menu by Ouvrir, and checks what OK writes into
''' General.PlanCont. It covers refusal of a missing Lx, two spans entered with the plus button, an
''' opening, precast values converted from centimetres to metres, and deletion of the displayed
''' opening on a stored span. Reopening must show stored values again in #0.00 format.
''' </summary>
Public Class GeometrieTests

    ''' <summary>
    ''' After the menu click, the test works on the default instance of frmGeodalle.
    ''' </summary>
    Private Shared Function Ouvrir(f As frmPlancher) As frmGeodalle
        f.mnuGeometrie.PerformClick()
        Return Global.Plancher_BA_EC2.My.MyProject.Forms.frmGeodalle
    End Function

    ''' <summary>
    ''' Géométrie from the start: an empty Lx is refused and writes nothing; two spans of 4 m and
    ''' 5 m (two-way, an opening in the second) are stored by OK and shown again on reopening.
    ''' </summary>
    <Fact>
    Public Sub Deux_travees_sont_verifiees_ecrites_et_reaffichees()
        Dim f = Programme.Demarrer()
        Dim geo = Ouvrir(f)
        ' Two spans are requested but Lx stays empty. OK must name span 1's missing Lx, flag the
        ' box through the error provider and store nothing.
        geo.Nud1.Value = 2
        geo.TxtLy.Text = "6"
        geo.TxtEp.Text = "20"
        Dim vus = Programme.Messages(Sub() geo.BtnOK.PerformClick())
        Assert.Contains(vus, Function(m) m.Contains("Dimension Lx de la dalle n°1 non renseignée."))
        Assert.NotEqual("", geo.EP1.GetError(geo.TxtLx))
        Assert.Empty(General.PlanCont)

        geo.TxtLx.Text = "4"
        geo.Rbtn2sens.Checked = True
        ' The plus button stores span 1 and moves to span 2. Ly, thickness and the two-way choice
        ' carry over, as the checks below find them on both spans.
        Assert.Empty(Programme.Messages(Sub() geo.BtnPlus.PerformClick()))
        geo.TxtLx.Text = "5"
        geo.TC1.SelectedTab = geo.TbTrémies
        geo.BtnTremieAjout.PerformClick()
        ' The opening's Ly goes through ToString so its decimal separator matches the current
        ' culture.
        geo.TxtXA.Text = "1" : geo.TxtYA.Text = "2" : geo.TxtTremieLx.Text = "1" : geo.TxtTremieLy.Text = (0.5).ToString()
        Assert.Empty(Programme.Messages(Sub() geo.BtnOK.PerformClick()))
        Assert.True(geo.IsDisposed)
        Assert.Equal({4.0, 5.0}, General.PlanCont.Select(Function(p) p.Lx))
        Assert.All(General.PlanCont, Sub(p)
                                         ' The 20 typed as thickness is stored as 0,2 m. LappD 0,2
                                         ' and AppuiG 2 are filled in by the window without any
                                         ' input here.
                                         Assert.Equal(6.0, p.Ly) : Assert.Equal(0.2, p.H, 6) : Assert.Equal(0.2, p.LappD, 6)
                                         Assert.Equal(2, p.modele_calcul) : Assert.Equal(2, p.AppuiG)
                                     End Sub)
        Assert.Empty(General.PlanCont(0)._Tremie)
        ' The opening was entered while span 2 was on screen, so only span 2 holds it.
        Dim t = General.PlanCont(1)._Tremie.Single()
        Assert.Equal(0.5, t._Ly)
        Assert.Equal(2, t._type_chevetre)

        geo = Ouvrir(f)
        Assert.Equal(2D, geo.Nud1.Value)
        Assert.Equal((4.0).ToString("#0.00"), geo.TxtLx.Text)
        Assert.True(geo.Rbtn2sens.Checked)
        ' Reopened on span 1, the plus button must bring up span 2 together with its opening.
        Assert.Empty(Programme.Messages(Sub() geo.BtnPlus.PerformClick()))
        Assert.Equal((5.0).ToString("#0.00"), geo.TxtLx.Text)
        Assert.Equal((0.5).ToString("#0.00"), geo.TxtTremieLy.Text)
        ' Annuler closes the window without a further OK.
        geo.BtnAnnuler.PerformClick()
        Programme.Arreter()
    End Sub

    ''' <summary>
    ''' Precast span 4 m × 6 m, 20 cm on 5 cm panels: the centimetre boxes reach Plancher in metres.
    ''' </summary>
    <Fact>
    Public Sub Les_predalles_sont_ecrites_en_metres()
        Dim f = Programme.Demarrer()
        Dim geo = Ouvrir(f)
        ' The precast thickness box stays disabled until the precast box is ticked.
        Assert.False(geo.TxtEpPredal.Enabled)
        geo.TxtLx.Text = "4" : geo.TxtLy.Text = "6" : geo.TxtEp.Text = "20"
        geo.ChkbPlancherPrefa.Checked = True
        geo.TxtEpPredal.Text = "5" : geo.Txt_Prefa_L.Text = (1.2).ToString() : geo.Txt_Prefa_Esp.Text = "2"
        geo.txt_Prefa_Letai.Text = (1.5).ToString()
        geo.TxtSansLisse_RepGauche.Text = "3" : geo.TxtSansLisse_RepDroit.Text = "4"
        Assert.Empty(Programme.Messages(Sub() geo.BtnOK.PerformClick()))
        With General.PlanCont.Single()
            Assert.True(.Prefa)
            ' The centimetre entries 5, 2, 3 and 4 arrive divided by 100. The 1,2 and 1,5 entries
            ' are already in metres and stay unchanged.
            Assert.Equal({0.05, 1.2, 0.02, 1.5, 0.03, 0.04}, {.Prefa_h, .Prefa_L, .Prefa_esp, .Prefa_etai_L, .Prefa_ReposG, .Prefa_ReposD})
            Assert.Equal(3, .Prefa_ReposLisse)
            Assert.Equal(2, .Prefa_Reprise)
        End With
        Programme.Arreter()
    End Sub

    ''' <summary>
    ''' On a stored span, deleting the opening shown removes that one, not another.
    ''' </summary>
    <Fact>
    Public Sub Supprimer_une_tremie_d_une_dalle_enregistree_retire_celle_affichee()
        Dim f = Programme.Demarrer()
        Dim p As New Plancher With {.Lx = 4, .Ly = 6, .H = 0.2, .modele_calcul = 1}
        p._Tremie.Add(New Tremie With {._xA = 1, ._Lx = 1, ._Ly = 1})
        p._Tremie.Add(New Tremie With {._xA = 2, ._Lx = 1, ._Ly = 1})
        General.PlanCont.Add(p)
        Dim geo = Ouvrir(f)
        geo.TC1.SelectedTab = geo.TbTrémies
        ' Of the openings at xA 1 and 2, the one shown is deleted. The box then showing 2,00 means
        ' the first was removed.
        geo.btnTremieSuppression.PerformClick()
        Assert.Equal((2.0).ToString("#0.00"), geo.TxtXA.Text)
        Assert.Empty(Programme.Messages(Sub() geo.BtnOK.PerformClick()))
        ' Only the opening at xA = 2 may remain after OK.
        Assert.Equal(2.0, General.PlanCont(0)._Tremie.Single()._xA)
        Programme.Arreter()
    End Sub

End Class
