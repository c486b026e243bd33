' Runs the opening (trémie) tab of the slab geometry form: numeric entry checks, navigation
' between openings, deletion and help buttons. Each opening of slab j is kept in the Tremie list
' of General.PlanCont(j - 1) when that slab is saved, and in the slot arrays Tr_Xa to Tr_Chevetre
' indexed (j, i) with i from 1 to 10. nbTremie(j) holds the count shown. The plus and minus
' buttons first read the tab into slot i through Lecture_Onglet_Tremie_Indirect, then show the
' next opening from the saved list or the slots. The slab and opening numbers are read back from
' lblDalle and LblTremieNum2 on every click.
Imports Editeur

Partial Public Class frmGeodalle
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses a text box into Result and shows or clears the matching ErrorProvider message.
    ''' Returns False on empty or non-numeric text (frmEnvironnement has its twin).
    ''' </summary>
    Private Function gestionderreur(ByVal e As TextBox, Optional ByRef Result As Double = 0) As Boolean
        ' TryParse follows the current culture, so the accepted decimal separator depends on
        ' system settings; on failure Result is set to 0.
        If Not Double.TryParse(e.Text, Result) Then
            Me.EP1.SetError(e, If(String.IsNullOrEmpty(e.Text), "le champ est vide, il n'a pas été renseigné!!", "le champ n'est pas une valeur numérique !!"))
            Return False
        End If
        ' An empty message removes an error icon left by an earlier failed check on the same box.
        Me.EP1.SetError(e, "")
        Return True
    End Function

    ''' <summary>
    ''' Deletes the opening shown (number i of slab j) and leaves the tab on another opening or in
    ''' its empty state. A saved slab is edited through its Tremie list and the slots are rebuilt by
    ''' Chargement_Tremies; an unsaved slab is edited by shifting the slot arrays.
    ''' </summary>
    Private Sub btnTremieSuppression_Click(sender As Object, e As EventArgs) Handles btnTremieSuppression.Click
        Dim verif As Boolean = True
        Dim msgtotal As String = String.Empty
        Dim i As Integer = CInt(LblTremieNum2.Text)
        Dim j As Integer = CInt(lblDalle.Text)
        ' The saved list first takes the openings entered since it was written, so that the one
        ' removed below is the one shown; after a removal the slots are copied back from it.
        If General.PlanCont.Count >= j Then Ecriture_Tremies(j)
        'Lecture dans les textbox et enregistrement dans la base de donnée
        'Si i= 1  soit suppression=dernière trémie soit suppression=valeur par default

        If i = 1 Then

            ' The saved count after Ecriture_Tremies picks the outcome: 0 or 1 gives the empty
            ' tab, 2 leaves one opening with no navigation, more leaves opening 1 shown with only
            ' plus.
            If General.PlanCont.Count >= j Then
                Select Case General.PlanCont(j - 1)._Tremie.Count
                    Case 0
                        ' Hiding every control of the fourth tab page and re-showing only the
                        ' label, add and help buttons is the tab's empty state, which
                        ' BtnPlusTrémie_Click detects through LblTremieNum2 being hidden.
                        For Each ctl As Control In TC1.TabPages(3).Controls
                            ctl.Visible = False
                        Next
                        LblTremieNum1.Visible = True
                        LblTremieNum1.Text = "Aucune trémie"
                        BtnTremieAjout.Visible = True
                        BtnHlpTremie.Visible = True
                        nbTremie(j) = 0
                    Case 1
                        For Each ctl As Control In TC1.TabPages(3).Controls
                            ctl.Visible = False
                        Next
                        LblTremieNum1.Visible = True
                        LblTremieNum1.Text = "Aucune trémie"
                        BtnTremieAjout.Visible = True
                        BtnHlpTremie.Visible = True
                        nbTremie(j) = 0
                        ' With one saved opening, Erase_Tremie removes it by clearing the whole
                        ' list and resetting every slot of the slab.
                        Erase_Tremie(j)
                    Case 2
                        ' i is 1 here, so index 0 goes; Chargement_Tremies then rebuilds the slots
                        ' from the shorter list before slot 1 is shown.
                        General.PlanCont(j - 1)._Tremie.RemoveAt(i - 1)
                        Chargement_Tremies(j)
                        nbTremie(j) = 1
                        i = 1
                        LblTremieNum2.Text = i.ToString
                        BtnPlusTrémie.Visible = False
                        BtnMoinsTremie.Visible = False
                        Affichage_Onglet_Tremie(j, i)
                    Case Else
                        General.PlanCont(j - 1)._Tremie.RemoveAt(i - 1)
                        Chargement_Tremies(j)
                        ' Example: four saved openings with the first removed give a count of 3,
                        ' opening 1 shown, plus visible.
                        nbTremie(j) = General.PlanCont(j - 1)._Tremie.Count
                        i = 1
                        LblTremieNum2.Text = i.ToString
                        BtnPlusTrémie.Visible = True
                        BtnMoinsTremie.Visible = False
                        Affichage_Onglet_Tremie(j, i)
                End Select
            Else
                ' Unsaved slab: the clamp keeps the counter at 0 when it was already 0 before this
                ' deletion.
                nbTremie(j) -= 1
                If nbTremie(j) = -1 Then nbTremie(j) = 0
                If nbTremie(j) = 0 Then
                    For Each ctl As Control In TC1.TabPages(3).Controls
                        ctl.Visible = False
                    Next
                    LblTremieNum1.Visible = True
                    LblTremieNum1.Text = "Aucune trémie"
                    BtnTremieAjout.Visible = True
                    BtnHlpTremie.Visible = True
                    ' Slot 1 gets the same defaults as Erase_Tremie so its old values are not
                    ' shown again.
                    Tr_Xa(j, 1) = 0
                    Tr_Ya(j, 1) = 0
                    Tr_Lx(j, 1) = 0
                    Tr_Ly(j, 1) = 0
                    Tr_Cloison(j, 1) = False
                    Tr_Chevetre(j, 1) = 2
                Else
                    ' Each later slot moves down one place, p + 1 reaching slot 10, then slot 10
                    ' is reset. Example: deleting opening 1 of 3 puts old 2 in slot 1 and old 3 in
                    ' slot 2, the count goes to 2, and the new slot 1 is shown.
                    For p = i To 9
                        Tr_Xa(j, p) = Tr_Xa(j, p + 1)
                        Tr_Ya(j, p) = Tr_Ya(j, p + 1)
                        Tr_Lx(j, p) = Tr_Lx(j, p + 1)
                        Tr_Ly(j, p) = Tr_Ly(j, p + 1)
                        Tr_Cloison(j, p) = Tr_Cloison(j, p + 1)
                        Tr_Chevetre(j, p) = Tr_Chevetre(j, p + 1)
                    Next
                    Tr_Xa(j, 10) = 0
                    Tr_Ya(j, 10) = 0
                    Tr_Lx(j, 10) = 0
                    Tr_Ly(j, 10) = 0
                    Tr_Cloison(j, 10) = False
                    Tr_Chevetre(j, 10) = 2
                    Affichage_Onglet_Tremie(j, i)
                End If
            End If
        Else
            'Si i>1 soit il a été validé soit non.
            If General.PlanCont.Count >= j Then
                ' Same outcomes as for i = 1, so after a removal from a saved list the tab returns
                ' to opening 1 whichever number was deleted.
                Select Case General.PlanCont(j - 1)._Tremie.Count
                    Case 0
                        For Each ctl As Control In TC1.TabPages(3).Controls
                            ctl.Visible = False
                        Next
                        LblTremieNum1.Visible = True
                        LblTremieNum1.Text = "Aucune trémie"
                        BtnTremieAjout.Visible = True
                        BtnHlpTremie.Visible = True
                        nbTremie(j) = 0
                    Case 1
                        For Each ctl As Control In TC1.TabPages(3).Controls
                            ctl.Visible = False
                        Next
                        LblTremieNum1.Visible = True
                        LblTremieNum1.Text = "Aucune trémie"
                        BtnTremieAjout.Visible = True
                        BtnHlpTremie.Visible = True
                        nbTremie(j) = 0
                        Erase_Tremie(j)
                    Case 2
                        General.PlanCont(j - 1)._Tremie.RemoveAt(i - 1)
                        Chargement_Tremies(j)
                        nbTremie(j) = 1
                        i = 1
                        LblTremieNum2.Text = i.ToString
                        BtnPlusTrémie.Visible = False
                        BtnMoinsTremie.Visible = False
                        Affichage_Onglet_Tremie(j, i)
                    Case Else
                        General.PlanCont(j - 1)._Tremie.RemoveAt(i - 1)
                        Chargement_Tremies(j)
                        nbTremie(j) = General.PlanCont(j - 1)._Tremie.Count
                        i = 1
                        LblTremieNum2.Text = i.ToString
                        BtnPlusTrémie.Visible = True
                        BtnMoinsTremie.Visible = False
                        Affichage_Onglet_Tremie(j, i)
                End Select
            Else
                ' Unsaved slab: slots shift down as above, then the tab steps back one. Example:
                ' deleting opening 3 of 4 moves old 4 into slot 3, clears slot 10, sets the count
                ' to 3 and shows opening 2.
                For p = i To 9
                    Tr_Xa(j, p) = Tr_Xa(j, p + 1)
                    Tr_Ya(j, p) = Tr_Ya(j, p + 1)
                    Tr_Lx(j, p) = Tr_Lx(j, p + 1)
                    Tr_Ly(j, p) = Tr_Ly(j, p + 1)
                    Tr_Cloison(j, p) = Tr_Cloison(j, p + 1)
                    Tr_Chevetre(j, p) = Tr_Chevetre(j, p + 1)
                Next
                Tr_Xa(j, 10) = 0
                Tr_Ya(j, 10) = 0
                Tr_Lx(j, 10) = 0
                Tr_Ly(j, 10) = 0
                Tr_Cloison(j, 10) = False
                Tr_Chevetre(j, 10) = 2
                i = i - 1
                LblTremieNum2.Text = i.ToString
                nbTremie(j) -= 1
                Affichage_Onglet_Tremie(j, i)
            End If
        End If
        ' Whatever branch ran, minus is hidden on the first opening, plus when one opening
        ' remains, and the total label is refreshed from nbTremie.
        If i = 1 Then BtnMoinsTremie.Visible = False
        If nbTremie(j) = 1 Then BtnPlusTrémie.Visible = False
        LblNbTemie.Text = "Nombre total de trémies: " & nbTremie(j).ToString
    End Sub
    ''' <summary>
    ''' Moves to the next opening, or opens the tab on opening 1 when it is in its empty state.
    ''' </summary>
    Private Sub BtnPlusTrémie_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPlusTrémie.Click
        Dim verif As Boolean = True
        Dim msgtotal As String = String.Empty
        Dim i As Integer
        ' j is the slab number from lblDalle; PlanCont(j - 1) exists only when the list holds at
        ' least j slabs, hence each Count >= j test.
        Dim j As Integer = CInt(lblDalle.Text)
        'Trois cas-> i=0 on affiche la première trémie, i<>0 et i<>nbtremie -> on channge de trémie sans enregistrer
        If LblTremieNum2.Visible = False Then
            'i=0
            'Donc pas de trémie pour cette dalle
            For Each ctl As Control In TC1.TabPages(3).Controls
                ' Control.Visible reads false whenever a parent is hidden, so the empty-state test
                ' above relies on the click coming from the displayed tab.
                ctl.Visible = True
            Next
            LblTremieNum1.Text = "Trémie n°"
            LblTremieNum2.Text = "1"
            If General.PlanCont.Count >= j Then
                If General.PlanCont(j - 1)._Tremie.Count >= 1 Then
                    nbTremie(j) = General.PlanCont(j - 1)._Tremie.Count
                    LblNbTemie.Text = "Nombre total de trémies: " & nbTremie(j).ToString
                    ' The first saved opening is copied into slot 1 so later reads and the minus
                    ' button work from the slots.
                    Dim treAff As Tremie = General.PlanCont(j - 1)._Tremie.Item(0)
                    Tr_Xa(j, 1) = treAff._xA
                    Tr_Ya(j, 1) = treAff._yA
                    Tr_Lx(j, 1) = treAff._Lx
                    Tr_Ly(j, 1) = treAff._Ly
                    Tr_Cloison(j, 1) = treAff._Cloison
                    Tr_Chevetre(j, 1) = treAff._type_chevetre
                    treAff = Nothing
                    Affichage_Onglet_Tremie(j, 1)
                Else
                    ' No saved opening: blank fields and a count of 1, so the opening about to be
                    ' typed is already counted.
                    Affichage_Onglet_Tremie_Neutre()
                    nbTremie(j) = 1
                    LblNbTemie.Text = "Nombre total de trémies: " & nbTremie(j).ToString
                End If
            Else
                Affichage_Onglet_Tremie_Neutre()
                nbTremie(j) = 1
                LblNbTemie.Text = "Nombre total de trémies: " & nbTremie(j).ToString
            End If

        Else

            'On enregistre les modifications(vérifier que xa est renseigné donc lx et ly aussi) et on affiche la suivante
            i = CInt(LblTremieNum2.Text)
            ' The fields go into slot i before moving; on any missing or non-numeric field the
            ' message lists every failure and the tab stays put.
            Lecture_Onglet_Tremie_Indirect(msgtotal, verif)
            If verif = False Then
                MessageBox.Show(msgtotal, "Géométrie: lecture onglet trémie", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            BtnMoinsTremie.Visible = True
            i = i + 1
            ' These exits come after the read, so the current opening is stored even when there is
            ' no next one.
            If i > 10 Then
                Exit Sub
            End If
            If i > nbTremie(j) Then
                Exit Sub
            End If
            ' Example: with 3 openings, going from 2 to 3 hides plus because 3 is the last.
            If i = nbTremie(j) Then BtnPlusTrémie.Visible = False
            LblTremieNum2.Text = i.ToString
            If General.PlanCont.Count >= j Then
                ' If the saved list already holds opening i, it is shown from the list and the
                ' count refreshed from it; otherwise slot i is shown.
                If General.PlanCont(j - 1)._Tremie.Count >= i Then
                    nbTremie(j) = General.PlanCont(j - 1)._Tremie.Count
                    LblNbTemie.Text = "Nombre total de trémies: " & nbTremie(j).ToString
                    Affichage_Onglet_Tremie_validé(j, i)
                Else
                    Affichage_Onglet_Tremie(j, i)
                End If
            Else
                Affichage_Onglet_Tremie(j, i)
            End If

        End If

    End Sub
    ''' <summary>
    ''' Stores the current opening in its slot and steps back one.
    ''' </summary>
    Private Sub BtnMoinsTremie_Click(sender As Object, e As EventArgs) Handles BtnMoinsTremie.Click
        Dim verif As Boolean = True
        Dim msgtotal As String = String.Empty
        Dim i As Integer = CInt(LblTremieNum2.Text)
        Dim j As Integer = CInt(lblDalle.Text)
        Lecture_Onglet_Tremie_Indirect(msgtotal, verif)
        If verif = False Then
            MessageBox.Show(msgtotal, "Géométrie: lecture onglet trémie", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' An opening typed past the count is added to it. Example: count 2 while opening 3 is on
        ' screen becomes 3 before stepping back to 2.
        If nbTremie(j) < i Then nbTremie(j) = i
        LblNbTemie.Text = "Nombre total de trémies: " & nbTremie(j).ToString
        i = i - 1
        LblTremieNum2.Text = i.ToString
        ' The previous opening is shown from the slots, not from the saved list.
        Affichage_Onglet_Tremie(j, i)
        If i = 1 Then
            BtnMoinsTremie.Visible = False
            ' On opening 1, plus comes back when the saved list or the counter holds more than one
            ' opening.
            If General.PlanCont.Count >= j AndAlso General.PlanCont(j - 1)._Tremie.Count > i Then
                BtnPlusTrémie.Visible = True
            Else
                If nbTremie(j) > i Then BtnPlusTrémie.Visible = True
                Affichage_Onglet_Tremie(j, i)
            End If
        Else
            BtnMoinsTremie.Visible = True
            ' Plus comes back when the saved list reaches position i. Otherwise nbTremie decides,
            ' and the slot is redisplayed only if both sizes are at least 0.1.
            If General.PlanCont.Count >= j AndAlso General.PlanCont(j - 1)._Tremie.Count >= i Then
                BtnPlusTrémie.Visible = True
            Else
                If Tr_Lx(j, i) >= 0.1 And Tr_Ly(j, i) >= 0.1 Then Affichage_Onglet_Tremie(j, i)
                If nbTremie(j) > i Then BtnPlusTrémie.Visible = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Reads the four numeric fields and two check boxes into slot i of slab j. Each bad field
    ''' appends a line to msg and lowers Verif, which nothing here raises, so callers pass True and
    ''' an empty message. Slots are written only when all four fields pass. Text present but
    ''' non-numeric is reported with the same "non renseignée" wording.
    ''' </summary>
    Private Sub Lecture_Onglet_Tremie_Indirect(ByRef msg As String, ByRef Verif As Boolean)
        Dim j As Integer, i As Integer
        Dim xa As Double, ya As Double, LX As Double, LY As Double
        Dim cloison As Boolean = False
        Dim chevetre As Integer

        'Teste si les données sont cohérentes et à les renseigner
        'Vérifie que les cadres ne soient pas trop grands pour la taille du plancher
        j = CInt(lblDalle.Text)
        i = CInt(LblTremieNum2.Text)
        ' The literal 0 goes to a ByRef parameter, so the parsed value lands in a temporary and is
        ' lost; the text is converted again with CDbl.
        If gestionderreur(TxtXA, 0) Then
            xa = CDbl(TxtXA.Text)
        Else
            msg = msg & Environment.NewLine & "Cote x du point A pour la trémie n°" & i.ToString & " de la dalle n°" & j.ToString & " non renseignée."
            Verif = False
        End If
        If gestionderreur(TxtYA, 0) Then
            ya = CDbl(TxtYA.Text)
        Else
            msg = msg & Environment.NewLine & "Cote y du point A pour la trémie n°" & i.ToString & " de la dalle n°" & j.ToString & " non renseignée."
            Verif = False
        End If
        If gestionderreur(TxtTremieLx, 0) Then
            LX = CDbl(TxtTremieLx.Text)
        Else
            msg = msg & Environment.NewLine & "Dimension Lx de la trémie n°" & i.ToString & " de la dalle n°" & j.ToString & " non renseignée."
            Verif = False
        End If
        If gestionderreur(TxtTremieLy, 0) Then
            LY = CDbl(TxtTremieLy.Text)
        Else
            msg = msg & Environment.NewLine & "Dimension Ly de la trémie n°" & i.ToString & " de la dalle n°" & j.ToString & " non renseignée."
            Verif = False
        End If
        If ChkbCloisonBordureTremie.Checked = True Then
            cloison = True
        Else
            cloison = False
        End If
        ' Trimmer code is 1 when checked and otherwise 2, the opening's default that the
        ' calculation reads as "no model imposed".
        If ChkbChevetre.Checked = True Then
            chevetre = 1
        Else
            chevetre = 2
        End If
        If Verif = False Then Exit Sub
        Tr_Xa(j, i) = xa
        Tr_Ya(j, i) = ya
        Tr_Lx(j, i) = LX
        Tr_Ly(j, i) = LY
        Tr_Cloison(j, i) = cloison
        Tr_Chevetre(j, i) = chevetre
    End Sub
    ''' <summary>
    ''' Shows saved opening i of slab j (index i - 1), which must exist. "#0.00" rounds to two
    ''' decimals, e.g. 3.456 shows as 3.46, and that rounded text is what the next read stores.
    ''' </summary>
    Private Sub Affichage_Onglet_Tremie_validé(ByVal j As Integer, ByVal i As Integer)
        Dim treAff As Tremie = General.PlanCont(j - 1)._Tremie.Item(i - 1)
        TxtXA.Text = treAff._xA.ToString("#0.00")
        TxtYA.Text = treAff._yA.ToString("#0.00")
        TxtTremieLx.Text = treAff._Lx.ToString("#0.00")
        TxtTremieLy.Text = treAff._Ly.ToString("#0.00")

        If treAff._Cloison = True Then
            ChkbCloisonBordureTremie.Checked = True
        Else
            ChkbCloisonBordureTremie.Checked = False
        End If
        ' Only trimmer code 1 ticks the box; any other code leaves it unticked.
        If treAff._type_chevetre = 1 Then
            ChkbChevetre.Checked = True
        Else
            ChkbChevetre.Checked = False
        End If
        treAff = Nothing
    End Sub
    ''' <summary>
    ''' Same display from the slot arrays, used for openings not taken from the saved list.
    ''' </summary>
    Private Sub Affichage_Onglet_Tremie(ByVal j As Integer, ByVal i As Integer)
        TxtXA.Text = Tr_Xa(j, i).ToString("#0.00")
        TxtYA.Text = Tr_Ya(j, i).ToString("#0.00")
        TxtTremieLx.Text = Tr_Lx(j, i).ToString("#0.00")
        TxtTremieLy.Text = Tr_Ly(j, i).ToString("#0.00")

        If Tr_Cloison(j, i) = True Then
            ChkbCloisonBordureTremie.Checked = True
        Else
            ChkbCloisonBordureTremie.Checked = False
        End If
        If Tr_Chevetre(j, i) = 1 Then
            ChkbChevetre.Checked = True
        Else
            ChkbChevetre.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Blank boxes fail gestionderreur as empty, so moving on without typing reports all four
    ''' fields.
    ''' </summary>
    Private Sub Affichage_Onglet_Tremie_Neutre()
        TxtXA.Text = String.Empty
        TxtYA.Text = String.Empty
        TxtTremieLx.Text = String.Empty
        TxtTremieLy.Text = String.Empty

        ChkbCloisonBordureTremie.Checked = False
        ChkbChevetre.Checked = False

    End Sub
    ''' <summary>
    ''' Here i is the slab number and j runs over slots 0 to 10. The slab's saved list is cleared
    ''' and each slot reset to 0, False and trimmer code 2.
    ''' </summary>
    Private Sub Erase_Tremie(ByVal i As Integer)
        Dim pl As Plancher
        If General.PlanCont.Count >= 1 Then
            pl = General.PlanCont(i - 1)
            pl._Tremie.Clear()
            pl = Nothing
        End If
        For j = 0 To 10
            Tr_Xa(i, j) = 0
            Tr_Ya(i, j) = 0
            Tr_Lx(i, j) = 0
            Tr_Ly(i, j) = 0
            Tr_Cloison(i, j) = False
            Tr_Chevetre(i, j) = 2
        Next
    End Sub

    ''' <summary>
    ''' Each numeric entry box hands its key presses to General.Gestion_Keypress with the same
    ''' flags, True then False.
    ''' </summary>
    Private Sub TxtLx_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtLx.KeyPress
        General.Gestion_Keypress(e, TxtLx, True, False)
    End Sub
    Private Sub TxtLy_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TxtLy.TextChanged
    End Sub
    Private Sub TxtLy_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtLy.KeyPress
        General.Gestion_Keypress(e, TxtLy, True, False)
    End Sub
    Private Sub TxtEp_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtEp.KeyPress
        General.Gestion_Keypress(e, TxtEp, True, False)
    End Sub

    Private Sub TxtL_AppB_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtL_AppB.KeyPress
        General.Gestion_Keypress(e, TxtL_AppB, True, False)
    End Sub

    Private Sub TxtL_AppD_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtL_AppD.KeyPress
        General.Gestion_Keypress(e, TxtL_AppD, True, False)
    End Sub

    Private Sub TxtL_AppG_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtL_AppG.KeyPress
        General.Gestion_Keypress(e, TxtL_AppG, True, False)
    End Sub

    Private Sub TxtL_AppH_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtL_AppH.KeyPress
        General.Gestion_Keypress(e, TxtL_AppH, True, False)
    End Sub

    Private Sub TxtEpPredal_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtEpPredal.KeyPress
        General.Gestion_Keypress(e, TxtEpPredal, True, False)
    End Sub

    Private Sub Txt_Prefa_Esp_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Txt_Prefa_Esp.KeyPress
        General.Gestion_Keypress(e, Txt_Prefa_Esp, True, False)
    End Sub

    Private Sub Txt_Prefa_L_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Txt_Prefa_L.KeyPress
        General.Gestion_Keypress(e, Txt_Prefa_L, True, False)
    End Sub

    Private Sub txt_Prefa_Letai_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt_Prefa_Letai.KeyPress
        General.Gestion_Keypress(e, txt_Prefa_Letai, True, False)
    End Sub

    Private Sub TxtAvecLisse_RepDroit_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtAvecLisse_RepDroit.KeyPress
        General.Gestion_Keypress(e, TxtAvecLisse_RepDroit, True, False)
    End Sub

    Private Sub TxtAvecLisse_RepGauche_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtAvecLisse_RepGauche.KeyPress
        General.Gestion_Keypress(e, TxtAvecLisse_RepGauche, True, False)
    End Sub

    Private Sub TxtsansLisse_RepDroit_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtSansLisse_RepDroit.KeyPress
        General.Gestion_Keypress(e, TxtSansLisse_RepDroit, True, False)
    End Sub

    Private Sub TxtSansLisse_RepGauche_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtSansLisse_RepGauche.KeyPress
        General.Gestion_Keypress(e, TxtSansLisse_RepGauche, True, False)
    End Sub

    Private Sub TxtXA_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtXA.KeyPress
        General.Gestion_Keypress(e, TxtXA, True, False)
    End Sub

    Private Sub TxtYA_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtYA.KeyPress
        General.Gestion_Keypress(e, TxtYA, True, False)
    End Sub

    Private Sub TxtTremieLx_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtTremieLx.KeyPress
        General.Gestion_Keypress(e, TxtTremieLx, True, False)
    End Sub

    Private Sub TxtTremieLy_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtTremieLy.KeyPress
        General.Gestion_Keypress(e, TxtTremieLy, True, False)
    End Sub

    ''' <summary>
    ''' Each help button sets the help number, then shows a new non-modal frmAide. The order matters
    ''' because frmAide reads the number in its Load handler, which runs on Show.
    ''' </summary>
    Private Sub BtnHlpLx_Ly_Click(sender As Object, e As EventArgs) Handles BtnHlpLx_Ly.Click
        Dim extAide As New frmAide
        General.Aff.FichierAide = 20
        extAide.Show()
    End Sub

    Private Sub BtnHlpAppui_Click(sender As Object, e As EventArgs) Handles BtnHlpAppui.Click
        Dim extAide As New frmAide
        General.Aff.FichierAide = 19
        extAide.Show()
    End Sub

    Private Sub BtnHlpSensPortee_Click(sender As Object, e As EventArgs) Handles BtnHlpSensPortee.Click
        Dim extAide As New frmAide
        General.Aff.FichierAide = 23
        extAide.Show()
    End Sub

    Private Sub BtnHlpTravIso_Click(sender As Object, e As EventArgs) Handles BtnHlpTravIso.Click
        Dim extAide As New frmAide
        General.Aff.FichierAide = 25
        extAide.Show()
    End Sub

    Private Sub BtnHlpEpaisseurPredal_Click(sender As Object, e As EventArgs) Handles BtnHlpEpaisseurPredal.Click
        Dim extAide As New frmAide
        General.Aff.FichierAide = 15
        extAide.Show()
    End Sub

    Private Sub BtnHlpPredlaLargeurPreferentielle_Click(sender As Object, e As EventArgs) Handles BtnHlpPredlaLargeurPreferentielle.Click
        Dim extAide As New frmAide
        General.Aff.FichierAide = 16
        extAide.Show()
    End Sub

    Private Sub BtnHlpEspPredal_Click(sender As Object, e As EventArgs) Handles BtnHlpEspPredal.Click
        Dim extAide As New frmAide
        General.Aff.FichierAide = 17
        extAide.Show()
    End Sub

    Private Sub BtnHlpEtaiement_Click(sender As Object, e As EventArgs) Handles BtnHlpEtaiement.Click
        Dim extAide As New frmAide
        General.Aff.FichierAide = 11
        extAide.Show()
    End Sub

    Private Sub BtnHlpReposAppuiPorteur_Click(sender As Object, e As EventArgs) Handles BtnHlpReposAppuiPorteur.Click
        Dim extAide As New frmAide
        General.Aff.FichierAide = 6
        extAide.Show()
    End Sub

    ''' <summary>
    ''' Handled on TextChanged, so it runs as the slab count changes. With one slab both slab
    ''' buttons are hidden. Otherwise each is only shown: plus when the current slab is below the
    ''' count, minus when it is above 1.
    ''' </summary>
    Private Sub Nud1_ValueChanged(sender As Object, e As EventArgs) Handles Nud1.TextChanged
        If Nud1.Value = 1 Then
            BtnMoins.Visible = False
            BtnPlus.Visible = False
        Else
            If CInt(lblDalle.Text) < Nud1.Value Then BtnPlus.Visible = True
            If CInt(lblDalle.Text) > 1 Then BtnMoins.Visible = True
        End If
    End Sub

    Private Sub BtnHlpRugosite_Click(sender As Object, e As EventArgs) Handles BtnHlpRugosite.Click
        Dim extAide As New frmAide
        General.Aff.FichierAide = 12
        extAide.Show()
    End Sub

    Private Sub BtnHlpTremie_Click(sender As Object, e As EventArgs) Handles BtnHlpTremie.Click
        Dim extAide As New frmAide
        General.Aff.FichierAide = 18
        extAide.Show()
    End Sub

    Private Sub Poubelle()
    End Sub
End Class
