''' <summary>
''' Edits the loads of each span and the load combinations in two grids, working on copies so that
''' PlanCont and Combinaisons change only when OK is pressed. Load copies each span's loads into
''' Travees, and changing the span in CbTravee reads the shown grid back into Travees before filling
''' the grid with the new span, refusing the change while a cell is wrong. OK reads the shown span
''' and the combination grid, writes every span's list into PlanCont, replaces Combinaisons, calls
''' Aff.Combinaison_ELU_ELS and refreshes the open frmDonnees windows; Annuler only closes. Valeur,
''' Entier and Choix mark a faulty cell through Erreur and clear the shared Verif flag rather than
''' stop, so one pass marks every bad cell. A combination term points to a load by its span and its
''' position in that span, which is why deleting a load renumbers the terms.
''' </summary>
Public Class frmCharge

    ' Charges de chaque travée telles qu'elles sont saisies ici ; elles ne sont écrites dans PlanCont que par OK
    Private Travees As New List(Of List(Of Charge))
    ''' <summary>
    ''' Starting at -1 means the first SelectedIndexChanged, raised at the end of Load, has no grid
    ''' to read back.
    ''' </summary>
    Private Travee As Integer = -1      ' Indice de la travée affichée dans DgvCharges
    Private Plaque As Boolean           ' Modèle plaque (modele_calcul 2) : rectangle Ox, Oy, Lx, Ly au lieu de schem, a, b

    Private Sub frmCharge_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' frmPlancher choisit le modèle de calcul d'après la première travée
        Plaque = (PlanCont(0).modele_calcul = 2)
        ColSchema.Visible = Not Plaque : ColP2.Visible = Not Plaque : Cola.Visible = Not Plaque : Colb.Visible = Not Plaque
        ColOx.Visible = Plaque : ColOy.Visible = Plaque : ColLx.Visible = Plaque : ColLy.Visible = Plaque
        If Plaque Then LblCharges.Text = "Charge P1 en daN/m² sur le rectangle de coin Ox, Oy (depuis le bord supérieur gauche de la dalle) et de côtés Lx, Ly, en m." & vbCrLf & "Le poids propre de la dalle n'est pas ajouté par le calcul : le saisir comme charge permanente."
        For i = 0 To PlanCont.Count - 1
            ' The grid edits these copies, so the Charge objects held by PlanCont stay untouched
            ' until OK replaces them.
            Travees.Add(PlanCont(i).Chge.Select(Function(c) Copie(c)).ToList)
            ' Un schéma lu dans un fichier et absent de la liste y est ajouté, pour être conservé
            For Each ch In PlanCont(i).Chge
                If Libelle(ColSchema, ch.schem) Is Nothing Then ColSchema.Items.Add(ch.schem & " - schéma " & ch.schem)
            Next
            CbTravee.Items.Add("Travée n°" & (i + 1) & "  " & PlanCont(i).Nom & "  (" & PlanCont(i).Lx.ToString("0.00") & " x " & PlanCont(i).Ly.ToString("0.00") & " m)")
        Next
        For Each C In Combinaisons
            ' For ColCType, Libelle gives the item at rank Type, or Nothing when Type is out of
            ' range, which leaves the cell empty so that Choix flags it on OK.
            DgvComb.Rows.Add(C.Num.ToString, Libelle(ColCType, C.Type), C.Trav.ToString, C.Charge.ToString, C.Pond.ToString("0.0##"))
        Next
        ' Travees must already be filled here, because this assignment raises
        ' CbTravee_SelectedIndexChanged, which fills DgvCharges for span 0.
        CbTravee.SelectedIndex = 0
    End Sub

    Private Sub BtnAnnuler_Click(sender As Object, e As EventArgs) Handles BtnAnnuler.Click
        Me.Close()
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        Dim Verif As Boolean = True
        ' When the shown span reads badly, Verif stays False and the combinations are still read
        ' so that their cells get marked too; the form then stays open with nothing written.
        Dim Liste = Lecture_Charges(Verif)
        If Verif Then Travees(Travee) = Liste
        Dim Termes = Lecture_Combinaisons(Verif)
        If Not Verif Then
            MessageBox.Show("Erreur d'entrée de données : corriger les cellules signalées.", "Charges et combinaisons", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Spans that were never shown get their unchanged copies back.
        For i = 0 To PlanCont.Count - 1
            PlanCont(i).Chge.Clear()
            PlanCont(i).Chge.AddRange(Travees(i))
        Next
        Combinaisons.Clear()
        Combinaisons.AddRange(Termes)
        Aff.Combinaison_ELU_ELS()
        For Each f In frmPlancher.MdiChildren.OfType(Of frmDonnees)()
            f.Affichage_Charges()
            f.Pb1.Refresh()
        Next
        Me.Close()
    End Sub

    Private Sub CbTravee_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbTravee.SelectedIndexChanged
        ' Setting SelectedIndex back to Travee below raises this handler again; this test makes
        ' that second call do nothing.
        If CbTravee.SelectedIndex = Travee Then Exit Sub
        If Travee >= 0 Then
            Dim Verif As Boolean = True
            Dim Liste = Lecture_Charges(Verif)
            If Not Verif Then
                MessageBox.Show("Erreur d'entrée de données : corriger les cellules signalées avant de changer de travée.", "Charges et combinaisons", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                CbTravee.SelectedIndex = Travee
                Exit Sub
            End If
            ' Only a span whose cells all read correctly replaces its stored list.
            Travees(Travee) = Liste
        End If
        Travee = CbTravee.SelectedIndex
        ColTaux.Visible = PlanCont(Travee).Prefa
        DgvCharges.Rows.Clear()
        For Each ch In Travees(Travee)
            ' The Tag keeps the Charge so that Lecture_Charges starts from a copy of it; IndexOf
            ' finds its own position because each entry is a separate copy.
            DgvCharges.Rows(DgvCharges.Rows.Add(Ligne(Travees(Travee).IndexOf(ch) + 1, ch))).Tag = ch
        Next
    End Sub

    Private Sub BtnAjouterCharge_Click(sender As Object, e As EventArgs) Handles BtnAjouterCharge.Click
        ' With no Tag, Lecture_Charges builds a fresh Charge; the defaults give a schema 1 load
        ' whose rectangle covers the whole span.
        Dim i = DgvCharges.Rows.Add(Ligne(DgvCharges.Rows.Count + 1, New Charge With {.Nature = 1, .suspendue = 1, .schem = 1, .Lx = PlanCont(Travee).Lx, .Ly = PlanCont(Travee).Ly}))
        DgvCharges.CurrentCell = DgvCharges.Rows(i).Cells(ColP1.Index)
        DgvCharges.Focus()
    End Sub

    Private Sub BtnSupprimerCharge_Click(sender As Object, e As EventArgs) Handles BtnSupprimerCharge.Click
        If DgvCharges.CurrentRow Is Nothing Then Exit Sub
        ' Les termes désignent la charge par sa position dans la travée : ceux de la charge supprimée
        ' disparaissent, ceux des charges suivantes sont décalés
        Dim k As Integer = DgvCharges.CurrentRow.Index + 1
        ' ToList lets rows be removed during the loop. Example: deleting load 2 of span 3 removes
        ' the span 3 terms on load 2 and turns their load 3 into 2, leaving other spans alone.
        For Each r In DgvComb.Rows.Cast(Of DataGridViewRow).ToList
            If Val(Convert.ToString(r.Cells(ColCTrav.Index).Value)) <> Travee + 1 Then Continue For
            Dim n = Val(Convert.ToString(r.Cells(ColCCharge.Index).Value))
            If n = k Then DgvComb.Rows.Remove(r)
            If n > k Then r.Cells(ColCCharge.Index).Value = (n - 1).ToString
        Next
        DgvCharges.Rows.Remove(DgvCharges.CurrentRow)
        For Each r As DataGridViewRow In DgvCharges.Rows
            ' The visible load numbers follow the row order, as Lecture_Charges does with Num.
            r.Cells(ColCas.Index).Value = (r.Index + 1).ToString
        Next
    End Sub

    Private Sub BtnAjouterComb_Click(sender As Object, e As EventArgs) Handles BtnAjouterComb.Click
        ' Nouveau terme : même n° et même type que le terme précédent, sur la travée affichée
        Dim n As Integer = DgvComb.Rows.Count
        ' The new term copies the number and type of the last row, or takes "1" and the first type
        ' when the grid is empty.
        Dim i = DgvComb.Rows.Add(If(n = 0, "1", DgvComb.Rows(n - 1).Cells(ColCNum.Index).Value), If(n = 0, ColCType.Items(0), DgvComb.Rows(n - 1).Cells(ColCType.Index).Value), (Travee + 1).ToString, "", "")
        DgvComb.CurrentCell = DgvComb.Rows(i).Cells(ColCCharge.Index)
        DgvComb.Focus()
    End Sub

    Private Sub BtnSupprimerComb_Click(sender As Object, e As EventArgs) Handles BtnSupprimerComb.Click
        If DgvComb.CurrentRow IsNot Nothing Then DgvComb.Rows.Remove(DgvComb.CurrentRow)
    End Sub

    Private Sub Dgv_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DgvCharges.EditingControlShowing, DgvComb.EditingControlShowing
        ' Removing first keeps a reused editing control from getting the handler twice; combo box
        ' cells get none.
        RemoveHandler e.Control.KeyPress, AddressOf Cellule_KeyPress
        If TypeOf e.Control Is TextBox Then AddHandler e.Control.KeyPress, AddressOf Cellule_KeyPress
    End Sub

    Private Sub Cellule_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim Col = CType(sender, IDataGridViewEditingControl).EditingControlDataGridView.CurrentCell.OwningColumn
        Gestion_Keypress(e, CType(sender, TextBox), True, Col Is ColCNum Or Col Is ColCTrav Or Col Is ColCCharge)
    End Sub

    ''' <summary>
    ''' Lit les charges de la travée affichée. Num = position dans la liste ; P1, P2 saisis en daN/m²
    ''' et rangés en MN/m². Une charge uniforme est rangée sous les deux formes (schem 1 et rectangle
    ''' couvrant la travée), car le calcul peut repasser au modèle poutre.
    ''' </summary>
    Private Function Lecture_Charges(ByRef Verif As Boolean) As List(Of Charge)
        Dim Liste As New List(Of Charge)
        ' EndEdit commits the cell being typed, so its text is the one read.
        DgvCharges.EndEdit()
        With PlanCont(Travee)
            For Each r As DataGridViewRow In DgvCharges.Rows
                ' Starting from a copy of the Tag keeps the fields that have no column, such as c
                ' and d.
                Dim ch As Charge = If(r.Tag Is Nothing, New Charge, Copie(CType(r.Tag, Charge)))
                ch.Num = Liste.Count + 1
                ch.Nature = Choix(r.Cells(ColNature.Index), Verif)
                ch.suspendue = Choix(r.Cells(ColApplication.Index), Verif)
                ' 1 daN is 1e-5 MN, so 250 daN/m² is stored as 0.0025 MN/m².
                ch.P1 = Valeur(r.Cells(ColP1.Index), Verif) / 100000
                If .Prefa Then
                    ch.taux = Valeur(r.Cells(ColTaux.Index), Verif)
                    ' Only values above 1 are rejected here; Valeur already refuses negative ones.
                    If ch.taux > 1 Then Erreur(r.Cells(ColTaux.Index), "le taux doit être compris entre 0 et 1 !!", Verif)
                End If
                If Plaque Then
                    ch.Ox = Valeur(r.Cells(ColOx.Index), Verif)
                    ch.Oy = Valeur(r.Cells(ColOy.Index), Verif)
                    ch.Lx = Valeur(r.Cells(ColLx.Index), Verif)
                    ch.Ly = Valeur(r.Cells(ColLy.Index), Verif)
                    ' 0.5 mm of tolerance: on a 5.00 m span, Ox 3.20 with Lx 1.80 passes, while Lx
                    ' 1.81 is rejected.
                    If ch.Lx = 0 Or ch.Ox + ch.Lx > .Lx + 0.0005 Then Erreur(r.Cells(ColLx.Index), "la charge doit avoir une longueur et rester dans la travée !!", Verif)
                    If ch.Ly = 0 Or ch.Oy + ch.Ly > .Ly + 0.0005 Then Erreur(r.Cells(ColLy.Index), "la charge doit avoir une largeur et rester dans la travée !!", Verif)
                    ' A rectangle covering the whole slab is stored as schema 1, any other as
                    ' schema 4, with a and b taken from its X extent.
                    ch.schem = If(ch.Ox = 0 And ch.Oy = 0 And Math.Abs(ch.Lx - .Lx) < 0.0005 And Math.Abs(ch.Ly - .Ly) < 0.0005, 1, 4)
                    ch.a = ch.Ox : ch.b = ch.Lx : ch.P2 = 0
                Else
                    ch.schem = Choix(r.Cells(ColSchema.Index), Verif)
                    Select Case ch.schem
                        ' A schema outside 1 to 7, such as 0 from a failed Choix, leaves P2 as
                        ' copied.
                        Case 1 To 5 : ch.P2 = 0
                        Case 6, 7 : ch.P2 = Valeur(r.Cells(ColP2.Index), Verif) / 100000
                    End Select
                    Select Case ch.schem
                        Case 1, 2, 3, 6 : ch.a = 0 : ch.b = 0
                        Case 5 : ch.a = Valeur(r.Cells(Cola.Index), Verif) : ch.b = 0
                            If ch.a > .Lx + 0.0005 Then Erreur(r.Cells(Cola.Index), "la charge doit rester dans la travée !!", Verif)
                        Case 4, 7
                            ch.a = Valeur(r.Cells(Cola.Index), Verif)
                            ch.b = Valeur(r.Cells(Colb.Index), Verif)
                            If ch.b = 0 Or ch.a + ch.b > .Lx + 0.0005 Then Erreur(r.Cells(Colb.Index), "la charge doit avoir une longueur et rester dans la travée !!", Verif)
                    End Select
                    ' Every statement after Then is conditional: schema 4 with a = 1 and b = 2 on
                    ' a 5 x 4 m span gives Ox 1, Oy 0, Lx 2, Ly 4.
                    If ch.schem = 1 Or ch.schem = 4 Then ch.Ox = ch.a : ch.Oy = 0 : ch.Lx = If(ch.schem = 1, .Lx, ch.b) : ch.Ly = .Ly
                End If
                Liste.Add(ch)
            Next
        End With
        Return Liste
    End Function

    ''' <summary>
    ''' Lit les termes et renumérote les combinaisons de 1 à n, par type puis par n° saisi, comme
    ''' RdM_Poutre et la note lisent les plages 1..ELU, ..ELU_EQ, ..ELScar, ..ELSQP.
    ''' </summary>
    Private Function Lecture_Combinaisons(ByRef Verif As Boolean) As List(Of Combinaison)
        Dim Liste As New List(Of Combinaison)
        DgvComb.EndEdit()
        For Each r As DataGridViewRow In DgvComb.Rows
            Dim C As New Combinaison
            C.Num = Entier(r.Cells(ColCNum.Index), 9999, Verif)
            C.Type = Choix(r.Cells(ColCType.Index), Verif)
            C.Trav = Entier(r.Cells(ColCTrav.Index), PlanCont.Count, Verif)
            ' The upper bound is the number of loads stored for that span; for an invalid span it
            ' is 0, so any load number is flagged.
            C.Charge = Entier(r.Cells(ColCCharge.Index), If(C.Trav >= 1 And C.Trav <= PlanCont.Count, Travees(C.Trav - 1).Count, 0), Verif)
            C.Pond = Valeur(r.Cells(ColCPond.Index), Verif)
            Liste.Add(C)
        Next
        ' OrderBy is stable, so terms of equal type and number keep their grid order.
        Dim Triee = Liste.OrderBy(Function(c) c.Type).ThenBy(Function(c) c.Num).ToList
        Dim n, Type_prec, Num_prec As Integer
        For Each C In Triee
            ' Example: type/number pairs 3/5, 1/7, 1/7, 1/2 sort as 1/2, 1/7, 1/7, 3/5 and are
            ' renumbered 1, 2, 2, 3.
            If C.Type <> Type_prec Or C.Num <> Num_prec Then n += 1
            Type_prec = C.Type : Num_prec = C.Num
            C.Num = n
        Next
        Return Triee
    End Function

    ''' <summary>
    ''' Valeur positive d'une cellule ("," ou "."), contrôlée par Gestion_CelluleDbl ; une valeur
    ''' négative ou non numérique marque la cellule et met Verif à False.
    ''' </summary>
    Private Function Valeur(ByVal cell As DataGridViewCell, ByRef Verif As Boolean) As Double
        Dim texte As String = Convert.ToString(cell.Value)
        Dim Bon As Boolean = True
        ' A minus sign anywhere in the text rejects the value before parsing.
        If InStr(texte, "-") > 0 Then
            Erreur(cell, "la valeur doit être positive !!", Verif)
            Return 0
        End If
        Gestion_CelluleDbl(texte, Bon)
        If Not Bon Then
            Erreur(cell, "le champ n'est pas une valeur numérique !!", Verif)
            Return 0
        End If
        ' Clearing ErrorText removes a mark left by an earlier failed read.
        cell.ErrorText = ""
        Return CDbl(texte)
    End Function

    Private Function Entier(ByVal cell As DataGridViewCell, ByVal max As Integer, ByRef Verif As Boolean) As Integer
        Dim v = Valeur(cell, Verif)
        ' Testing ErrorText keeps the message set by Valeur; 2.5, 0 or max + 1 get this one.
        If cell.ErrorText = "" And (v <> Math.Floor(v) Or v < 1 Or v > max) Then Erreur(cell, "nombre entier de 1 à " & max & " attendu !!", Verif)
        ' Capping at max + 1 keeps a huge entry inside the Integer range.
        Return CInt(Math.Min(v, max + 1))
    End Function

    ' Code choisi dans une liste : n° en tête du libellé pour les schémas, rang + 1 sinon
    Private Function Choix(ByVal cell As DataGridViewCell, ByRef Verif As Boolean) As Integer
        Dim col = CType(cell.OwningColumn, DataGridViewComboBoxColumn)
        ' A value no longer found among the items counts as not chosen.
        If cell.Value Is Nothing OrElse Not col.Items.Contains(cell.Value) Then
            Erreur(cell, "choisir une valeur dans la liste !!", Verif)
            Return 0
        End If
        cell.ErrorText = ""
        ' A schema label such as "4 - schéma 4" gives 4.
        If col Is ColSchema Then Return CInt(Split(CStr(cell.Value), " ")(0))
        Return col.Items.IndexOf(cell.Value) + 1
    End Function

    Private Function Libelle(ByVal col As DataGridViewComboBoxColumn, ByVal n As Integer) As Object
        ' Nothing is returned when no label starts with n, which Load uses to add a schema read
        ' from a file.
        If col Is ColSchema Then Return col.Items.Cast(Of String).FirstOrDefault(Function(s) Split(s, " ")(0) = n.ToString)
        If n >= 1 And n <= col.Items.Count Then Return col.Items(n - 1)
        Return Nothing
    End Function

    Private Sub Erreur(ByVal cell As DataGridViewCell, ByVal texte As String, ByRef Verif As Boolean)
        cell.ErrorText = texte
        Verif = False
    End Sub

    ' Valeurs des cellules d'une ligne de DgvCharges, dans l'ordre des colonnes
    Private Function Ligne(ByVal n As Integer, ByVal ch As Charge) As Object()
        ' The order must follow the DgvCharges columns; P1 and P2 go back to daN/m² by the factor
        ' 100000 that Lecture_Charges divides by.
        Return {n.ToString, Libelle(ColNature, ch.Nature), Libelle(ColApplication, ch.suspendue), (ch.P1 * 100000).ToString("0.0##"),
                Libelle(ColSchema, ch.schem), (ch.P2 * 100000).ToString("0.0##"), ch.a.ToString("0.000"), ch.b.ToString("0.000"),
                ch.Ox.ToString("0.000"), ch.Oy.ToString("0.000"), ch.Lx.ToString("0.000"), ch.Ly.ToString("0.000"), ch.taux.ToString("0.00")}
    End Function

    Private Function Copie(ByVal c As Charge) As Charge
        ' Every field is copied, including c and d, which the grid does not show.
        Return New Charge With {.Num = c.Num, .Nature = c.Nature, .suspendue = c.suspendue, .schem = c.schem, .taux = c.taux, .P1 = c.P1, .P2 = c.P2,
                                .a = c.a, .b = c.b, .c = c.c, .d = c.d, .Ox = c.Ox, .Oy = c.Oy, .Lx = c.Lx, .Ly = c.Ly}
    End Function

End Class
