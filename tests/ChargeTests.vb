''' <summary>
''' Drives the loads window as a user would, on a single 5 m × 4 m span. Ouvrir opens the window
''' from the main window's menu, and Charge and Terme each add a row with the grid's Add button,
''' then type into the new current row. OK is pressed inside Programme.Messages, and an empty list
''' of shown messages means the entry was accepted. The tests then read what OK wrote into
''' General.PlanCont and General.Combinaisons, or check that refused input wrote nothing. Each test
''' ends with Programme.Arreter, after closing the window itself when OK left it open.
''' </summary>
Public Class ChargeTests

    ' Une travée de 5 x 4 m, puis le menu Charges comme l'utilisateur.
    Private Function Ouvrir() As frmCharge
        Dim p = Programme.Demarrer()
        General.PlanCont.Add(New Plancher With {.Nom = "T1", .Lx = 5, .Ly = 4, .H = 0.2, .modele_calcul = 1})
        p.mnuCharge.PerformClick()
        ' PerformClick returns nothing, so the window is read from the default instance that the
        ' menu click opened.
        Return Global.Plancher_BA_EC2.My.MyProject.Forms.frmCharge
    End Function

    Private Sub Charge(f As frmCharge, nature As Integer, p1 As String)
        f.BtnAjouterCharge.PerformClick()
        ' nature is 1-based: 1 picks the first item of the nature column.
        f.DgvCharges.CurrentRow.Cells(f.ColNature.Index).Value = f.ColNature.Items(nature - 1)
        ' P1 goes in as typed text; the first test shows "250" stored as 0.0025, that is 250 ×
        ' 0.00001.
        f.DgvCharges.CurrentRow.Cells(f.ColP1.Index).Value = p1
    End Sub

    Private Sub Terme(f As frmCharge, num As String, type As Integer, charge As String, pond As String)
        f.BtnAjouterComb.PerformClick()
        Dim r = f.DgvComb.CurrentRow
        r.Cells(f.ColCNum.Index).Value = num
        ' type is 1-based like nature; the number, load and factor cells take raw text.
        r.Cells(f.ColCType.Index).Value = f.ColCType.Items(type - 1)
        r.Cells(f.ColCCharge.Index).Value = charge
        r.Cells(f.ColCPond.Index).Value = pond
    End Sub

    <Fact>
    Public Sub Charges_et_combinaisons_sont_ecrites_renumerotees_et_relues()
        Dim f = Ouvrir()
        Charge(f, 1, "600") : Charge(f, 2, "250")
        Terme(f, "5", 3, "1", "1")
        Terme(f, "7", 1, "1", "1.35")
        ' One factor is typed with a point and the other with a comma, and both must be accepted.
        Terme(f, "7", 1, "2", "1,5")
        Assert.Empty(Programme.Messages(Sub() f.BtnOK.PerformClick()))
        Assert.True(f.IsDisposed)
        Dim ch = General.PlanCont(0).Chge
        Assert.Equal({1, 2}, ch.Select(Function(c) c.Num))
        Assert.Equal(0.0025, ch(1).P1, 9)
        ' Combinations come back ordered by type and renumbered from 1: combination 7 (type 1)
        ' becomes 1, combination 5 (type 3) becomes 2, and "1.35" reads back as 1,35.
        Assert.Equal({"1 1 1 1,35", "1 1 2 1,5", "2 3 1 1"}, General.Combinaisons.Select(Function(c) $"{c.Num} {c.Type} {c.Charge} {c.Pond}"))
        Assert.Equal(1, General.Aff.ELU)
        Assert.Equal(2, General.Aff.ELScar)
        ' Rouverte, la fenêtre les montre ; supprimer la charge 1 ôte ses termes, décale les autres
        ' et ne laisse pas de compte ELS périmé.
        Global.Plancher_BA_EC2.My.MyProject.Forms.frmPlancher.mnuCharge.PerformClick()
        ' OK disposed the first window, so the default instance is now a new one.
        f = Global.Plancher_BA_EC2.My.MyProject.Forms.frmCharge
        ' The stored 0.006 is shown back as "600,0", with a decimal comma.
        Assert.Equal("600,0", f.DgvCharges.Rows(0).Cells(f.ColP1.Index).Value)
        Assert.Equal(3, f.DgvComb.Rows.Count)
        ' Making a cell of row 0 current is what selects load 1 for deletion.
        f.DgvCharges.CurrentCell = f.DgvCharges.Rows(0).Cells(f.ColP1.Index)
        f.BtnSupprimerCharge.PerformClick()
        Assert.Empty(Programme.Messages(Sub() f.BtnOK.PerformClick()))
        Assert.Equal(0.0025, General.PlanCont(0).Chge.Single().P1, 9)
        ' The remaining term, which was on load 2, now names load 1; the type-3 term on load 1 is
        ' gone with it.
        Assert.Equal("1 1 1 1,5", General.Combinaisons.Select(Function(c) $"{c.Num} {c.Type} {c.Charge} {c.Pond}").Single())
        Assert.Equal(0, General.Aff.ELScar)
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub Une_valeur_non_numerique_ou_negative_est_refusee_sans_rien_ecrire()
        Dim f = Ouvrir()
        ' One value that is not numeric and one that is negative.
        Charge(f, 1, "6a0") : Charge(f, 2, "-250")
        Terme(f, "1", 1, "1", "1,35")
        ' Both bad cells give a single message.
        Assert.Single(Programme.Messages(Sub() f.BtnOK.PerformClick()))
        Assert.Empty(General.PlanCont(0).Chge)
        Assert.Empty(General.Combinaisons)
        Assert.NotEqual("", f.DgvCharges.Rows(0).Cells(f.ColP1.Index).ErrorText)
        Assert.NotEqual("", f.DgvCharges.Rows(1).Cells(f.ColP1.Index).ErrorText)
        f.Close()
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub Une_charge_ponctuelle_hors_de_sa_travee_est_refusee()
        Dim f = Ouvrir()
        Charge(f, 1, "1000")
        ' Item 4 is the fifth schema, the one this test treats as a point load; a = 6 m lies
        ' beyond both sides of the 5 × 4 m span.
        f.DgvCharges.CurrentRow.Cells(f.ColSchema.Index).Value = f.ColSchema.Items(4)
        f.DgvCharges.CurrentRow.Cells(f.Cola.Index).Value = "6"
        Terme(f, "1", 1, "1", "1")
        Assert.Single(Programme.Messages(Sub() f.BtnOK.PerformClick()))
        Assert.Equal("la charge doit rester dans la travée !!", f.DgvCharges.Rows(0).Cells(f.Cola.Index).ErrorText)
        ' OK was refused, so the window is still open and must be closed here.
        f.Close()
        Programme.Arreter()
    End Sub

End Class
