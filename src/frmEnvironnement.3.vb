' Displays and edits a form of calculation settings held in the shared objects Aff, aci and
' PlanCont. Affichage copies the stored values into the controls, and cover, exposure and fire
' settings are shown one span at a time. Check-box and radio-button handlers keep dependent fields
' enabled, disabled or cleared so that only one input mode is active per setting. The span
' navigation buttons call Lecture_Onglet_Durabilite or Lecture_Onglet_Feu for the span on screen
' before loading the next one, and the 1-based span number lives in LblnbTrav or lblFeuNumTrav
' between clicks. Help buttons set Aff.FichierAide and open frmAide, and key presses are routed to
' Gestion_Keypress.
Option Explicit On
Option Strict On

Imports System.Math

Imports System.IO

Imports System.Windows.Forms

Imports System.Xml.XPath
Imports System.Xml.Serialization

Imports Microsoft.Win32

Partial Public Class frmEnvironnement
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses the box text into the ByRef Result, which is optional so a caller can validate only.
    ''' On failure Double.TryParse leaves Result at 0, and EP1 shows one message for an empty box
    ''' and another for non-numeric text, e.g. "" or "abc". On success the error is cleared by
    ''' setting an empty message. Parsing uses the current culture, so the decimal separator is the
    ''' system's own.
    ''' </summary>
    Private Function gestionderreur(ByVal e As TextBox, Optional ByRef Result As Double = 0) As Boolean
        If Not Double.TryParse(e.Text, Result) Then
            If String.IsNullOrEmpty(e.Text) Then
                Me.EP1.SetError(e, "le champ est vide, il n'a pas été renseigné!!")
            Else
                Me.EP1.SetError(e, "le champ n'est pas une valeur numérique !!")
            End If
            Return False
        End If
        Me.EP1.SetError(e, "")
        Return True
    End Function


#Region "Initialisation"

#Region "Affichage"

    ''' <summary>
    ''' Loads the whole form from Aff, aci and the first span PlanCont(0). It blanks text boxes
    ''' first so fields not refilled below show nothing. It then sets radio buttons and check boxes,
    ''' whose CheckedChanged handlers run and enable or clear the related fields before the stored
    ''' values are written into them.
    ''' </summary>
    Private Sub Affichage()


        ' Me.Controls holds only the form's direct children, so text boxes nested inside group
        ' boxes or tab pages are not blanked by this loop.
        For Each c As Control In Me.Controls
            If TypeOf c Is TextBox Then
                c.Text = ""
            End If
        Next

        'Onglet "Redistribution"
        If Aff.Redistrib_limit Then
            ' Checking this radio fires RbtnElastiqueRedistribution_CheckedChanged, which enables
            ' and focuses txtDelta before the stored δ is written into it.
            RbtnElastiqueRedistribution.Checked = True
            txtDelta.Text = Aff.δ.ToString
        Else
            txtDelta.Text = ""
            txtDelta.Enabled = False
        End If
        If Aff.Ecretage_Moment Then
            ChkbEcretage.Checked = True
        Else
            ChkbEcretage.Checked = False
        End If

        '15M0
        Select Case PlanCont(0).modele_calcul
            ' Only the first span's model chooses which group stays visible. A value matching
            ' neither case leaves both groups visible and their boxes untouched.
            Case typePlancher.porteur_1sens
                GbPorteur_2sens.Visible = False
                If Aff.Reprise_M0_1_porteur Then
                    Chkb15M0.Checked = True
                Else
                    Chkb15M0.Checked = False
                End If
                If Aff.EncastPartiel_1_porteur Then
                    Chkb_EncastPartiel.Checked = True
                Else
                    Chkb_EncastPartiel.Checked = False
                End If
            Case typePlancher.porteur_2sens
                GbPorteur_1sens.Visible = False
                If Aff.Reprise_M0_2_porteur Then
                    Chkb15M0_2Porteur.Checked = True
                Else
                    Chkb15M0_2Porteur.Checked = False
                End If

                If Aff.HA_Trans_Appui = True Then
                    ChkTransHAsup.Checked = True
                Else
                    ChkTransHAsup.Checked = False
                End If
                ' "#0.00" always shows two decimals, e.g. 0.2 becomes "0.20".
                txtNu_eff.Text = PlanCont(0).ν_eff.ToString("#0.00")
                txtNu_fl.Text = PlanCont(0).ν_fl.ToString("#0.00")

                ' NumericUpDown.Value throws ArgumentOutOfRangeException if the stored rank lies
                ' outside the control's Minimum to Maximum.
                NudRang.Value = PlanCont(0).Rang
                ' The stored size is shown times 100, truncated toward zero by Fix, e.g. 0.257 →
                ' 25.7 → 25.
                NudMaille.Value = CInt(Fix(PlanCont(0).Taille * 100))

        End Select


        'Coeff n même pour Flèche ou Contrainte
        If aci.n_Forcer_Cont = True Then
            ' Checking this radio runs RbtnForcerN_CheckedChanged, which clears and disables RH,
            ' t0 and tinf and enables txtnCont for the forced value.
            RbtnForcerN.Checked = True
            txtnCont.Text = aci.n_Cont.ToString
        Else
            ' Checking this radio runs RbtnEq720Cont_CheckedChanged, which clears txtnCont. The
            ' "#" format rounds to a whole number (70.6 → "71") and turns 0 into an empty string.
            RbtnEq720Cont.Checked = True
            txtRHCont.Text = Aff.RH.ToString("#")
            txtT0Cont.Text = Aff.t0.ToString
            ' Aff.tinf is used as a zero-based item index, so it must be lower than the combo's
            ' item count, or Items.Item throws.
            CbTinfCont.Text = CbTinfCont.Items.Item(Aff.tinf).ToString
        End If
        If aci.n_Forcer_Fl = True Then
            RbtnNforcerFleche.Checked = True
            txtnFl.Text = aci.n_Fl.ToString("#0.00")
        Else
            RbtnEq720Fleche.Checked = True
            txtRHFl.Text = Aff.RH_Fl.ToString("#")
            txtT0Fl.Text = Aff.t0_Fl.ToString
            ' Same index rule as the stress combo, applied with Aff.tinf_Fl.
            CbTinfFl.Text = CbTinfFl.Items.Item(Aff.tinf_Fl).ToString
        End If

        ' Only the first span's precast flag decides whether the precast group and the
        ' stress-check option with its help button are shown.
        If PlanCont(0).Prefa = True Then
            Gb_Prefa_t.Visible = True
            txtPrefa_t.Text = PlanCont(0).Prefa_t.ToString
            If PlanCont(0).Prefa_fragile = True Then
                Chkb_Prefa_fragile.Checked = True
            Else
                Chkb_Prefa_fragile.Checked = False
            End If
            ChkbCalculContraintePredalle.Visible = True
            BtnHlpChkbCalculContraintePredalle.Visible = True
            If PlanCont(0).Prefa_Contrainte = True Then
                ChkbCalculContraintePredalle.Checked = True
            Else
                ChkbCalculContraintePredalle.Checked = False
            End If
        Else
            Gb_Prefa_t.Visible = False
            ChkbCalculContraintePredalle.Visible = False
            BtnHlpChkbCalculContraintePredalle.Visible = False
        End If

        'décalage
        If Aff.MinorationQ_ET = True Then
            ChkbDecal_ET_Charge_Appui.Checked = True
        Else
            ChkbDecal_ET_Charge_Appui.Checked = False
        End If
        If Aff.Decalage_ET = True Then
            ChkbDecal_ET_Charge_UR.Checked = True
        Else
            ChkbDecal_ET_Charge_UR.Checked = False
        End If


        'Affichage Durabilite
        LblnbTrav.Text = "1"
        ' Both per-span tabs restart at span 1, and the labels keep the 1-based number that the
        ' navigation buttons read back with CInt.
        Affichage_Onglet_Durabilite(1)

        lblFeuNumTrav.Text = "1"
        Affichage_Onglet_Feu(1)

        ' The seismic combo always resets to its first item. No stored value is read for it here.
        Cbsismique.Text = Cbsismique.Items.Item(0).ToString

    End Sub
    ''' <summary>
    ''' Unchecking blanks txtDelta as well as disabling it, so a leftover δ is not read back once
    ''' the elastic option is off.
    ''' </summary>
    Private Sub RbtnElastiqueRedistribution_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnElastiqueRedistribution.CheckedChanged
        If RbtnElastiqueRedistribution.Checked = True Then
            txtDelta.Enabled = True
            txtDelta.Focus()
        Else
            txtDelta.Text = ""
            txtDelta.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Shows cover or exposure settings for span i, which is 1-based and reads PlanCont(i - 1).
    ''' Custom cover and exposure classes are used one at a time.
    ''' </summary>
    Private Sub Affichage_Onglet_Durabilite(ByVal i As Integer)

        'Enrobage
        If PlanCont(i - 1).Enrobage = True Then
            ' Stored covers are shown times 100 with one decimal, e.g. 0.025 → "2.5". The classes
            ' are cleared here too, because ChkbEnrobage_CheckedChanged fires only when Checked
            ' actually changes, and it won't change if the previous span also used custom cover.
            ChkbEnrobage.Checked = True
            TxtenrInf.Text = (PlanCont(i - 1).enrInf * 100).ToString("#0.0")
            TxtenrLat.Text = (PlanCont(i - 1).enrLat * 100).ToString("#0.0")
            TxtEnrSup.Text = (PlanCont(i - 1).enrSup * 100).ToString("#0.0")
            ChkbX0.Checked = False
            RbtnXc1.Checked = False
            RbtnXc2.Checked = False
            RbtnXc3.Checked = False
            RbtnXc4.Checked = False
            RbtnXd1.Checked = False
            RbtnXd2.Checked = False
            RbtnXd3.Checked = False
            RbtnXs1.Checked = False
            RbtnXs2.Checked = False
            RbtnXs3.Checked = False
            RbtnXf1.Checked = False
            RbtnXf2.Checked = False
            RbtnXf3.Checked = False
            RbtnXf4.Checked = False
            RbtnXa1.Checked = False
            RbtnXa2.Checked = False
            RbtnXa3.Checked = False
            GBExposition.Enabled = False
        Else
            ' If the box was checked, unchecking it runs the handler that empties and disables the
            ' cover boxes. Initialisation_Onglet_Environnement then clears every class so the
            ' previous span's choices don't carry over before this span's flags are applied.
            ChkbEnrobage.Checked = False
            Initialisation_Onglet_Environnement()
            GBExposition.Enabled = True
            With PlanCont(i - 1)
                ' X0 takes priority. Checking it runs ChkbX0_CheckedChanged, which unchecks every
                ' class and disables the class groups, so the other flags are not applied.
                If .X0 = True Then
                    ChkbX0.Checked = True
                Else
                    ChkbX0.Checked = False
                    ' Each true flag checks its radio. With no true flag in a family, that
                    ' family's radios stay unchecked after the clearing above.
                    If PlanCont(i - 1).XC1 = True Then RbtnXc1.Checked = True
                    If PlanCont(i - 1).XC2 = True Then RbtnXc2.Checked = True
                    If PlanCont(i - 1).XC3 = True Then RbtnXc3.Checked = True
                    If PlanCont(i - 1).XC4 = True Then RbtnXc4.Checked = True

                    If PlanCont(i - 1).XD1 = True Then RbtnXd1.Checked = True
                    If PlanCont(i - 1).XD2 = True Then RbtnXd2.Checked = True
                    If PlanCont(i - 1).XD3 = True Then RbtnXd3.Checked = True

                    If PlanCont(i - 1).XS1 = True Then RbtnXs1.Checked = True
                    If PlanCont(i - 1).XS2 = True Then RbtnXs2.Checked = True
                    If PlanCont(i - 1).XS3 = True Then RbtnXs3.Checked = True

                    If PlanCont(i - 1).XF1 = True Then RbtnXf1.Checked = True
                    If PlanCont(i - 1).XF2 = True Then RbtnXf2.Checked = True
                    If PlanCont(i - 1).XF3 = True Then RbtnXf3.Checked = True
                    If PlanCont(i - 1).XF4 = True Then RbtnXf4.Checked = True

                    If PlanCont(i - 1).XA1 = True Then RbtnXa1.Checked = True
                    If PlanCont(i - 1).XA2 = True Then RbtnXa2.Checked = True
                    If PlanCont(i - 1).XA3 = True Then RbtnXa3.Checked = True
                End If
            End With
            'Duree
            Select Case Aff.Duree
                ' Aff.Duree is one value for all spans, and it is shown only when the span doesn't
                ' use custom cover. Values 0 to 3 pick the matching item, and any other value
                ' leaves the combo text as it was.
                Case 0
                    CbDuree.Text = CbDuree.Items.Item(0).ToString
                Case 1
                    CbDuree.Text = CbDuree.Items.Item(1).ToString
                Case 2
                    CbDuree.Text = CbDuree.Items.Item(2).ToString
                Case 3
                    CbDuree.Text = CbDuree.Items.Item(3).ToString
                Case Else
            End Select
        End If
        'Harmonisation Enrobage
        If PlanCont.Count = 1 Then
            ' Harmonising cover has meaning only across several spans, so the option is hidden
            ' when there is one.
            ChkbHarmoEnrobage.Visible = False
        Else
            ChkbHarmoEnrobage.Visible = True
            If Aff.Harmonisation_Enrobage Then
                ChkbHarmoEnrobage.Checked = True
            Else
                ChkbHarmoEnrobage.Checked = False
            End If

        End If
    End Sub


    ''' <summary>
    ''' Shows fire settings for 1-based span i. Feu_REI values -1 and 0 both show the first item.
    ''' Values outside -1 to 4 leave the combo text unchanged.
    ''' </summary>
    Private Sub Affichage_Onglet_Feu(ByVal i As Integer)

        Dim PlanConti = PlanCont(i - 1)

        Select Case PlanConti.Feu_REI
            Case -1, 0
                CbFeu.Text = CbFeu.Items.Item(0).ToString
            Case 1
                CbFeu.Text = CbFeu.Items.Item(1).ToString
            Case 2
                CbFeu.Text = CbFeu.Items.Item(2).ToString
            Case 3
                CbFeu.Text = CbFeu.Items.Item(3).ToString
            Case 4
                CbFeu.Text = CbFeu.Items.Item(4).ToString
        End Select

        ' The tile thickness is shown times 100 only when a fire rating is set, e.g. 0.04 → "4.0".
        ' With no rating the box shows "0".
        If PlanConti.Feu_REI >= 1 Then
            txtFeu_EpCarrelage.Text = (PlanConti.feu_EpCarrelage * 100).ToString("#0.0")
        Else
            txtFeu_EpCarrelage.Text = "0"
        End If

        PlanConti = Nothing

    End Sub

#End Region

#Region "Initialisation"

    ''' <summary>
    ''' Blanks the three cover boxes, unchecks X0 and every exposure class, and re-enables the
    ''' exposure group, giving a clean base before a span's flags are reapplied.
    ''' </summary>
    Private Sub Initialisation_Onglet_Environnement()

        'Onglet Durabilité
        TxtenrInf.Text = String.Empty
        TxtenrLat.Text = String.Empty
        TxtEnrSup.Text = String.Empty
        ChkbX0.Checked = False
        RbtnXc1.Checked = False
        RbtnXc2.Checked = False
        RbtnXc3.Checked = False
        RbtnXc4.Checked = False

        RbtnXd1.Checked = False
        RbtnXd2.Checked = False
        RbtnXd3.Checked = False

        RbtnXs1.Checked = False
        RbtnXs2.Checked = False
        RbtnXs3.Checked = False

        RbtnXf1.Checked = False
        RbtnXf2.Checked = False
        RbtnXf3.Checked = False
        RbtnXf4.Checked = False

        RbtnXa1.Checked = False
        RbtnXa2.Checked = False
        RbtnXa3.Checked = False
        GBExposition.Enabled = True

    End Sub

#End Region

#End Region


#Region "Facteurs d'influence"

    ''' <summary>
    ''' Forced mode for the stress coefficient n clears and disables RH, t0 and tinf and enables
    ''' txtnCont. Only the newly checked radio acts: the paired radio's handler also fires with
    ''' Checked False and does nothing, so the two handlers never undo each other.
    ''' </summary>
    Private Sub RbtnForcerN_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnForcerN.CheckedChanged
        If RbtnForcerN.Checked = True Then
            txtRHCont.Text = ""
            txtT0Cont.Text = ""
            txtRHCont.Enabled = False
            txtT0Cont.Enabled = False
            CbTinfCont.Enabled = False
            txtnCont.Enabled = True
            txtnCont.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Computed mode re-enables RH, t0 and tinf and clears and disables the forced n, the reverse
    ''' of RbtnForcerN_CheckedChanged_1.
    ''' </summary>
    Private Sub RbtnEq720Cont_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnEq720Cont.CheckedChanged
        If RbtnEq720Cont.Checked = True Then
            txtRHCont.Enabled = True
            txtT0Cont.Enabled = True
            CbTinfCont.Enabled = True
            txtRHCont.Focus()
            txtnCont.Text = ""
            txtnCont.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Same forced-versus-computed switch as for stress, applied to the deflection fields.
    ''' </summary>
    Private Sub RbtnNforcerFleche_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnNforcerFleche.CheckedChanged
        If RbtnNforcerFleche.Checked = True Then
            txtRHFl.Text = ""
            txtT0Fl.Text = ""
            txtRHFl.Enabled = False
            txtT0Fl.Enabled = False
            CbTinfFl.Enabled = False
            txtnFl.Enabled = True
            txtnFl.Focus()
        End If
    End Sub

    Private Sub RbtnEq720Fleche_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnEq720Fleche.CheckedChanged
        If RbtnEq720Fleche.Checked = True Then
            txtRHFl.Enabled = True
            txtT0Fl.Enabled = True
            CbTinfFl.Enabled = True
            txtRHFl.Focus()
            txtnFl.Text = ""
            txtnFl.Enabled = False
        End If
    End Sub




    ''' <summary>
    ''' Saves the span on screen with Lecture_Onglet_Durabilite before moving on. Its Result is not
    ''' checked, so the move happens either way. Past the last span the button hides and the label
    ''' stays put, e.g. with 3 spans, a click on span 3 saves it, gives 4 &gt; 3, hides the button
    ''' and exits with span 3 still shown.
    ''' </summary>
    Private Sub BtnPlusExpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPlusExpo.Click
        Dim NombreActuel = CInt(LblnbTrav.Text)
        Dim Result As Boolean = True
        Lecture_Onglet_Durabilite(NombreActuel, Result)
        NombreActuel += 1
        BtnMoinsExpo.Visible = True
        If NombreActuel > PlanCont.Count Then
            BtnPlusExpo.Visible = False
            Exit Sub
        End If
        LblnbTrav.Text = NombreActuel.ToString
        Affichage_Onglet_Durabilite(NombreActuel)
    End Sub

    ''' <summary>
    ''' Saves the current span and then steps back. Going below 1 clamps to 1, hides the minus
    ''' button and reloads span 1, e.g. span 1 → 0 → 1.
    ''' </summary>
    Private Sub BtnMoinsExpo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnMoinsExpo.Click
        Dim NombreActuel = CInt(LblnbTrav.Text)
        Dim Result As Boolean = True
        Lecture_Onglet_Durabilite(NombreActuel, Result)
        NombreActuel -= 1
        BtnPlusExpo.Visible = True
        If NombreActuel <= 0 Then
            NombreActuel = 1
            BtnMoinsExpo.Visible = False
        End If
        LblnbTrav.Text = NombreActuel.ToString
        Affichage_Onglet_Durabilite(NombreActuel)
    End Sub

    ''' <summary>
    ''' Custom cover and exposure classes are alternatives. Checking clears and disables the classes
    ''' and opens the cover boxes. Unchecking empties and locks the cover boxes and re-enables the
    ''' classes.
    ''' </summary>
    Private Sub ChkbEnrobage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkbEnrobage.CheckedChanged
        If ChkbEnrobage.Checked = True Then
            ChkbX0.Checked = False
            RbtnXc1.Checked = False
            RbtnXc2.Checked = False
            RbtnXc3.Checked = False
            RbtnXc4.Checked = False

            RbtnXd1.Checked = False
            RbtnXd2.Checked = False
            RbtnXd3.Checked = False

            RbtnXs1.Checked = False
            RbtnXs2.Checked = False
            RbtnXs3.Checked = False

            RbtnXf1.Checked = False
            RbtnXf2.Checked = False
            RbtnXf3.Checked = False
            RbtnXf4.Checked = False

            RbtnXa1.Checked = False
            RbtnXa2.Checked = False
            RbtnXa3.Checked = False

            GBExposition.Enabled = False
            TxtenrInf.Enabled = True
            TxtenrLat.Enabled = True
            TxtEnrSup.Enabled = True
            TxtenrInf.Focus()
        Else
            TxtenrInf.Text = String.Empty
            TxtenrLat.Text = String.Empty
            TxtEnrSup.Text = String.Empty
            TxtenrInf.Enabled = False
            TxtenrLat.Enabled = False
            TxtEnrSup.Enabled = False
            GBExposition.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' X0 excludes every other class, so checking it unchecks them all and disables their five
    ''' groups. Unchecking only re-enables the groups and does not restore earlier choices.
    ''' </summary>
    Private Sub ChkbX0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkbX0.CheckedChanged
        If ChkbX0.Checked = True Then
            RbtnXc1.Checked = False
            RbtnXc2.Checked = False
            RbtnXc3.Checked = False
            RbtnXc4.Checked = False

            RbtnXd1.Checked = False
            RbtnXd2.Checked = False
            RbtnXd3.Checked = False

            RbtnXs1.Checked = False
            RbtnXs2.Checked = False
            RbtnXs3.Checked = False

            RbtnXf1.Checked = False
            RbtnXf2.Checked = False
            RbtnXf3.Checked = False
            RbtnXf4.Checked = False

            RbtnXa1.Checked = False
            RbtnXa2.Checked = False
            RbtnXa3.Checked = False

            GbCarbo.Enabled = False
            GbChimique.Enabled = False
            GbChlorure.Enabled = False
            GbGel.Enabled = False
            GbMer.Enabled = False
        Else
            GbCarbo.Enabled = True
            GbChimique.Enabled = True
            GbChlorure.Enabled = True
            GbGel.Enabled = True
            GbMer.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Treats the registry key acroPDF.PDF under HKEY_CLASSES_ROOT as a sign that a PDF reader is
    ''' installed, and stops with a message when it is absent. The key is closed once tested.
    ''' </summary>
    Private Sub BtnCERIB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCERIB.Click
        Try
            Dim testFileReader As RegistryKey = My.Computer.Registry.ClassesRoot.OpenSubKey("acroPDF.PDF")
            If testFileReader Is Nothing Then
                MessageBox.Show("Impossible d'accèder à Acrobat Reader!" & System.Environment.NewLine & _
                                "Lecture Classes d'exposition CERIB abandonnée.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            testFileReader.Close()
            Dim p As String
            p = My.Application.Info.DirectoryPath
            Dim Path As New System.Diagnostics.ProcessStartInfo("AcroRd32.exe")
            Path.WindowStyle = ProcessWindowStyle.Normal
            ' The PDF is looked for in the application's own directory.
            Path.Arguments = p & "\Les Classes d'exposition CERIB FIB.pdf"
            ' Process.Start with a file path asks the shell to open it with its associated
            ' application. A missing file or association throws and is reported by the Catch
            ' below.
            System.Diagnostics.Process.Start(Path.Arguments)
        Catch ex As Exception
            ' The message includes the exception text and stack trace to help diagnose a failed
            ' open.
            Dim Message = "Impossible d'afficher le document du CERIB" & System.Environment.NewLine & _
                           "Vérifiez que le document se trouve bien dans le répertoire du logiciel!" & System.Environment.NewLine & _
                           "Exception: " & ex.Message & ex.StackTrace
            MessageBox.Show(Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Moves to the next span only if Lecture_Onglet_Feu sets Result True, so invalid input keeps
    ''' the user on the current span. Past the end it clamps to the last span, hides the button and
    ''' reloads it, e.g. with 2 spans: 2 → 3 → 2.
    ''' </summary>
    Private Sub BtnFeuTravSuivante_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFeuTravSuivante.Click
        Dim Result As Boolean = True
        Dim NombreActuel = CInt(lblFeuNumTrav.Text)
        Lecture_Onglet_Feu(NombreActuel, Result)
        If Result Then
            NombreActuel += 1
            BtnFeuTravPrécédente.Visible = True
            If NombreActuel > PlanCont.Count Then
                NombreActuel = PlanCont.Count
                BtnFeuTravSuivante.Visible = False
            End If
            lblFeuNumTrav.Text = NombreActuel.ToString
            Affichage_Onglet_Feu(NombreActuel)
        End If
    End Sub

    ''' <summary>
    ''' Like the next button but backward. Reaching 0 clamps to 1, hides the previous button and
    ''' reloads span 1.
    ''' </summary>
    Private Sub BtnFeuTravPrécédente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFeuTravPrécédente.Click
        Dim Result As Boolean = True
        Dim NombreActuel = CInt(lblFeuNumTrav.Text)
        Lecture_Onglet_Feu(NombreActuel, Result)
        If Result Then
            NombreActuel -= 1
            BtnFeuTravSuivante.Visible = True
            If NombreActuel = 0 Then
                NombreActuel = 1
                BtnFeuTravPrécédente.Visible = False
            End If
            lblFeuNumTrav.Text = NombreActuel.ToString
            Affichage_Onglet_Feu(NombreActuel)
        End If
    End Sub

    ''' <summary>
    ''' Applying fire settings to all spans hides navigation and returns to span 1. Unchecking shows
    ''' both buttons whatever span is on screen.
    ''' </summary>
    Private Sub ChkbFeuTtesTravees_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkbFeuTtesTravees.CheckedChanged
        If ChkbFeuTtesTravees.Checked = True Then
            BtnFeuTravSuivante.Visible = False
            BtnFeuTravPrécédente.Visible = False
            lblFeuNumTrav.Text = "1"
            Affichage_Onglet_Feu(1)
        Else
            BtnFeuTravSuivante.Visible = True
            BtnFeuTravPrécédente.Visible = True
        End If
    End Sub

#End Region


#Region "Gestion des clicks de l'utilisateur"

#Region "Click sur Boutton Aide"

    ''' <summary>
    ''' Each help button sets the shared Aff.FichierAide to its own topic number and then opens a
    ''' new modeless frmAide. Repeated clicks open further windows.
    ''' </summary>
    Private Sub BtnHlpEnv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHlpEnv.Click
        Dim frmSaisieEnv_help As New frmAide
        Aff.FichierAide = 7
        frmSaisieEnv_help.Show()
    End Sub

    Private Sub BtnHlpDecalageET_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHlpDecalageET.Click
        Dim frmSaisieEnv_help As New frmAide
        Aff.FichierAide = 4
        frmSaisieEnv_help.Show()
    End Sub

    Private Sub BtnHlpRedistribution_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHlpRedistribution.Click
        Dim frmSaisieEnv_help As New frmAide
        Aff.FichierAide = 8
        frmSaisieEnv_help.Show()
    End Sub

    Private Sub BtnHlpEcretage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHlpEcretage.Click
        Dim frmSaisieEnv_help As New frmAide
        Aff.FichierAide = 9
        frmSaisieEnv_help.Show()
    End Sub

    Private Sub BtnHlp15M0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHlp15M0.Click
        Dim frmSaisieEnv_help As New frmAide
        Aff.FichierAide = 10
        frmSaisieEnv_help.Show()
    End Sub

    Private Sub BtnHlpCoefn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHlpCoefnCont.Click
        Dim frmSaisieEnv_help As New frmAide
        Aff.FichierAide = 13
        frmSaisieEnv_help.Show()
    End Sub

    Private Sub BtnHlpCoefnFl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHlpCoefnFl.Click
        Dim frmSaisieEnv_help As New frmAide
        Aff.FichierAide = 14
        frmSaisieEnv_help.Show()
    End Sub

    Private Sub BtnHlpIncendieCarrelage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHlpIncendieCarrelage.Click
        Dim frmSaisieEnv_help As New frmAide
        Aff.FichierAide = 21
        frmSaisieEnv_help.Show()
    End Sub
    Private Sub BtnHlpIncendie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHlpIncendie.Click
        Dim frmSaisieEnv_help As New frmAide
        Aff.FichierAide = 22
        frmSaisieEnv_help.Show()
    End Sub

    Private Sub BtnHlpPorteur2sens_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHlpPorteur2sens.Click
        Dim frmSaisieEnv_help As New frmAide
        Aff.FichierAide = 24
        frmSaisieEnv_help.Show()

    End Sub

    Private Sub BtnHlpDegression_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHlpDegression.Click
        Dim frmSaisieEnv_help As New frmAide
        Aff.FichierAide = 27
        frmSaisieEnv_help.Show()
    End Sub

    Private Sub BtnHlpChkbCalculContraintePredalle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHlpChkbCalculContraintePredalle.Click
        Dim frmSaisieEnv_help As New frmAide
        Aff.FichierAide = 30
        frmSaisieEnv_help.Show()
    End Sub

    Private Sub BtnHlpFleche_Predal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHlpFleche_Predal.Click
        Dim frmSaisieEnv_help As New frmAide
        Aff.FichierAide = 31
        frmSaisieEnv_help.Show()
    End Sub

#End Region



#Region "Key_press"

    ''' <summary>
    ''' Each numeric box forwards its key presses to Gestion_Keypress with the same first flag True.
    ''' The second flag is True only for the RH, t0 and precast boxes.
    ''' </summary>
    Private Sub txtDelta_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDelta.KeyPress
        Gestion_Keypress(e, txtDelta, True, False)
    End Sub

    Private Sub txtNu_fl_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNu_fl.KeyPress
        Gestion_Keypress(e, txtNu_fl, True, False)

    End Sub

    Private Sub txtNu_eff_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNu_eff.KeyPress
        Gestion_Keypress(e, txtNu_eff, True, False)

    End Sub

    Private Sub txtnCont_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnCont.KeyPress
        Gestion_Keypress(e, txtnCont, True, False)
    End Sub
    Private Sub txtRHCont_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRHCont.KeyPress
        Gestion_Keypress(e, txtRHCont, True, True)

    End Sub
    Private Sub txtT0Cont_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT0Cont.KeyPress
        Gestion_Keypress(e, txtT0Cont, True, True)
    End Sub
    Private Sub txtnfl_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnFl.KeyPress
        Gestion_Keypress(e, txtnFl, True, False)
    End Sub
    Private Sub txtRHfl_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRHFl.KeyPress
        Gestion_Keypress(e, txtRHFl, True, True)
    End Sub
    Private Sub txtT0fl_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT0Fl.KeyPress
        Gestion_Keypress(e, txtT0Fl, True, True)
    End Sub

    Private Sub txtPrefa_t_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrefa_t.KeyPress
        Gestion_Keypress(e, txtPrefa_t, True, True)
    End Sub

    Private Sub txtenrInf_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtenrInf.KeyPress
        Gestion_Keypress(e, TxtenrInf, True, False)
    End Sub

    Private Sub txtenrLat_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtenrLat.KeyPress
        Gestion_Keypress(e, TxtenrLat, True, False)
    End Sub

    Private Sub txtEnrSup_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtEnrSup.KeyPress
        Gestion_Keypress(e, TxtEnrSup, True, False)
    End Sub

    Private Sub txtFeu_EpCarrelage_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFeu_EpCarrelage.KeyPress
        Gestion_Keypress(e, txtFeu_EpCarrelage, True, False)

    End Sub


#End Region


#End Region


End Class
