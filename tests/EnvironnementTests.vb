Public Class EnvironnementTests

    ''' <summary>
    ''' Modélisation opened as the program opens it, on a one-span project: XC1 ticked and OK stores
    ''' the class, while δ below 0.7 is refused by the window's Verification and the window stays.
    ''' </summary>
    <Fact>
    Public Sub OK_stocke_la_classe_et_refuse_delta_sous_07()
        Dim f = Programme.Demarrer()
        General.PlanCont.Add(New Plancher With {.Nom = "T1", .Lx = 4, .Ly = 6, .H = 0.18, .modele_calcul = 1})
        f.mnuModelisation.PerformClick()
        Dim e = Global.Plancher_BA_EC2.My.MyProject.Forms.frmEnvironnement
        Assert.Equal(5, e.TC1.TabPages.Count)
        e.RbtnXc1.Checked = True
        e.RbtnElastiqueRedistribution.Checked = True
        e.txtDelta.Text = "0,6"
        Dim vus = Programme.Messages(Sub() e.BtnOK.PerformClick())
        Assert.Contains(vus, Function(m) m.Contains("δ < 0,7"))
        Assert.False(e.IsDisposed)
        e.txtDelta.Text = "0,8"
        Assert.Empty(Programme.Messages(Sub() e.BtnOK.PerformClick()))
        Assert.True(e.IsDisposed)
        Assert.True(General.PlanCont(0).XC1)
        Assert.False(General.PlanCont(0).Enrobage)
        Programme.Arreter()
    End Sub

End Class
