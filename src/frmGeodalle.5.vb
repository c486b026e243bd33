Partial Public Class frmGeodalle
    Inherits System.Windows.Forms.Form

#Region "Boutons d'action"

    ''' <summary>
    ''' Shows span 1 of PlanCont, or a blank span when there is none. The openings of every stored
    ''' span are copied into the Tr_ arrays, and the designer's option states are applied.
    ''' </summary>
    Private Sub frmGeodalle_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        lblDalle.Text = "1"
        Nud1.Value = Math.Max(1, General.PlanCont.Count)
        For j = 1 To General.PlanCont.Count
            Chargement_Tremies(j)
        Next
        ' The span direction holds for the whole floor, so span 1 gives it.
        If General.PlanCont.Count > 0 Then
            Rbtn2sens.Checked = (General.PlanCont(0).modele_calcul = 2)
            rbtn1sens.Checked = Not Rbtn2sens.Checked
        End If
        ChkbAffichePredal.Checked = General.Aff.Affich_Predal
        Affichage_Dalle(1)
        ChkbPlancherPrefa_CheckedChanged(sender, e)
        RbtnEtaiAvec_CheckedChanged(sender, e)
        Rbtn_LisseRive_Sans_CheckedChanged(sender, e)
        RbtnRepos_Valeur_CheckedChanged(sender, e)
        BtnMoins.Visible = False
        BtnPlus.Visible = Nud1.Value > 1
    End Sub

    ''' <summary>
    ''' Stores the span shown, then checks that every span up to Nud1 has been entered. Spans
    ''' beyond Nud1 are dropped; the span direction and the panel-cutting display go to every span
    ''' and to Aff before the form closes.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnOK.Click
        Dim Verif As Boolean = True

        Lecture_Dalle(Verif)
        If Not Verif Then Exit Sub

        If General.PlanCont.Count < Nud1.Value Then
            MessageBox.Show("Les données de la dalle n°" & (General.PlanCont.Count + 1).ToString & " ne sont pas renseignées.",
                            "Géométrie: lecture des données", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Changement_Dalle(General.PlanCont.Count + 1)
            Exit Sub
        End If
        If General.PlanCont.Count > Nud1.Value Then
            General.PlanCont.RemoveRange(CInt(Nud1.Value), General.PlanCont.Count - CInt(Nud1.Value))
        End If

        General.Aff.Affich_Predal = ChkbAffichePredal.Checked
        For Each p As Plancher In General.PlanCont
            p.modele_calcul = If(Rbtn2sens.Checked, 2, 1)
        Next
        General.Geometrie_Travees()
        For Each f As frmDonnees In Application.OpenForms.OfType(Of frmDonnees)().ToList()
            f.Affichage_Données()
            f.Pb1.Refresh()
        Next

        Me.Dispose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without reading the span shown; spans stored on moving between spans stay stored.
    ''' </summary>
    Private Sub BtnAnnuler_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAnnuler.Click
        Me.Dispose()
        Me.Close()
    End Sub

    Private Sub BtnPlus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPlus.Click
        Dim Verif As Boolean = True
        Lecture_Dalle(Verif)
        If Verif Then Changement_Dalle(CInt(lblDalle.Text) + 1)
    End Sub

    Private Sub BtnMoins_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnMoins.Click
        Dim Verif As Boolean = True
        Lecture_Dalle(Verif)
        If Verif Then Changement_Dalle(CInt(lblDalle.Text) - 1)
    End Sub

    ''' <summary>
    ''' Deletes the span shown: its PlanCont entry if stored, and its openings, the later spans'
    ''' slots moving down one. The number of spans drops by one, never below 1.
    ''' </summary>
    Private Sub BtnSuppression_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSuppression.Click
        Dim j As Integer = CInt(lblDalle.Text)
        If General.PlanCont.Count >= j Then General.PlanCont.RemoveAt(j - 1)
        For k = j To 9
            nbTremie(k) = nbTremie(k + 1)
            For i = 0 To 10
                Tr_Xa(k, i) = Tr_Xa(k + 1, i)
                Tr_Ya(k, i) = Tr_Ya(k + 1, i)
                Tr_Lx(k, i) = Tr_Lx(k + 1, i)
                Tr_Ly(k, i) = Tr_Ly(k + 1, i)
                Tr_Cloison(k, i) = Tr_Cloison(k + 1, i)
                Tr_Chevetre(k, i) = Tr_Chevetre(k + 1, i)
            Next
        Next
        nbTremie(10) = 0
        If Nud1.Value > 1 Then Nud1.Value -= 1
        Changement_Dalle(Math.Min(j, CInt(Nud1.Value)))
    End Sub

    ''' <summary>
    ''' The drawing reads PlanCont, so the span shown is stored first.
    ''' </summary>
    Private Sub BtnAfficherDalle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnAfficherDalle.Click
        Dim Verif As Boolean = True
        Lecture_Dalle(Verif)
        If Verif Then Pb.Invalidate()
    End Sub

    ''' <summary>
    ''' Formwork only (Niveau 0) of the stored spans. The routine reads PlanCont(0) unconditionally.
    ''' </summary>
    Private Sub Pb_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Pb.Paint
        If General.PlanCont.Count > 0 Then
            Affichage_Coffrage_Ferraillage.Affichage_Dalle_Pleine(e.Graphics, 2, 0, Pb.Width, Pb.Height)
        End If
    End Sub

    ''' <summary>
    ''' Adds an opening after the last one of the span shown, ten at most. From the empty state
    ''' this opens number 1 as the forward button does; otherwise the opening shown is read first.
    ''' </summary>
    Private Sub BtnTremieAjout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnTremieAjout.Click
        Dim verif As Boolean = True
        Dim msgtotal As String = String.Empty
        Dim j As Integer = CInt(lblDalle.Text)
        If nbTremie(j) = 0 Then
            BtnPlusTrémie_Click(sender, e)
            BtnPlusTrémie.Visible = False
            BtnMoinsTremie.Visible = False
            Exit Sub
        End If
        Lecture_Onglet_Tremie_Indirect(msgtotal, verif)
        If verif = False Then
            MessageBox.Show(msgtotal, "Géométrie: lecture onglet trémie", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If nbTremie(j) = 10 Then Exit Sub
        nbTremie(j) += 1
        LblTremieNum2.Text = nbTremie(j).ToString
        LblNbTemie.Text = "Nombre total de trémies: " & nbTremie(j).ToString
        Affichage_Onglet_Tremie_Neutre()
        BtnPlusTrémie.Visible = False
        BtnMoinsTremie.Visible = True
    End Sub

#End Region

#Region "Lecture et affichage d'une dalle"

    ''' <summary>
    ''' Reads and checks the span shown, with the opening shown. Only when every entry passes is
    ''' it written into PlanCont(j - 1), or added as span j; otherwise one message lists the
    ''' missing entries. Widths and thicknesses are typed in cm and stored in m.
    ''' </summary>
    Private Sub Lecture_Dalle(ByRef Verif As Boolean)
        Dim j As Integer = CInt(lblDalle.Text)
        Dim msg As String = String.Empty
        Dim lx, ly, ep, lg, ld, lh, lb, ph, pl, pesp, petai, rg, rd As Double

        Lecture_Valeur(TxtLx, lx, "Dimension Lx", msg, Verif)
        Lecture_Valeur(TxtLy, ly, "Dimension Ly", msg, Verif)
        Lecture_Valeur(TxtEp, ep, "Hauteur", msg, Verif)
        Lecture_Valeur(TxtL_AppG, lg, "Largeur de l'appui gauche", msg, Verif)
        If ChkbAppui_Même_Largeur.Checked Then
            ld = lg : lh = lg : lb = lg
        Else
            Lecture_Valeur(TxtL_AppD, ld, "Largeur de l'appui droit", msg, Verif)
            Lecture_Valeur(TxtL_AppH, lh, "Largeur de l'appui haut", msg, Verif)
            Lecture_Valeur(TxtL_AppB, lb, "Largeur de l'appui bas", msg, Verif)
        End If
        ' Precast values stay 0 for a solid slab; the bearings keep 0 when taken from table A3.
        If ChkbPlancherPrefa.Checked Then
            Lecture_Valeur(TxtEpPredal, ph, "Hauteur de la prédalle", msg, Verif)
            Lecture_Valeur(Txt_Prefa_L, pl, "Largeur préférentielle des prédalles", msg, Verif)
            Lecture_Valeur(Txt_Prefa_Esp, pesp, "Largeur de l'espace entre prédalles", msg, Verif)
            If RbtnEtaiAvec.Checked Then Lecture_Valeur(txt_Prefa_Letai, petai, "Distance entre étais", msg, Verif)
            If Rbtn_LisseRive_Avec.Checked Then
                Lecture_Valeur(TxtAvecLisse_RepGauche, rg, "Valeur du repos gauche", msg, Verif)
                Lecture_Valeur(TxtAvecLisse_RepDroit, rd, "Valeur du repos droit", msg, Verif)
            ElseIf RbtnRepos_Valeur.Checked Then
                Lecture_Valeur(TxtSansLisse_RepGauche, rg, "Valeur du repos gauche", msg, Verif)
                Lecture_Valeur(TxtSansLisse_RepDroit, rd, "Valeur du repos droit", msg, Verif)
            End If
        End If
        If nbTremie(j) > 0 Then Lecture_Onglet_Tremie_Indirect(msg, Verif)
        If Not Verif Then
            MessageBox.Show(msg, "Géométrie: lecture des données", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim typeG As Integer = If(rbtnG_Beton.Checked, 1, 2)
        Try
            ' The values the span refuses are tried on a new span first, so a refusal leaves a
            ' stored span untouched; that new span is the one added when span j is new.
            Dim p As New Plancher With {.Lx = lx, .Ly = ly, .H = ep / 100}
            If General.PlanCont.Count >= j Then p = General.PlanCont(j - 1)
            With p
                .Nom = TxtNom.Text
                .Lx = lx
                .Ly = ly
                .H = ep / 100
                .Isostatique = ChkbIsostatique.Checked
                .modele_calcul = If(Rbtn2sens.Checked, 2, 1)
                .LappG = lg / 100
                .LappD = ld / 100
                .LappH = lh / 100
                .LappB = lb / 100
                ' 1 concrete, 2 masonry.
                .AppuiG = typeG
                .AppuiD = If(ChkbAppui_Même_Type.Checked, typeG, If(rbtnD_Beton.Checked, 1, 2))
                .AppuiH = If(ChkbAppui_Même_Type.Checked, typeG, If(rbtnH_Beton.Checked, 1, 2))
                .AppuiB = If(ChkbAppui_Même_Type.Checked, typeG, If(rbtnB_Beton.Checked, 1, 2))
                .App_Monolith = ChkbMonolithAppui.Checked
                .Prefa = ChkbPlancherPrefa.Checked
                .Prefa_h = ph / 100
                .Prefa_L = pl
                .Prefa_esp = pesp / 100
                .Prefa_etai = RbtnEtaiAvec.Checked
                .Prefa_etai_L = petai
                ' Code_Eurocode.19 takes c = 0.2, μ = 0.6 for 1 and 0.45, 0.7 for 2: the smooth
                ' and rough interfaces of EC2 6.2.5.
                .Prefa_Reprise = If(RbtnEtatLisse.Checked, 1, 2)
                ' Code_Eurocode.30: 1 edge beam, 2 bearing from table A3, 3 bearing given.
                .Prefa_ReposLisse = If(Rbtn_LisseRive_Avec.Checked, 1, If(RbtnRepos_TabA3.Checked, 2, 3))
                .Prefa_ReposG = rg / 100
                .Prefa_ReposD = rd / 100
            End With
            If General.PlanCont.Count < j Then General.PlanCont.Add(p)
            Ecriture_Tremies(j)
        Catch ex As ArgumentException
            MessageBox.Show(ex.Message, "Géométrie: lecture des données", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Verif = False
        End Try
    End Sub

    ''' <summary>
    ''' Reads one box through gestionderreur; a missing value adds its line to msg.
    ''' </summary>
    Private Sub Lecture_Valeur(ByVal txt As TextBox, ByRef valeur As Double, ByVal nom As String, ByRef msg As String, ByRef Verif As Boolean)
        If Not gestionderreur(txt, valeur) Then
            msg = msg & Environment.NewLine & nom & " de la dalle n°" & lblDalle.Text & " non renseignée."
            Verif = False
        End If
    End Sub

    ''' <summary>
    ''' Shows span j with its buttons and redraws.
    ''' </summary>
    Private Sub Changement_Dalle(ByVal j As Integer)
        lblDalle.Text = j.ToString
        Affichage_Dalle(j)
        BtnMoins.Visible = j > 1
        BtnPlus.Visible = j < Nud1.Value
        Pb.Invalidate()
    End Sub

    ''' <summary>
    ''' Fills the tabs from PlanCont(j - 1). A span not stored yet keeps the entries of the span
    ''' shown before, but for its name and Lx.
    ''' </summary>
    Private Sub Affichage_Dalle(ByVal j As Integer)
        If General.PlanCont.Count >= j Then
            Dim p As Plancher = General.PlanCont(j - 1)
            ChkbAppui_Même_Largeur.Checked = False
            ChkbAppui_Même_Type.Checked = False
            TxtNom.Text = p.Nom
            TxtLx.Text = p.Lx.ToString("#0.00")
            TxtLy.Text = p.Ly.ToString("#0.00")
            TxtEp.Text = (p.H * 100).ToString("#0.#")
            ChkbIsostatique.Checked = p.Isostatique
            ChkbPlancherPrefa.Checked = p.Prefa
            TxtL_AppG.Text = (p.LappG * 100).ToString("#0.#")
            TxtL_AppD.Text = (p.LappD * 100).ToString("#0.#")
            TxtL_AppH.Text = (p.LappH * 100).ToString("#0.#")
            TxtL_AppB.Text = (p.LappB * 100).ToString("#0.#")
            rbtnG_Beton.Checked = (p.AppuiG = 1)
            rbtnG_Ma.Checked = (p.AppuiG <> 1)
            rbtnD_Beton.Checked = (p.AppuiD = 1)
            rbtnD_Ma.Checked = (p.AppuiD <> 1)
            rbtnH_Beton.Checked = (p.AppuiH = 1)
            rbtnH_Ma.Checked = (p.AppuiH <> 1)
            rbtnB_Beton.Checked = (p.AppuiB = 1)
            rbtnB_Ma.Checked = (p.AppuiB <> 1)
            ChkbMonolithAppui.Checked = p.App_Monolith
            RbtnEtaiAvec.Checked = p.Prefa_etai
            RbtnEtaiSans.Checked = Not p.Prefa_etai
            RbtnEtatLisse.Checked = (p.Prefa_Reprise = 1)
            RbtnEtatRugueux.Checked = (p.Prefa_Reprise <> 1)
            Rbtn_LisseRive_Avec.Checked = (p.Prefa_ReposLisse = 1)
            Rbtn_LisseRive_Sans.Checked = (p.Prefa_ReposLisse <> 1)
            RbtnRepos_TabA3.Checked = (p.Prefa_ReposLisse = 2)
            RbtnRepos_Valeur.Checked = (p.Prefa_ReposLisse <> 2)
            TxtEpPredal.Text = (p.Prefa_h * 100).ToString("#0.#")
            Txt_Prefa_L.Text = p.Prefa_L.ToString("#0.00")
            Txt_Prefa_Esp.Text = (p.Prefa_esp * 100).ToString("#0.#")
            txt_Prefa_Letai.Text = p.Prefa_etai_L.ToString("#0.00")
            TxtAvecLisse_RepGauche.Text = (p.Prefa_ReposG * 100).ToString("#0.#")
            TxtAvecLisse_RepDroit.Text = (p.Prefa_ReposD * 100).ToString("#0.#")
            TxtSansLisse_RepGauche.Text = TxtAvecLisse_RepGauche.Text
            TxtSansLisse_RepDroit.Text = TxtAvecLisse_RepDroit.Text
        Else
            TxtNom.Text = String.Empty
            TxtLx.Text = String.Empty
        End If
        Affichage_Tremies(j)
    End Sub

#End Region

#Region "Trémies d'une dalle"

    ''' <summary>
    ''' Shows opening 1 of span j from the Tr_ arrays, or the empty state when it has none.
    ''' </summary>
    Private Sub Affichage_Tremies(ByVal j As Integer)
        For Each ctl As Control In TC1.TabPages(3).Controls
            ctl.Visible = nbTremie(j) > 0
        Next
        LblNbTemie.Text = "Nombre total de trémies: " & nbTremie(j).ToString
        If nbTremie(j) = 0 Then
            LblTremieNum1.Visible = True
            LblTremieNum1.Text = "Aucune trémie"
            BtnTremieAjout.Visible = True
            BtnHlpTremie.Visible = True
        Else
            LblTremieNum1.Text = "Trémie n°"
            LblTremieNum2.Text = "1"
            Affichage_Onglet_Tremie(j, 1)
            BtnMoinsTremie.Visible = False
            BtnPlusTrémie.Visible = nbTremie(j) > 1
        End If
    End Sub

    ''' <summary>
    ''' Copies the stored openings of span j into its Tr_ slots 1 to 10 and counts them.
    ''' </summary>
    Private Sub Chargement_Tremies(ByVal j As Integer)
        Dim liste As List(Of Tremie) = General.PlanCont(j - 1)._Tremie
        nbTremie(j) = liste.Count
        For i = 1 To liste.Count
            Tr_Xa(j, i) = liste(i - 1)._xA
            Tr_Ya(j, i) = liste(i - 1)._yA
            Tr_Lx(j, i) = liste(i - 1)._Lx
            Tr_Ly(j, i) = liste(i - 1)._Ly
            Tr_Cloison(j, i) = liste(i - 1)._Cloison
            Tr_Chevetre(j, i) = liste(i - 1)._type_chevetre
        Next
    End Sub

    ''' <summary>
    ''' Writes Tr_ slots 1 to nbTremie(j) as the openings of the stored span j.
    ''' </summary>
    Private Sub Ecriture_Tremies(ByVal j As Integer)
        With General.PlanCont(j - 1)._Tremie
            .Clear()
            For i = 1 To nbTremie(j)
                .Add(New Tremie With {._xA = Tr_Xa(j, i), ._yA = Tr_Ya(j, i), ._Lx = Tr_Lx(j, i), ._Ly = Tr_Ly(j, i),
                                      ._Cloison = Tr_Cloison(j, i), ._type_chevetre = Tr_Chevetre(j, i)})
            Next
        End With
    End Sub

#End Region

#Region "Options"

    Private Sub ChkbAppui_Même_Largeur_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkbAppui_Même_Largeur.CheckedChanged
        If ChkbAppui_Même_Largeur.Checked Then
            TxtL_AppD.Text = TxtL_AppG.Text
            TxtL_AppH.Text = TxtL_AppG.Text
            TxtL_AppB.Text = TxtL_AppG.Text
        End If
        TxtL_AppD.Enabled = Not ChkbAppui_Même_Largeur.Checked
        TxtL_AppH.Enabled = Not ChkbAppui_Même_Largeur.Checked
        TxtL_AppB.Enabled = Not ChkbAppui_Même_Largeur.Checked
    End Sub

    Private Sub ChkbAppui_Même_Type_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkbAppui_Même_Type.CheckedChanged
        If ChkbAppui_Même_Type.Checked Then
            rbtnD_Beton.Checked = rbtnG_Beton.Checked
            rbtnD_Ma.Checked = rbtnG_Ma.Checked
            rbtnH_Beton.Checked = rbtnG_Beton.Checked
            rbtnH_Ma.Checked = rbtnG_Ma.Checked
            rbtnB_Beton.Checked = rbtnG_Beton.Checked
            rbtnB_Ma.Checked = rbtnG_Ma.Checked
        End If
        GbAppuiDroit.Enabled = Not ChkbAppui_Même_Type.Checked
        GbAppuiHaut.Enabled = Not ChkbAppui_Même_Type.Checked
        GbAppuiBas.Enabled = Not ChkbAppui_Même_Type.Checked
    End Sub

    ''' <summary>
    ''' The Prédalles tab is active only for a precast floor; a solid slab has 0 in its boxes.
    ''' </summary>
    Private Sub ChkbPlancherPrefa_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChkbPlancherPrefa.CheckedChanged
        For Each ctl As Control In TbPredal.Controls
            ctl.Enabled = ChkbPlancherPrefa.Checked
        Next
        If Not ChkbPlancherPrefa.Checked Then
            TxtEpPredal.Text = "0"
            Txt_Prefa_L.Text = "0"
            Txt_Prefa_Esp.Text = "0"
        End If
    End Sub

    Private Sub RbtnEtaiAvec_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RbtnEtaiAvec.CheckedChanged
        txt_Prefa_Letai.Enabled = RbtnEtaiAvec.Checked
    End Sub

    Private Sub RbtnEtaiSans_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RbtnEtaiSans.CheckedChanged
        txt_Prefa_Letai.Enabled = Not RbtnEtaiSans.Checked
        If RbtnEtaiSans.Checked Then txt_Prefa_Letai.Text = "0"
    End Sub

    Private Sub Rbtn_LisseRive_Avec_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rbtn_LisseRive_Avec.CheckedChanged
        TxtAvecLisse_RepGauche.Enabled = Rbtn_LisseRive_Avec.Checked
        TxtAvecLisse_RepDroit.Enabled = Rbtn_LisseRive_Avec.Checked
        GbRepos.Enabled = Not Rbtn_LisseRive_Avec.Checked
    End Sub

    Private Sub Rbtn_LisseRive_Sans_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Rbtn_LisseRive_Sans.CheckedChanged
        GbRepos.Enabled = Rbtn_LisseRive_Sans.Checked
        TxtAvecLisse_RepGauche.Enabled = Not Rbtn_LisseRive_Sans.Checked
        TxtAvecLisse_RepDroit.Enabled = Not Rbtn_LisseRive_Sans.Checked
    End Sub

    Private Sub RbtnRepos_TabA3_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RbtnRepos_TabA3.CheckedChanged
        TxtSansLisse_RepGauche.Enabled = Not RbtnRepos_TabA3.Checked
        TxtSansLisse_RepDroit.Enabled = Not RbtnRepos_TabA3.Checked
    End Sub

    Private Sub RbtnRepos_Valeur_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RbtnRepos_Valeur.CheckedChanged
        TxtSansLisse_RepGauche.Enabled = RbtnRepos_Valeur.Checked
        TxtSansLisse_RepDroit.Enabled = RbtnRepos_Valeur.Checked
    End Sub

#End Region

End Class
