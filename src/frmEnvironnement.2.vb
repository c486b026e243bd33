' Edits the modelling and environment settings of a continuous slab and writes them into the
' shared objects Aff and aci and into General.PlanCont, the list of spans. On load it hides the
' controls that spread settings across spans when only one span exists, and it removes one tab
' page. OK runs Lecture, which copies each tab's controls into those objects and collects messages
' for missing values. Only if Lecture succeeds does OK run Verification, which checks limits on
' the values already stored. Lecture hands the durability and fire tabs to
' Lecture_Onglet_Durabilite and Lecture_Onglet_Feu, and each of these writes either to every span
' or to the span number shown on a label. One Boolean, passed ByRef through these steps, decides
' whether the form closes: any step can set it to False, and none sets it back to True.
Partial Public Class frmEnvironnement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With a single span, the controls that copy or harmonise settings across spans are hidden.
    ''' BtnMoinsExpo is hidden again afterwards whatever the span count. Removing the tab and
    ''' calling Affichage come last, after these visibility choices.
    ''' </summary>
    Private Sub frmEnvironnement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If General.PlanCont.Count = 1 Then

            BtnMoinsExpo.Visible = False
            BtnPlusExpo.Visible = False
            ChkbEnvTtesTravees.Visible = False
            ChkbHarmoEnrobage.Visible = False     '(le controle reste mais n'est pas vérifié)
        End If

        BtnMoinsExpo.Visible = False '(le controle reste mais n'est pas vérifié)

        ' RemoveAt(5) removes the sixth page by position, so it depends on the tab order set in
        ' the designer; with fewer than six pages the call throws.
        TC1.TabPages.RemoveAt(5) 'enleve onglet transversal

        Affichage()


    End Sub

    ''' <summary>
    ''' Verif starts True and is only ever lowered by the called steps. Verification is skipped when
    ''' Lecture fails, so its limit checks never run on partly read data. Lecture has already
    ''' written everything it could read into Aff, aci and the spans, so those values stay changed
    ''' even when the form stays open.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click

        Dim Verif As Boolean = True

        Lecture(Verif) '1/2/3/4

        If Not Verif Then Exit Sub

        Verification(Verif) '10  

        If Not Verif Then Exit Sub

        Me.Dispose()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without calling Lecture, so nothing on the form is read back into Aff, aci or the
    ''' spans.
    ''' </summary>
    Private Sub BtnAnnuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAnnuler.Click
        Me.Dispose()
        Me.Close()
    End Sub


    ''' <summary>
    ''' Reads the ELU/ELS and creep-related controls into Aff, aci and the spans. A missing value
    ''' adds a line to str_message and lowers Verif instead of stopping, so the user gets one
    ''' combined list. The durability and fire tabs are read last and show their own lists. Text
    ''' boxes are assigned straight to numeric properties, which relies on implicit string-to-number
    ''' conversion.
    ''' </summary>
    Private Sub Lecture(ByRef Verif As Boolean)
        Dim i As Integer

        Dim str_message As String
        str_message = String.Empty

        Try

            'insertion des variable  

            If RbtnElastiqueRedistribution.Checked = True Then
                ' Redistribution is flagged even when δ then fails to read; the lower limit on δ
                ' is checked later, in Verification.
                Aff.Redistrib_limit = True

                If gestionderreur(txtDelta, 0.0) = True Then
                    Aff.δ = txtDelta.Text        'valeur de ponderation pour la redistribution
                Else
                    str_message = str_message & Environment.NewLine & "Valeur de redistribution non renseignée."
                    Verif = False
                End If

            Else
                Aff.Redistrib_limit = False
            End If

            If ChkbEcretage.Checked = True Then
                Aff.Ecretage_Moment = True
            Else
                Aff.Ecretage_Moment = False
            End If

            'deplace pour les planchers de calcul
            Select Case PlanCont(0).modele_calcul

                ' Only the first span's model chooses the branch. Value 1 reads the one-way
                ' options, value 2 the two-way options plus per-span values, and any other value
                ' reads nothing here.
                Case 1
                    'cocher reprise des moments negatifs 15% pour transversale              

                    If Chkb15M0.Checked = True Then
                        Aff.Reprise_M0_1_porteur = True
                    Else
                        Aff.Reprise_M0_1_porteur = False
                    End If

                    ''encastrement partiel:
                    If Chkb_EncastPartiel.Checked = True Then
                        Aff.EncastPartiel_1_porteur = True
                    Else
                        Aff.EncastPartiel_1_porteur = False
                    End If

                ' Case 2 also writes Poisson's ratios, Rang and the mesh size to every span; the
                ' one-way case leaves these unchanged.
                Case 2
                    'cocher reprise des moments negatifs 15% pour bidirectionnelle
                    If Chkb15M0_2Porteur.Checked = True Then
                        Aff.Reprise_M0_2_porteur = True
                    Else
                        Aff.Reprise_M0_2_porteur = False
                    End If

                    'verification du transfert des aciers haut
                    If ChkTransHAsup.Checked = True Then
                        Aff.HA_Trans_Appui = True
                    Else
                        Aff.HA_Trans_Appui = False
                    End If

                    ' The same text boxes feed every span, so an empty box produces one message
                    ' per span, numbered from IndexOf plus one (the first span is n°1).
                    For Each Travee In PlanCont
                        With Travee
                            'coefficient de poisson
                            If gestionderreur(txtNu_eff, 0.0) = True Then
                                .ν_eff = txtNu_eff.Text     'coefficient de poisson pour le calcul des moments
                            Else
                                str_message = str_message & Environment.NewLine & "travée n°" & (PlanCont.IndexOf(Travee) + 1).ToString & ": Coefficient de Poisson pour le calcul des efforts et contraintes non renseigné."
                                Verif = False
                            End If

                            If gestionderreur(txtNu_fl, 0.0) = True Then
                                .ν_fl = txtNu_fl.Text       'coefficient de poisson pour le calcul des flèches
                            Else
                                str_message = str_message & Environment.NewLine & "travée n°" & (PlanCont.IndexOf(Travee) + 1).ToString & ": Coefficient de Poisson pour le calcul des flèches non renseigné."
                                Verif = False
                            End If

                            'ajout 26 11 2012
                            .Rang = NudRang.Value
                            ' The mesh value is rounded to an integer and then divided by 100. For
                            ' example, 25 becomes 0.25, and 12.5 rounds to 12 (CInt uses banker's
                            ' rounding), giving 0.12.
                            .Taille = CInt(NudMaille.Value) / 100

                        End With
                    Next

            End Select

            '................C&F...........................

            'onglet AEL:
            If RbtnForcerN.Checked = True Then
                ' When n is forced, only n_Cont is read and the humidity and age inputs are
                ' ignored; otherwise RH, t0 and the load-duration index are read instead of n.
                aci.n_Forcer_Cont = True

                If gestionderreur(txtnCont, 0.0) = True Then
                    aci.n_Cont = txtnCont.Text      'coefficiant d'equivalence pour le calcul des moments
                Else
                    str_message = str_message & Environment.NewLine & ": Coefficient d'équivalence N contraintes non renseigné."
                    Verif = False
                End If
            Else
                aci.n_Forcer_Cont = False

                If gestionderreur(txtRHCont, 0.0) = True Then
                    Aff.RH = txtRHCont.Text     'humidité  relative du béton
                Else
                    str_message = str_message & Environment.NewLine & ": Taux hygrométrie contrainte non renseigné."
                    Verif = False
                End If

                If gestionderreur(txtT0Cont, 0.0) = True Then
                    Aff.t0 = txtT0Cont.Text     'age du béton au chargement en jours
                Else
                    str_message = str_message & Environment.NewLine & ": Chargement age initial contrainte non renseigné."
                    Verif = False
                End If

                ' The duration is stored as the raw combo index before the -1 check, so with
                ' nothing selected Aff.tinf holds -1 while Verif is lowered.
                Aff.tinf = CbTinfCont.SelectedIndex  'duree du chargement

                If CbTinfCont.SelectedIndex = -1 Then
                    str_message = str_message & Environment.NewLine & ": Chargement age final contrainte non renseigné."
                    Verif = False
                End If
            End If

            'pour la dalle prefa contrainte donc presence de calcul_AEL et TransAEL (transversale)
            If PlanCont(0).Prefa = True Then
                ' Only the first span's Prefa flag is tested, but the stress option is then copied
                ' to every span.
                For Each Trav In PlanCont
                    If ChkbCalculContraintePredalle.Checked Then
                        Trav.Prefa_Contrainte = True
                    Else
                        Trav.Prefa_Contrainte = False
                    End If
                Next
            End If

            ' Same pattern as the stress block, writing the deflection fields n_Fl, RH_Fl, t0_Fl
            ' and tinf_Fl; the lower limit on n_Fl is checked in Verification.
            If RbtnNforcerFleche.Checked = True Then
                aci.n_Forcer_Fl = True

                If gestionderreur(txtnFl, 0.0) = True Then
                    aci.n_Fl = txtnFl.Text      'coefficiant d'equivalence pour le calcul des flèches
                Else
                    str_message = str_message & Environment.NewLine & ": Coefficient d'équivalence N flèches non renseignée."
                    Verif = False
                End If
            Else
                aci.n_Forcer_Fl = False

                If gestionderreur(txtRHFl, 0.0) = True Then
                    Aff.RH_Fl = txtRHFl.Text        'humidité  relative du béton
                Else
                    str_message = str_message & Environment.NewLine & ": Taux hygrométrie flèches non renseigné."
                    Verif = False
                End If

                If gestionderreur(txtT0Fl, 0.0) = True Then
                    Aff.t0_Fl = txtT0Fl.Text        'age du béton au chargement
                Else
                    str_message = str_message & Environment.NewLine & ": Chargement age initial flèches non renseigné."
                    Verif = False
                End If

                Aff.tinf_Fl = CbTinfFl.SelectedIndex  'duree du chargement

                If CbTinfFl.SelectedIndex = -1 Then
                    str_message = str_message & Environment.NewLine & ": Chargement age final flèches non renseigné."
                    Verif = False
                End If

            End If

            'pour la dalle prefa
            If PlanCont(0).Prefa = True Then
                For Each Trav In PlanCont
                    If gestionderreur(txtPrefa_t, 0.0) = True Then
                        Trav.Prefa_t = txtPrefa_t.Text
                    Else
                        str_message = str_message & Environment.NewLine & ": age chargement dalle préfa non renseigné."
                        Verif = False
                        ' Exit For stops at the first span when the age is missing, so the message
                        ' appears once, and the spans after it keep their previous Prefa_t and
                        ' Prefa_fragile.
                        Exit For
                    End If

                    If Chkb_Prefa_fragile.Checked Then
                        Trav.Prefa_fragile = True
                    Else
                        Trav.Prefa_fragile = False
                    End If
                Next
            End If


            ' Each of these two checkboxes maps directly to one Aff flag, with no further check.
            If ChkbDecal_ET_Charge_Appui.Checked = True Then
                Aff.MinorationQ_ET = True
            Else
                Aff.MinorationQ_ET = False
            End If

            If ChkbDecal_ET_Charge_UR.Checked = True Then
                Aff.Decalage_ET = True
            Else
                Aff.Decalage_ET = False
            End If


            '..............Fin C&F.........................

            'Panel Onglet Durabilité
            'Boucle de travée
            i = LblnbTrav.Text
            ' The label text is the 1-based number of the span shown on the durability tab,
            ' converted implicitly; the helper uses it only when the settings are not applied to
            ' all spans.
            Lecture_Onglet_Durabilite(i, Verif)

            'Onglet Feu :
            i = lblFeuNumTrav.Text
            ' The fire tab has its own span label, so it can target a different span from the
            ' durability tab.
            Lecture_Onglet_Feu(i, Verif)

        Catch ex As Exception
            ' Any exception raised while reading lowers Verif, and the values assigned before it
            ' remain in the shared objects.
            Verif = False
            MessageBox.Show("Module Lecture" & Environment.NewLine & "Erreur: " & Environment.NewLine & ex.Message,
                                "Formulaire Modélisation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try

        ' This sits after the Try, so messages collected before an exception still reach the user.
        If str_message <> String.Empty Then
            MessageBox.Show(str_message, "Modélisation - Onglets ELU/ELS", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Reads the durability tab into span i or into every span. With ChkbEnrobage checked, covers
    ''' are typed in cm and stored in metres. Otherwise exposure-class flags are set, the cover flag
    ''' is cleared and the design-life combo is read. Errors go to str_message; range warnings go to
    ''' str_alerte.
    ''' </summary>
    Private Sub Lecture_Onglet_Durabilite(ByVal i As Integer, ByRef Verif As Boolean)
        Dim j As Integer 'index de travée
        Dim k As Integer 'index alerte enrobage Approche amelioree

        Dim str_alerte As String
        str_alerte = "L'enrobage nominal excède la limite haute ou basse autorisée par l'EN1992-1-1:" & Environment.NewLine
        Dim k_dialogresult As DialogResult
        Dim str_message As String
        str_message = String.Empty

        Dim nbtrav As Integer
        ' Checked means covers are typed by the user; unchecked means covers come from the
        ' exposure classes and the design life read further down.
        If ChkbEnrobage.Checked = True Then  'Utilisateur
            If ChkbEnvTtesTravees.Checked = True Then
                'Toute les travées sont concernées, donc la classe d'exposition aussi.
                nbtrav = General.PlanCont.Count

                ' k marks an out-of-range cover for the current span only and is reset on each
                ' pass. str_alerte keeps growing, so a later span's dialog also lists the warnings
                ' of earlier spans.
                For j = 1 To nbtrav
                    k = 0 'repart à zéro à chaque début de boucle

                    With General.PlanCont.Item(j - 1)
                        .Enrobage = True

                        If gestionderreur(TxtenrInf, 0.0) = True Then
                            ' Input is in cm. For example, 3.5 becomes 0.035 m and passes, while 6
                            ' becomes 0.06 m, exceeds 0.05 and adds "6.0 cm" to the alert. The
                            ' same 0.01 to 0.05 m window (1 to 5 cm) is applied to each of the
                            ' three covers.
                            .enrInf = TxtenrInf.Text / 100
                            If .enrInf < 0.01 Or .enrInf > 0.05 Then
                                str_alerte = str_alerte & "  - travée " & j.ToString("#") & " - enrobage nominal inférieur = " & (.enrInf * 100).ToString("#.0") & " cm."
                                k = 1
                            End If
                        Else
                            str_message = str_message & Environment.NewLine & "Travée n°" & j.ToString & " - Enrobage inférieur non renseigné."
                            Verif = False                         'Enrobage inferieur
                        End If

                        If gestionderreur(TxtenrLat, 0.0) = True Then
                            .enrLat = TxtenrLat.Text / 100
                            If .enrLat < 0.01 Or .enrLat > 0.05 Then
                                str_alerte = str_alerte & "  - travée " & j.ToString("#") & " - enrobage nominal latéral = " & (.enrLat * 100).ToString("#.0") & " cm."
                                k = 1
                            End If
                        Else
                            str_message = str_message & Environment.NewLine & "Travée n°" & j.ToString & " - Enrobage latéral non renseigné."
                            Verif = False 'Enrobage Lateral
                        End If

                        If gestionderreur(TxtEnrSup, 0.0) = True Then
                            .enrSup = TxtEnrSup.Text / 100
                            If .enrSup < 0.01 Or .enrSup > 0.05 Then
                                str_alerte = str_alerte & "  - travée " & j.ToString("#") & " - enrobage nominal supérieur = " & (.enrSup * 100).ToString("#.0") & " cm."
                                k = 1
                            End If
                        Else
                            str_message = str_message & Environment.NewLine & "Travée n°" & j.ToString & " - Enrobage supérieur non renseigné."
                            Verif = False  'Enrobage supérieur
                        End If

                        If k = 1 Then
                            k_dialogresult = MessageBox.Show(str_alerte & Environment.NewLine & "Voulez-vous modifier les valeurs?", "Enrobage", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        End If
                        ' Answering Yes sends the user back to edit: Verif is lowered and the sub
                        ' exits at once, skipping the remaining spans, the harmonisation flag and
                        ' the str_message summary. Answering No keeps the out-of-range values.
                        If k_dialogresult = Windows.Forms.DialogResult.Yes Then
                            Verif = False
                            Exit Sub
                        End If
                    End With
                Next
            Else
                'Les enrobages ne sont calculés que pour la travée sélectionnée
                With General.PlanCont.Item(i - 1)
                    ' On this single-span path the covers are stored without the 1 to 5 cm range
                    ' alert.
                    .Enrobage = True

                    If gestionderreur(TxtenrInf, 0.0) = True Then
                        .enrInf = TxtenrInf.Text / 100
                    Else
                        str_message = str_message & Environment.NewLine & "Travée n°" & i.ToString & " - Enrobage inférieur non renseigné."
                        Verif = False                         'Enrobage inferieur
                    End If

                    If gestionderreur(TxtenrLat, 0.0) = True Then
                        .enrLat = TxtenrLat.Text / 100
                    Else
                        str_message = str_message & Environment.NewLine & "Travée n°" & i.ToString & " - Enrobage latéral non renseigné."
                        Verif = False 'Enrobage Lateral
                    End If

                    If gestionderreur(TxtEnrSup, 0.0) = True Then
                        .enrSup = TxtEnrSup.Text / 100
                    Else
                        str_message = str_message & Environment.NewLine & "Travée n°" & i.ToString & " - Enrobage supérieur non renseigné."
                        Verif = False  'Enrobage supérieur
                    End If
                End With
            End If
        Else
            ' Class-based branch; the design-life combo and its checks further down run only here,
            ' never in the typed-cover branch.
            If ChkbEnvTtesTravees.Checked = True Then
                'toutes les travees sont concernées, donc la classe d'exposition aussi
                nbtrav = General.PlanCont.Count
                For j = 1 To nbtrav
                    With General.PlanCont.Item(j - 1)
                        Dim est_renseigne As Boolean = False
                        ' All flags are cleared first because the checks below only ever set True;
                        ' without the reset, a class chosen earlier would stay on.
                        Call Remise_a_0_trave_durabilite(j)
                        'classes d'exposition
                        If ChkbX0.Checked = True Then
                            ' X0 excludes every other class: when it is checked, the other buttons
                            ' are not read. Otherwise each checked button adds its own flag to the
                            ' span.
                            .X0 = True
                            est_renseigne = True
                        Else
                            If RbtnXc1.Checked = True Then
                                .XC1 = True
                                est_renseigne = True
                            End If
                            If RbtnXc2.Checked = True Then
                                .XC2 = True
                                est_renseigne = True
                            End If
                            If RbtnXc3.Checked = True Then
                                .XC3 = True
                                est_renseigne = True
                            End If
                            If RbtnXc4.Checked = True Then
                                .XC4 = True
                                est_renseigne = True
                            End If
                            If RbtnXd1.Checked = True Then
                                .XD1 = True
                                est_renseigne = True
                            End If
                            If RbtnXd2.Checked = True Then
                                .XD2 = True
                                est_renseigne = True
                            End If
                            If RbtnXd3.Checked = True Then
                                .XD3 = True
                                est_renseigne = True
                            End If
                            If RbtnXs1.Checked = True Then
                                .XS1 = True
                                est_renseigne = True
                            End If
                            If RbtnXs2.Checked = True Then
                                .XS2 = True
                                est_renseigne = True
                            End If
                            If RbtnXs3.Checked = True Then
                                .XS3 = True
                                est_renseigne = True
                            End If
                            If RbtnXf1.Checked = True Then
                                .XF1 = True
                                est_renseigne = True
                            End If
                            If RbtnXf2.Checked = True Then
                                .XF2 = True
                                est_renseigne = True
                            End If
                            If RbtnXf3.Checked = True Then
                                .XF3 = True
                                est_renseigne = True
                            End If
                            If RbtnXf4.Checked = True Then
                                .XF4 = True
                                est_renseigne = True
                            End If
                            If RbtnXa1.Checked = True Then
                                .XA1 = True
                                est_renseigne = True
                            End If
                            If RbtnXa2.Checked = True Then
                                .XA2 = True
                                est_renseigne = True
                            End If
                            If RbtnXa3.Checked = True Then
                                .XA3 = True
                                est_renseigne = True
                            End If
                        End If
                        ' Enrobage False records that this span's cover comes from the exposure
                        ' classes, not from typed values.
                        .Enrobage = False
                        ' A missing class is reported in a separate dialog for each span, so with
                        ' all spans selected the dialog can appear once per span.
                        If est_renseigne = False Then
                            MessageBox.Show("Aucune classe d'exposition n'a été cochée !", "Module lecture de données", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Verif = False
                        End If

                    End With
                Next
            Else
                'Les classes ne sont dans définis que pour la travée sélectionnée
                With General.PlanCont.Item(i - 1)
                    ' Same logic as the all-spans loop, applied to span i only.
                    Call Remise_a_0_trave_durabilite(i)
                    Dim est_renseigne As Boolean = False
                    'classes d'exposition
                    If ChkbX0.Checked = True Then
                        .X0 = True
                        est_renseigne = True
                    Else
                        If RbtnXc1.Checked = True Then
                            .XC1 = True
                            est_renseigne = True
                        End If
                        If RbtnXc2.Checked = True Then
                            .XC2 = True
                            est_renseigne = True
                        End If
                        If RbtnXc3.Checked = True Then
                            .XC3 = True
                            est_renseigne = True
                        End If
                        If RbtnXc4.Checked = True Then
                            .XC4 = True
                            est_renseigne = True
                        End If
                        If RbtnXd1.Checked = True Then
                            .XD1 = True
                            est_renseigne = True
                        End If
                        If RbtnXd2.Checked = True Then
                            .XD2 = True
                            est_renseigne = True
                        End If
                        If RbtnXd3.Checked = True Then
                            .XD3 = True
                            est_renseigne = True
                        End If
                        If RbtnXs1.Checked = True Then
                            .XS1 = True
                            est_renseigne = True
                        End If
                        If RbtnXs2.Checked = True Then
                            .XS2 = True
                            est_renseigne = True
                        End If
                        If RbtnXs3.Checked = True Then
                            .XS3 = True
                            est_renseigne = True
                        End If
                        If RbtnXf1.Checked = True Then
                            .XF1 = True
                            est_renseigne = True
                        End If
                        If RbtnXf2.Checked = True Then
                            .XF2 = True
                            est_renseigne = True
                        End If
                        If RbtnXf3.Checked = True Then
                            .XF3 = True
                            est_renseigne = True
                        End If
                        If RbtnXf4.Checked = True Then
                            .XF4 = True
                            est_renseigne = True
                        End If
                        If RbtnXa1.Checked = True Then
                            .XA1 = True
                            est_renseigne = True
                        End If
                        If RbtnXa2.Checked = True Then
                            .XA2 = True
                            est_renseigne = True
                        End If
                        If RbtnXa3.Checked = True Then
                            .XA3 = True
                            est_renseigne = True
                        End If
                    End If
                    .Enrobage = False
                    If est_renseigne = False Then
                        MessageBox.Show("Aucune classe d'exposition n'a été cochée !", "Module lecture de données", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Verif = False
                    End If
                End With
            End If    'classe d'exposition manuelle

            '' Toutes les travées concernées :
            Aff.Duree = CbDuree.SelectedIndex  'duree du projet

            ' The design life applies to the whole project and has already been stored as the raw
            ' index, -1 included, before this check.
            If CbDuree.SelectedIndex = -1 Then
                MessageBox.Show("Aucune classe d'exposition n'a été cochée !", "Module lecture de données", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Verif = False
            End If
            ' Indexes 0 and 1 are the choices the message describes as under 50 years. They are
            ' kept only if the user confirms; answering No lowers Verif.
            If CbDuree.SelectedIndex = 0 Or CbDuree.SelectedIndex = 1 Then
                If MessageBox.Show("La durée du projet sélectionnée est inférieure à 50 ans." & Environment.NewLine & "Validez-vous cette donnée?", "Module lecture de données", MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.No Then
                    Verif = False
                End If
            End If
        End If 'enrobage

        'Enrobage Harmonisation Traversale - Si une seule travee, la case n'est même pas visible, et ne sera pas checked
        If General.PlanCont.Count = 1 Then
            '-> Rien..
        Else
            ' Read only when there is more than one span. With one span the checkbox is hidden at
            ' load, and Aff.Harmonisation_Enrobage keeps its previous value.
            If ChkbHarmoEnrobage.Checked = True Then
                Aff.Harmonisation_Enrobage = True
            Else
                Aff.Harmonisation_Enrobage = False
            End If
        End If

        ' Reached only when the cover alert was not answered with Yes, because that answer exits
        ' earlier.
        If str_message <> String.Empty Then
            MessageBox.Show(str_message, "Modélisation - Onglet Durabilité", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If


    End Sub


    ''' <summary>
    ''' Clears the 18 exposure-class flags of span j (1-based), so the caller can then set only the
    ''' classes that are checked.
    ''' </summary>
    Private Sub Remise_a_0_trave_durabilite(ByVal j As Integer)
        With General.PlanCont.Item(j - 1)
            .X0 = False
            .XC1 = False
            .XC2 = False
            .XC3 = False
            .XC4 = False
            .XD1 = False
            .XD2 = False
            .XD3 = False
            .XS1 = False
            .XS2 = False
            .XS3 = False
            .XF1 = False
            .XF2 = False
            .XF3 = False
            .XF4 = False

            .XA1 = False
            .XA2 = False
            .XA3 = False

        End With
    End Sub

    ''' <summary>
    ''' Reads the fire-resistance tab into span i or, when ChkbFeuTtesTravees is checked, into every
    ''' span. i is ByVal and reused as the loop counter, so the caller's value is untouched. The
    ''' combo index maps to Feu_REI, and a tile thickness is read only when a rating is chosen.
    ''' </summary>
    Private Sub Lecture_Onglet_Feu(ByVal i As Integer, ByRef Verif As Boolean)
        Dim str_message As String
        str_message = String.Empty

        If ChkbFeuTtesTravees.Checked = True Then

            'Toute les travées sont concernées, donc la classe d'exposition aussi.
            Dim nbtrav As Integer = General.PlanCont.Count

            For i = 1 To nbtrav


                With General.PlanCont.Item(i - 1)
                    ' No selection (-1) and index 0 both give 0, and indexes 1 to 4 map to the
                    ' same number. Any other index leaves Feu_REI at its previous value.
                    Select Case CbFeu.SelectedIndex

                        Case -1
                            .Feu_REI = 0   'Pas calculé
                        Case 0
                            .Feu_REI = 0   'Pas calculé
                        Case 1
                            .Feu_REI = 1   'Deg 30
                        Case 2
                            .Feu_REI = 2   'Deg 60
                        Case 3
                            .Feu_REI = 3   'Deg 90
                        Case 4
                            .Feu_REI = 4   'Deg 120

                    End Select

                    'EpCarr
                    If .Feu_REI >= 1 Then
                        ' The thickness is typed in cm, so 4 becomes 0.04. It is skipped when
                        ' Feu_REI is 0. In the all-spans loop the same box is checked for each
                        ' span, so the message repeats once per span.
                        If gestionderreur(txtFeu_EpCarrelage, 0.0) = True Then
                            .feu_EpCarrelage = txtFeu_EpCarrelage.Text / 100
                        Else
                            str_message = str_message & Environment.NewLine & "Epaisseur de carrelage non renseignée."
                            Verif = False
                        End If
                    End If
                End With

            Next

        Else

            ' Single-span branch using the same mapping, applied to the span number read from
            ' lblFeuNumTrav.
            With General.PlanCont.Item(i - 1)
                Select Case CbFeu.SelectedIndex

                    Case -1
                        .Feu_REI = 0   'Pas calculé
                    Case 0
                        .Feu_REI = 0   'Pas calculé
                    Case 1
                        .Feu_REI = 1   'Deg 30
                    Case 2
                        .Feu_REI = 2   'Deg 60
                    Case 3
                        .Feu_REI = 3   'Deg 90
                    Case 4
                        .Feu_REI = 4   'Deg 120

                End Select

                'EpCarr
                If .Feu_REI >= 1 Then
                    If gestionderreur(txtFeu_EpCarrelage, 0.0) = True Then
                        .feu_EpCarrelage = txtFeu_EpCarrelage.Text / 100
                    Else
                        str_message = str_message & Environment.NewLine & "Epaisseur de carrelage non renseignée."
                        Verif = False
                    End If
                End If
            End With

        End If 'Feu

        If str_message <> String.Empty Then
            MessageBox.Show(str_message, "Modélisation - Onglet Feu", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub

    ''' <summary>
    ''' Checks limits on values Lecture has already stored, reading Aff and aci rather than the text
    ''' boxes. Each breach adds a line and lowers Verif, and all breaches are shown together in one
    ''' warning.
    ''' </summary>
    Private Sub Verification(ByRef Verif As Boolean)
        Dim str_message As String

        str_message = String.Empty

        'verification de la redistribution
        If RbtnElastiqueRedistribution.Checked = True Then
            ' Checked only when redistribution is selected: δ = 0.65 fails and 0.7 passes.
            If Aff.δ < 0.7 Then
                str_message = str_message & "coefficient de redistribution δ < 0,7" & Environment.NewLine
                Verif = False
            End If
        End If
        'Reglage des classes
        If aci.n_Forcer_Cont = True Then
            ' A forced n below 2 is rejected, so 1.5 fails and 2 passes; when n is not forced, it
            ' is not checked here.
            If aci.n_Cont < 2 Then
                str_message = str_message & "coefficient d'équivalence n < 2 - Calcul contraintes" & Environment.NewLine
                Verif = False
            End If
        End If

        If aci.n_Forcer_Fl = True Then
            If aci.n_Fl < 2 Then
                str_message = str_message & "coefficient d'équivalence n < 2 - Calcul Flèche" & Environment.NewLine
                Verif = False
            End If
        End If


        ' Verif arrives True from BtnOK, so False here means at least one limit failed and
        ' str_message holds at least one line.
        If Verif = False Then
            MessageBox.Show(str_message, "Eurocode 2: Environnement", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

End Class
