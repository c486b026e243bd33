''' <summary>
''' Drives the Ferraillage window on a one-span project with one combination. OK without a minimum
''' spacing must be refused and leave the span's steel type at 0. With 8 cm, OK must close the
''' window and store type 2 and 0,08 m. The main window's private coherence check is then invoked by
''' reflection and must pass, and reopening the window must show the stored choice.
''' </summary>
Public Class FerraillageTests

    ''' <summary>
    ''' Ferraillage on a one-span project: HA bars without a minimum spacing are refused; with 8 cm
    ''' OK stores them, the calculation's coherence check passes and the window shows them again.
    ''' </summary>
    <Fact>
    Public Sub Barres_HA_et_espacement_minimum_sont_lus_verifies_et_reaffiches()
        Dim f = Programme.Demarrer()
        General.PlanCont.Add(New Plancher With {.Nom = "T1", .Lx = 4, .Ly = 5, .H = 0.2, .modele_calcul = 1})
        General.Combinaisons.Add(New Combinaison With {.Trav = 1, .Type = 1, .Charge = 1, .Num = 1, .Pond = 1.35})

        f.mnuFerraillage.PerformClick()
        Dim fer = Global.Plancher_BA_EC2.My.MyProject.Forms.frmFerraillage
        fer.RbtnHA.Checked = True
        Dim vus = Programme.Messages(Sub() fer.BtnOK.PerformClick())
        Assert.Contains(vus, Function(m) m.Contains("Espacement minimum non renseigné"))
        Assert.Equal(0, General.PlanCont(0).Type_Acier_Travée)

        fer.TxtEspmin.Text = "8"
        Assert.Empty(Programme.Messages(Sub() fer.BtnOK.PerformClick()))
        Assert.True(fer.IsDisposed)
        Assert.Equal(2, General.PlanCont(0).Type_Acier_Travée)
        Assert.Equal(0.08, General.PlanCont(0).Espmin, 6)

        ' args(0) starts as True and must still be True after the call.
        Dim args = New Object() {True}
        Assert.Empty(Programme.Messages(Sub() GetType(frmPlancher).GetMethod("Vérification_Cohérence_données",
            Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, args)))
        Assert.True(CBool(args(0)))

        f.mnuFerraillage.PerformClick()
        fer = Global.Plancher_BA_EC2.My.MyProject.Forms.frmFerraillage
        Assert.True(fer.RbtnHA.Checked)
        Assert.Equal("8", fer.TxtEspmin.Text)
        Programme.Arreter()
    End Sub

End Class
