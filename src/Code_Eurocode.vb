' Builds the Eurocode 2 calculation note for a floor made of one or more spans held in
' General.PlanCont. It writes every section into the RTF writer and calls the section routines in
' report order. A loop first designs the bending reinforcement at ULS and checks SLS stresses, and
' repeats the whole pass when the SLS step sets Demande_ELU_reelle. Crack control, deflection,
' shear, supports, openings and fire follow, with extra prédalle sections when the first span is
' flagged Prefa. Section numbers after deflection come from the running counter Erreur, and the
' note ends with the collected warnings and bitmaps of the drawings.
Imports System.IO
Partial Module Code_Eurocode

    ''' <summary>
    ''' Mmax, Mmin, M, V, Ry, IMmin, EIf and Miso are only passed through to the section routines.
    ''' m1d, m2d, m3d, Mur, x1Max and ΔM are handed to the ULS design and then to the SLS, crack and
    ''' fire checks. verif is the pass/fail flag: when the ULS bending design or the shear design
    ''' leaves it False, the sub returns at once and the rest of the note is not written.
    ''' </summary>
    Public Sub Calcul_EC2_2_Appuis(ByVal Mmax(,,) As Double, ByVal Mmin(,,) As Double, ByVal EIf(,,) As Double, ByVal NbApp As Integer, _
                           ByVal Ry(,) As Double, ByVal M(,,) As Double, ByVal V(,,) As Double, ByVal IMmin(,) As Integer, ByVal Miso(,,) As Double, _
                           ByRef m1d(,,) As Double, ByRef m2d(,,) As Double, ByRef m3d(,,) As Double, ByRef Mur(,,,) As Double, ByRef x1Max(,) As Integer, _
                           ByRef ΔM(,) As Double, ByRef rtf As To_Rtf.RtfAnsiTextWriter, ByRef verif As Boolean)

        Dim i As Integer, ind_Travée As Integer
        ' nbLigne(k) and nLigneCol(k), for k = 1 to 4 (ELU, ELU_EQ, ELScar and ELSQP families),
        ' hold the first and last row of each combination family. They are only read by
        ' Calcul_Fleche.
        Dim nbLigne(4) As Integer
        Dim nbCol As Integer
        Dim nLigneCol(4) As Integer
        Dim nLig As Integer
        ' Val(0) carries the secondary spacing limit out of the Select Case below. An is only
        ' handed to Calcul_section_ELU_Fondamental.
        Dim Val(2) As Double
        Dim An(2) As Double
        ' i_bir and ELS_Fissu use Count as their upper bound, so they have one slot more than
        ' there are spans. Both are shared by the ULS and SLS routines, and ELS_Fissu is also
        ' passed to the deflection exemption check.
        Dim i_bir(General.PlanCont.Count) As Boolean

        ' Handed to both the ULS and the SLS routine. When it is True after Calcul_section_ELS,
        ' the Do loop redoes the whole bending pass.
        Dim Demande_ELU_reelle As Boolean = False
        Dim ELS_Fissu(3, General.PlanCont.Count, 4) As Double
        Dim Prefa As Boolean = False
        Dim sommaire As String = String.Empty
        Dim Erreur As Integer
        Dim verif_forfaitaire As Boolean
        ' One flag per span number 1 to Count, filled by Dispense_Calcul_Fleche. True leads to the
        ' text saying the slenderness limits are met and no explicit deflection is computed.
        Dim autorisation_de_calcul As Boolean()

        ' Each pass designs the bending steel and checks SLS stresses. The loop leaves through
        ' Exit Do unless the SLS check requests a new ULS pass, and leaves the sub if the ULS
        ' design fails.
        Do
            Dim relancer As Boolean = False
            verif_forfaitaire = True
            ' Recreated on every pass, so each span starts at False until Dispense_Calcul_Fleche
            ' sets it.
            autorisation_de_calcul = New Boolean(General.PlanCont.Count) {}

            ' These reinitialisation steps, followed by those of the materials and of each span's
            ' reinforcement, run at the start of every pass before any design routine. A repeated
            ' pass therefore starts from the same state as the first.
            Initialisation(i_bir, Mur, x1Max, ΔM)

            'Initialisation béton et acier (non éligible au calcul aux ELU) et des non devis / méthode
            '-----------------------------------------------------------------------------------------
            General.aci.Initialisation()
            General.bet.Initialisation()
            'Suppression des ferraillages existants
            '--------------------------------------
            For Each pl As Plancher In General.PlanCont
                pl.Init_Ferraillage()
            Next

            'Affichage des efforts
            '-----------------------------
            nbLigne(1) = 1

            ' The General.Aff counts act as cumulative last-row indices, and each family present
            ' starts one row after the previous family's end. Example: ELU = 3, ELU_EQ = 0, ELScar
            ' = 5 and ELSQP = 7 give rows 1–3 for ULS, 4–5 for ELScar and 6–7 for ELSQP, while
            ' family 2 keeps zeros.
            nLigneCol(1) = General.Aff.ELU
            nLig = General.Aff.ELU
            If General.Aff.ELU_EQ > 0 Then
                nbLigne(2) = nLig + 1
                nLigneCol(2) = General.Aff.ELU_EQ
                nLig = General.Aff.ELU_EQ
            End If

            If General.Aff.ELScar > 0 Then
                nbLigne(3) = nLig + 1
                nLigneCol(3) = General.Aff.ELScar
                nLig = General.Aff.ELScar
            End If

            If General.Aff.ELSQP > 0 Then
                nbLigne(4) = nLig + 1
                nLigneCol(4) = General.Aff.ELSQP
                nLig = General.Aff.ELSQP
            End If

            ' Section 2 header and modelling assumptions. The group is closed before the ULS
            ' routine receives the writer.
            rtf.WriteStartGroup()

            rtf.FontSize = 12
            rtf.NewLine()
            rtf.Bold = True
            rtf.Underline = True
            rtf.WriteString("2 - Détermination des armatures de flexion")
            rtf.Bold = False
            rtf.FontSize = 11

            rtf.NewLine()
            rtf.NewLine()

            rtf.WriteString("2 - 1  Calcul des sections d'acier")

            rtf.Underline = False
            rtf.FontSize = 9

            rtf.NewLine()
            rtf.NewLine()
            rtf.WriteString("Les calculs sont réalisés avec les modélisations suivantes:")
            rtf.NewLine()
            rtf.WriteString("  - Diagramme simplifié rectangulaire des contraintes de compression du béton suivant art. 3.1.7(3) - figure 3.5")
            rtf.NewLine()

            rtf.WriteString("  - Diagramme élasto-plastique parfait pour l'acier suivant art. 3.2.7(2) avec prise en compte éventuelle d'une branche" +
                             " supérieure inclinée suivant valeur  de la déformation de l'acier (voir tableau calcul ci-dessous).")

            ' The redistribution and support-moment clipping lines are written only for two or
            ' more spans.
            If General.PlanCont.Count > 1 Then
                rtf.NewLine()

                If Not General.Aff.Redistrib_limit Then
                    rtf.WriteString("  - Pas de redistribution limité des moments suivant art. 5.5.")
                    rtf.NewLine()
                Else
                    rtf.WriteString("  - Analyse linéaire avec redistribution limité des moments suivant art. 5.5: δ = " & General.Aff.δ.ToString("0.00"))
                    rtf.NewLine()
                End If
                If Not General.Aff.Ecretage_Moment Then
                    rtf.WriteString("  - Pas d'écrêtage des moments sur appui.")
                    rtf.NewLine()
                Else
                    rtf.WriteString("  - Ecrêtage des moments sur appui suivant conditions art. 5.3.2.2(4). Voir valeur ΔM dans tableau.")
                    rtf.NewLine()
                End If
            End If

            ' Détermination des espacements des aciers principaux et secondaires
            '-------------------------------------------------------------------
            If General.PlanCont(0).Type_Acier_Travée = 2 Then
                ' Spacing limits are computed only when the first span's Type_Acier_Travée is 2,
                ' but then for every span, in metres. Choix_Esp 1 gives main ≤ min(3H, 0.40) and
                ' secondary ≤ min(3.5H, 0.45). Choice 2 gives min(2H, 0.25) and min(3H, 0.40).
                ' Choice 3 keeps the span's own EspMax for both directions.
                For Each pl As Plancher In General.PlanCont
                    With pl
                        Select Case .Choix_Esp
                            Case 1
                                ' Example: H = 0.12 gives 3H = 0.36 < 0.40, so EspMax = 0.36, and
                                ' 3.5H = 0.42 < 0.45, so the secondary limit is 0.42.
                                If 3 * .H > 0.4 Then
                                    .EspMax = 0.4
                                Else
                                    .EspMax = 3 * .H
                                End If
                                If 3.5 * .H > 0.45 Then
                                    Val(0) = 0.45
                                Else
                                    Val(0) = 3.5 * .H
                                End If
                            Case 2
                                ' Example with H = 0.12: 2H = 0.24 stays under 0.25 and 3H = 0.36
                                ' stays under 0.40, so the limits are 0.24 and 0.36.
                                If 2 * .H > 0.25 Then
                                    .EspMax = 0.25
                                Else
                                    .EspMax = 2 * .H
                                End If
                                If 3 * .H > 0.4 Then
                                    Val(0) = 0.4
                                Else
                                    Val(0) = 3 * .H
                                End If
                            Case 3
                                Val(0) = .EspMax
                        End Select

                        ' Both bar directions take the span's Espmin as their minimum spacing.
                        .EspMaxPrincipal = .EspMax
                        .EspminPrincipal = .Espmin

                        .EspMaxSecondaire = Val(0)

                        .EspminSecondaire = .Espmin
                    End With
                Next

                ' Only the first span's limits are printed, converted from metres to centimetres,
                ' so 0.36 m prints as 36.0.
                rtf.WriteString("  - Espacement minimal pour acier principal = " & (General.PlanCont(0).EspminPrincipal * 100).ToString("#.0") & " cm" & _
                                " - Espacement Maximal pour acier principal = " & (General.PlanCont(0).EspMaxPrincipal * 100).ToString("#.0"))
                rtf.NewLine()

                rtf.WriteString("  - Espacement minimal pour acier secondaire = " & (General.PlanCont(0).EspminSecondaire * 100).ToString("#.0") & " cm" & _
                                " - Espacement Maximal pour acier secondaire = " & (General.PlanCont(0).EspMaxSecondaire * 100).ToString("#.0") & " cm.")
                rtf.NewLine()
            End If

            rtf.NewLine()
            rtf.WriteEndGroup()
            ' Designs the bending reinforcement at ULS. verif, Demande_ELU_reelle, ELS_Fissu,
            ' i_bir and the m1d–ΔM arrays passed here are the same objects the SLS and later
            ' checks receive.
            Calcul_section_ELU_Fondamental(Mmax, Mmin, M, V, An, IMmin, ELS_Fissu, Demande_ELU_reelle, verif, i_bir, m1d, m2d, m3d, Mur, x1Max, ΔM, rtf)

            ' A failed ULS design stops the note here, and none of the later sections are written.
            If Not verif Then Exit Sub

            '****************************************
            '2 - Vérifications à l'état limite de service
            '****************************************
            rtf.WriteStartGroup()

            rtf.FontSize = 12
            rtf.NewLine()
            rtf.Bold = True
            rtf.Underline = True
            rtf.WriteString("3 - Vérifications à l'Etat Limite de Service")
            rtf.Bold = False
            rtf.FontSize = 11

            rtf.NewLine()
            rtf.NewLine()

            rtf.WriteString("3 - 1  Limitation des contraintes")

            rtf.Underline = False
            rtf.NewLine()

            rtf.FontSize = 9

            rtf.NewLine()

            '*************************************************************************
            '3.1 - Limitation des contraintes de compression dans le béton (Art. 7.2(2))
            '*************************************************************************
            If General.Aff.ELScar = 0 Then
                ' With no characteristic SLS combination, the stress check is not run. The loop
                ' then ends after one pass, because only the Calcul_section_ELS branch can lead to
                ' Continue Do.
                rtf.WriteString("Aucune combinaison ELS Caractéristique n'a été renseignée - La verification de la limitation des contraintes n'est pas établie.")
                rtf.NewLine()
                rtf.NewLine()

                rtf.WriteEndGroup()

            Else

                rtf.WriteString("Vérification des contraintes de flexion sous combinaison ELS caractéristique")
                rtf.NewLine()

                ' Writes the concrete stress limit only for spans with an XD, XS or XF exposure
                ' flag. X0 and XC spans get no line.
                For i = 1 To General.PlanCont.Count
                    With General.PlanCont(i - 1)
                        If .XD1 Or .XD2 Or .XD3 Or .XS1 Then
                            rtf.WriteString(" - Travée n°" & i.ToString & ": σb ≤ 0,6.fck - Classe d'exposition XD")
                            rtf.NewLine()
                        ElseIf .XS2 Or .XS3 Then
                            rtf.WriteString(" - Travée n°" & i.ToString & ": σb ≤ 0,6.fck - Classe d'exposition XS")
                            rtf.NewLine()
                        ElseIf .XF1 Or .XF2 Or .XF3 Or .XF4 Then
                            rtf.WriteString(" - Travée n°" & i.ToString & ": σb ≤ 0,6.fck - Classe d'exposition XF")
                            rtf.NewLine()
                        End If
                    End With
                Next

                rtf.WriteString("- Toutes travées : σs ≤ 0,8.fyk")
                rtf.NewLine()

                rtf.WriteEndGroup()

                ' Checks SLS stresses. If it leaves Demande_ELU_reelle True, Continue Do restarts
                ' the pass from the reinitialisation at the top of the loop.
                Calcul_section_ELS(Mmax, Mmin, IMmin, V, ΔM, verif, i_bir, m1d, m2d, m3d, Mur, x1Max, ELS_Fissu, Demande_ELU_reelle, rtf)

                If Demande_ELU_reelle Then Continue Do
            End If

            ' Normal exit after a pass with no new ULS request.
            Exit Do
        Loop


        '***********************************************
        '3.2 - Limitation de l'ouverture des fissures
        '***********************************************

        rtf.WriteStartGroup()

        rtf.NewParagraph()

        rtf.FontSize = 12
        rtf.FontSize = 11
        rtf.Underline = True
        rtf.WriteString("3 - 2  Maitrise de la fissuration")
        rtf.Underline = False
        rtf.NewLine()

        rtf.WriteEndGroup()

        ' Crack control relies on the quasi-permanent combinations. Without them, only a notice is
        ' written.
        If General.Aff.ELSQP = 0 Then
            rtf.WriteStartGroup()

            rtf.FontSize = 9

            rtf.NewLine()

            rtf.WriteString("Aucune combinaison ELS quasi-permanente de charges n'a été renseignée - La verification de la fissuration n'est pas établie.")
            rtf.NewLine()
            rtf.NewLine()

            rtf.WriteEndGroup()
        Else
            ' From here, verif_forfaitaire records per span whether the simplified check settled
            ' cracking. False sends the span on to Fissuration_Calcul_Direct.
            verif_forfaitaire = False

            ' Counts spans that reach the simplified check on the XC2–XC4 path, starting at 1. It
            ' decides whether that path prints the method description.
            ind_Travée = 1

            For Each pl As Plancher In General.PlanCont
                ' The first span is skipped when its LappG is under 0.05, and the last when its
                ' LappD is under 0.05. With a single span, either test can skip it.
                If General.PlanCont.IndexOf(pl) = 0 And pl.LappG < 0.05 Then
                    Continue For
                ElseIf General.PlanCont.IndexOf(pl) = General.PlanCont.Count - 1 And pl.LappD < 0.05 Then
                    Continue For
                End If

                With pl

                    ' X0 and XC1 spans get no crack calculation, only a statement of the 0.40 mm
                    ' limit.
                    If .X0 Or .XC1 Then

                        rtf.WriteStartGroup()

                        rtf.FontSize = 12
                        rtf.FontSize = 9

                        'Détermination de la famille de fissuration
                        '------------------------------------------
                        If .X0 Then
                            sommaire = "X0"
                        Else
                            sommaire = "XC1"
                        End If
                        ' The previous span is reached through IndexOf(pl) - 1. A span that
                        ' follows another X0/XC1 span only refers back to it; all others get the
                        ' full text.
                        If General.PlanCont.IndexOf(pl) >= 1 Then
                            If General.PlanCont.Item(General.PlanCont.IndexOf(pl) - 1).X0 Or _
                               General.PlanCont.Item(General.PlanCont.IndexOf(pl) - 1).XC1 Then
                                rtf.WriteString("Travée n°" & (General.PlanCont.IndexOf(pl) + 1).ToString & ": idem que travée précédente.")
                                rtf.NewLine()
                            Else
                                rtf.WriteString("Travée n°" & (General.PlanCont.IndexOf(pl) + 1).ToString & ":")
                                rtf.NewLine()
                                rtf.WriteString("Travée classée " & sommaire & " - pas de calcul de fissuration demandé, les dispositions constructives suffisent à assurer la maitrise de la fissuration.")
                                rtf.NewLine()
                                rtf.WriteString("Limite de la fissuration Wmax = 0,40 mm.")
                                rtf.NewLine()
                            End If
                        Else
                            rtf.WriteString("Travée n°" & (General.PlanCont.IndexOf(pl) + 1).ToString & ":")
                            rtf.NewLine()
                            rtf.WriteString("Travée classée " & sommaire & " - pas de calcul de fissuration demandé, les dispositions constructives suffisent à assurer la maitrise de la fissuration.")
                            rtf.NewLine()
                            rtf.WriteString("Limite de la fissuration Wmax = 0,40 mm.")
                            rtf.NewLine()
                        End If

                        rtf.WriteEndGroup()

                    ' XC2–XC4: one load in pl.Chge with Nature 2 or 3 is enough to accept the span
                    ' with a 0.30 mm limit and no calculation. Exit For keeps the text to a single
                    ' occurrence per span.
                    ElseIf .XC2 Or .XC3 Or .XC4 Then 'Cf. Art. 7.2 (5) de l'EN1992-1-1
                        ' Reset for each span, so a previous span's outcome cannot skip this
                        ' span's calculation.
                        verif_forfaitaire = False
                        For Each c As Charge In pl.Chge
                            If c.Nature = 2 Or c.Nature = 3 Then
                                rtf.WriteStartGroup()

                                rtf.FontSize = 12
                                rtf.FontSize = 9

                                'Détermination de la famille de fissuration
                                '------------------------------------------
                                If .XC2 Then
                                    sommaire = "XC2"
                                ElseIf .XC3 Then
                                    sommaire = "XC3"
                                Else
                                    sommaire = "XC4"
                                End If

                                rtf.WriteString("Travée n°" & (General.PlanCont.IndexOf(pl) + 1).ToString & ":")
                                rtf.NewLine()
                                rtf.WriteString("Travée classée " & sommaire & " - pas de calcul de fissuration demandé car les charges d'exploitation " & _
                                                "appartiennent à la catégorie A à D. Suivant l'Annexe Nationale, les dispositions constructives " & _
                                                "suffisent à assurer la maitrise de la fissuration.")
                                rtf.NewLine()
                                rtf.WriteString("Limite de la fissuration Wmax = 0,30 mm.")

                                rtf.NewLine()
                                rtf.WriteEndGroup()

                                verif_forfaitaire = True

                                Exit For

                            End If
                        Next

                        ' No qualifying load was found, so the span goes through the simplified
                        ' check and, if that is not conclusive, the direct crack-width
                        ' calculation.
                        If Not verif_forfaitaire Then

                            rtf.WriteStartGroup()

                            rtf.FontSize = 9

                            rtf.NewLine()

                            rtf.WriteString("Travée n°" & (General.PlanCont.IndexOf(pl) + 1).ToString & ":")
                            rtf.NewLine()
                            rtf.WriteEndGroup()
                            'Condition spécifique aux prédalles
                            '----------------------------------
                            Prefa = False
                            ' Prefa is cleared before each span and only a prédalle span's
                            ' Fissuration_Predalle call receives it. On this path, its value
                            ' afterwards only decides whether the method description is printed.
                            If pl.Prefa Then
                                Fissuration_Predalle(pl, Mmax, Mmin, m1d, m2d, m3d, rtf, Prefa)
                            End If
                            rtf.WriteStartGroup()
                            'Calcul de la fissuration suivant art. 7.3.2(2)
                            '----------------------------------------------
                            If ind_Travée = 1 And Not Prefa Then
                                ' The three-line method description is written only while
                                ' ind_Travée is 1 and not after a conclusive prédalle check.
                                rtf.WriteString("Détermination de la fissuration par application du schéma suivant:")
                                rtf.NewLine()
                                rtf.WriteString("1 - Vérification de la section minimale d'armature - Application de l'article 7.3.2")
                                rtf.NewLine()
                                rtf.WriteString("2 - Vérification de l'ouverture des fissures soit sans calcul direct soit avec calcul direct")
                                rtf.NewLine()
                            End If
                            rtf.WriteEndGroup()
                            ' Receives ind_Travée and the 1-based span number. If it leaves
                            ' verif_forfaitaire False, the direct calculation of art. 7.3.4
                            ' follows.
                            Fissuration_verification_forfaitaire(ind_Travée, General.PlanCont.IndexOf(pl) + 1, rtf, verif, verif_forfaitaire)

                            If Not verif_forfaitaire Then
                                rtf.WriteStartGroup()

                                rtf.NewParagraph()

                                rtf.FontSize = 12
                                rtf.FontSize = 9

                                rtf.NewLine()
                                rtf.WriteString("La méthode forfaitaire de maitrise de l'ouverture des fissures n'étant pas concluante, " & _
                                                "il est procédé au calcul direct " & _
                                                "de l'ouverture des fissures suivant Art. 7.3.4")

                                rtf.NewLine()
                                rtf.NewLine()

                                rtf.WriteEndGroup()

                                Fissuration_Calcul_Direct(General.PlanCont.IndexOf(pl) + 1, Mmax, Mmin, m1d, m2d, m3d, rtf, verif, verif_forfaitaire)
                            End If

                            ' Advanced only on this path. The XD/XS branch below passes the
                            ' current value without advancing it.
                            ind_Travée += 1
                        End If

                    ' XD and XS spans always enter the crack checks. Unlike the XC path, a
                    ' prédalle span whose Fissuration_Predalle call leaves Prefa True skips both
                    ' the simplified and the direct check.
                    ElseIf .XD1 Or .XD2 Or .XD3 Or .XS1 Or .XS2 Or .XS3 Then

                        Prefa = False
                        If pl.Prefa Then
                            Fissuration_Predalle(pl, Mmax, Mmin, m1d, m2d, m3d, rtf, Prefa)
                        End If

                        ' On this path, the method description is repeated for every span that
                        ' reaches it.
                        If Not Prefa Then
                            rtf.WriteStartGroup()

                            rtf.FontSize = 9

                            rtf.NewLine()

                            rtf.WriteString("Détermination de la fissuration par application du schéma suivant:")
                            rtf.NewLine()
                            rtf.WriteString("1 - Vérification de la section minimale d'armature - Application de l'article 7.3.2")
                            rtf.NewLine()
                            rtf.WriteString("2 - Vérification de l'ouverture des fissures soit sans calcul direct soit avec calcul direct")
                            rtf.NewLine()

                            rtf.WriteEndGroup()

                            ' Same two-stage sequence as the XC path: the simplified check first,
                            ' then the direct calculation only when verif_forfaitaire comes back
                            ' False.
                            Fissuration_verification_forfaitaire(ind_Travée, General.PlanCont.IndexOf(pl) + 1, rtf, verif, verif_forfaitaire)

                            If Not verif_forfaitaire Then
                                rtf.WriteStartGroup()

                                rtf.NewParagraph()

                                rtf.FontSize = 12
                                rtf.FontSize = 9

                                rtf.NewLine()
                                rtf.WriteString("La méthode forfaitaire de maitrise de l'ouverture des fissures n'étant pas concluante, " & _
                                                "il est procédé au calcul direct " & _
                                                "de l'ouverture des fissures suivant Art. 7.3.4")

                                rtf.NewLine()
                                rtf.NewLine()

                                rtf.WriteEndGroup()

                                Fissuration_Calcul_Direct(General.PlanCont.IndexOf(pl) + 1, Mmax, Mmin, m1d, m2d, m3d, rtf, verif, verif_forfaitaire)
                            End If

                        End If

                    End If

                End With
            Next

        End If

        '*********************************
        '3.3 - Limitation des déformations
        '*********************************

        rtf.WriteStartGroup()

        rtf.NewLine()

        ' Détermination si besoin de calcul
        '----------------------------------
        rtf.FontSize = 12
        rtf.FontSize = 11
        rtf.Underline = True
        rtf.WriteString("3 - 3  Détermination des flèches")
        rtf.Underline = False


        rtf.NewLine()
        rtf.FontSize = 9
        ' The first span's Prefa flag selects the deflection method for the whole floor.
        If General.PlanCont(0).Prefa Then       'Cas des prédalles
            rtf.WriteString("Le calcul des flèches est réalisé suivant les dispositions de §3.5.1 du CPT. Les limites de flèches sont tirées du §3.5.3 du CPT.")
            rtf.NewLine()

            rtf.WriteEndGroup()

            Fleche_Predalle(Mmin, rtf)
        Else
            rtf.WriteString("Détermination des conditions limites de flèches par le calcul des élancements suivant les dispositions de l'EN1992-1-1 §7.4.2")
            rtf.NewLine()

            rtf.WriteEndGroup()
            'Calcul des fleches
            Dispense_Calcul_Fleche(1, autorisation_de_calcul, rtf, ELS_Fissu)

            ' autorisation_de_calcul, filled by the Dispense_Calcul_Fleche call just above, is
            ' read with the 1-based span number i, so slot 0 is never read here.
            For i = 1 To General.PlanCont.Count
                rtf.WriteStartGroup()

                rtf.FontSize = 12
                rtf.FontSize = 9

                rtf.NewLine()
                ' A span that fails the slenderness test gets the explicit calculation when
                ' quasi-permanent combinations exist. Otherwise, a warning is queued for the final
                ' warnings section.
                If Not autorisation_de_calcul(i) Then
                    If General.Aff.ELSQP = 0 Then
                        sommaire = "Flèche: vérification sur rapport géométrique (EN1992-1-1 Art. 7.4.2) non satisfaisante et calcul de flèche non effectué."
                        General.Aff.msg_Avertiss.Add(sommaire)
                        rtf.WriteString("Aucune combinaison ELS quasi-permanente de charges n'a été renseignée - La vérification de la flèche n'est pas établie.")
                        rtf.NewLine()
                        rtf.NewLine()

                        rtf.WriteEndGroup()
                    Else
                        rtf.WriteString("Les élancements dépassent les limites autorisées par l'Eurocode, le calcul explicite des flèches est exigé.")
                        rtf.NewLine()
                        rtf.WriteString("Le calcul est réalisé suivant les dispositions de l'EN1992-1-1 §7.4.3")
                        rtf.NewLine()

                        rtf.WriteEndGroup()

                        ' Receives 4 together with nbLigne and nLigneCol, whose slot 4 holds the
                        ' ELSQP row range built at the top of the loop.
                        Calcul_Fleche(4, nbLigne, nLigneCol, M, EIf, rtf)
                    End If
                Else
                    rtf.WriteString("Travée n°" & i.ToString & " : les élancements ne dépassent pas les limites autorisées par l'Eurocode, " & _
                                    "les conditions de flèche sont vérifiées.")
                    rtf.NewLine()
                    rtf.WriteEndGroup()
                End If
            Next

        End If
        'Monolithisme des prédalles
        '--------------------------
        Erreur = 4
        ' Erreur is the running section number. It starts at 4 and becomes 5 when the prédalle
        ' monolithism section takes number 4, so the shear heading reads 4 without prédalles and 5
        ' with them.
        If General.PlanCont(0).Prefa Then
            rtf.WriteStartGroup()
            rtf.FontSize = 12
            rtf.NewLine()
            rtf.Underline = True
            rtf.Bold = True
            rtf.WriteString("4 - Vérification du monolithisme du plancher")
            rtf.Underline = False
            rtf.Bold = False
            rtf.NewLine()
            rtf.FontSize = 9
            rtf.WriteString("Vérification du monolithisme du plancher suivant les dispositions de §2.3.2 du CPT")
            rtf.NewLine()
            rtf.WriteEndGroup()

            ' Receives the counter, which is then set to 5 whatever the call did with it.
            Monolithisme_Prefa(Erreur, rtf)
            Erreur = 5
        End If


        '*******************************************************************************************
        '4 - Vérification du plancher vis à vis de l'Effort Tranchant et dimensionnement des aciers
        '*******************************************************************************************
        rtf.WriteStartGroup()

        rtf.FontSize = 12
        rtf.NewLine()
        rtf.Bold = True
        rtf.Underline = True
        ' Both the section number and sub-section 1 are built from Erreur.
        rtf.WriteString(Erreur.ToString & " - Dimensionnement de la section de béton et des armatures à l'Effort Tranchant")
        rtf.Bold = False
        rtf.FontSize = 11

        rtf.NewLine()
        rtf.NewLine()

        rtf.WriteString(Erreur.ToString & " - 1  Clauses générales")

        rtf.Underline = False
        rtf.NewLine()
        rtf.NewLine()

        rtf.FontSize = 9

        rtf.WriteString("Hypothèses générales prises pour le calcul de l'ensemble des travées:")
        rtf.NewLine()
        rtf.WriteString("  ■ Angle Θ de la bielle béton comprimé: 45° soit Cot(Θ)= 1")
        rtf.NewLine()
        rtf.WriteString("  ■ Angle α des armatures d'effort tranchant (si existe): 90° soit Cot(α)= 0")
        rtf.NewLine()

        rtf.WriteString("  ■ [EC2, 6.2.3(5)] - Décalage de l'Effort Tranchant: ")
        If General.Aff.Decalage_ET Then
            rtf.WriteString("Pris en compte")
            rtf.NewLine()
        Else
            rtf.WriteString("Non appliqué")
            rtf.NewLine()
        End If

        rtf.WriteString("  ■ Minoration pour les charges appliquées près de l'appui pour le calcul de l'Effort Tranchant suivant conditions de l'article " & _
                        " 6.2.1(8) de l'EN1992-1-1:  ")
        If General.Aff.MinorationQ_ET Then
            rtf.WriteString("Non appliqué")
            rtf.NewLine()
        Else
            rtf.WriteString("Non appliqué")
            rtf.NewLine()
        End If

        rtf.WriteString("  ■ Espacement 1ier cadre: St/2")
        rtf.NewLine()

        rtf.WriteString("  ■ Ø Maxi de l'armature d'effort tranchant =  Ø de l'armature longitudinale")
        rtf.NewLine()

        rtf.WriteEndGroup()

        ' Shear design. A False verif on return stops the note before the supports, openings and
        ' fire sections.
        Effort_Tranchant_Plancher(Erreur, verif, rtf)

        If Not verif Then Exit Sub

        ' Each later heading adds one to Erreur as it is written, keeping the numbering
        ' consecutive whether or not the prédalle sections appear.
        Erreur += 1

        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.Bold = True
        rtf.Underline = True
        rtf.WriteString(Erreur.ToString & " - Vérification des appuis")
        rtf.Bold = False
        rtf.Underline = False

        rtf.FontSize = 9
        rtf.NewLine()

        rtf.WriteString("Seuls les appuis perpendiculaires au sens directionnel du plancher sont vérifiés.")

        rtf.WriteEndGroup()

        verification_appui(NbApp, Ry, M, V, rtf)

        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.Bold = True
        rtf.Underline = True
        Erreur += 1
        rtf.WriteString(Erreur.ToString & " - Vérification des trémies")
        rtf.Bold = False
        rtf.Underline = False

        rtf.FontSize = 9
        rtf.NewLine()

        'Calcul du nombre de trémie
        '--------------------------
        i = 0
        ' Counts openings over all spans. Only a zero total skips the opening routines.
        For Each pl As Plancher In General.PlanCont
            With pl
                i += ._Tremie.Count
            End With
        Next
        If i = 0 Then
            rtf.NewLine()
            rtf.WriteString("Aucune trémie")
            rtf.NewLine()

            rtf.WriteEndGroup()

        Else
            ' The header group is closed before the routine chosen by the first span's Prefa
            ' writes the opening checks.
            rtf.WriteEndGroup()
            Select Case General.PlanCont(0).Prefa
                Case False
                    Calcul_Tremie_DallePleine(rtf)
                Case True
                    Calcul_Tremie_Predalle(rtf)
            End Select

        End If

        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.Bold = True
        Erreur += 1
        rtf.Underline = True
        rtf.WriteString(Erreur.ToString & " - Résistance au feu")
        rtf.Bold = False
        rtf.Underline = False

        rtf.FontSize = 9
        rtf.NewLine()

        rtf.NewLine()

        rtf.WriteEndGroup()

        ' Mur from the bending design is passed again, together with Miso, to the fire resistance
        ' check.
        Calcul_au_Feu(Miso, Mur, rtf)

        '****************************************************
        ' 4 - Vérification dans le cas d'une dalle à prédalle
        '****************************************************

        If General.PlanCont(0).Prefa Then

            ' Temporary-phase checks are written only for prédalle floors. All five share one
            ' section number, with sub-numbers 1 to 5.
            rtf.WriteStartGroup()
            rtf.NewParagraph()
            rtf.FontSize = 12
            rtf.Bold = True
            rtf.Underline = True
            Erreur += 1
            rtf.WriteString(Erreur.ToString & " - Vérification phases provisoires")
            rtf.Bold = False

            rtf.FontSize = 11
            rtf.NewLine()

            rtf.NewLine()

            rtf.WriteString(Erreur.ToString & " - 1   Vérification des dimensions des repos sur appuis")
            rtf.Underline = False
            rtf.NewLine()

            rtf.WriteEndGroup()

            Verification_Repos_Appui_Predalle(rtf)

            rtf.WriteStartGroup()
            rtf.NewParagraph()

            rtf.FontSize = 12
            rtf.FontSize = 11
            rtf.Underline = True

            rtf.WriteString(Erreur.ToString & " - 2   Vérification du critère de sécurité")
            rtf.Underline = False
            rtf.NewLine()
            rtf.WriteString(" Vérification établie suivant les conditions de l'article 4.2.1 du CPT.")
            rtf.NewLine()
            rtf.WriteEndGroup()

            Verification_etaiement(rtf)

            rtf.WriteStartGroup()
            rtf.NewParagraph()

            rtf.FontSize = 12
            rtf.FontSize = 11
            rtf.Underline = True

            rtf.WriteString(Erreur.ToString & " - 3   Vérification du critère d'intégrité")
            rtf.Underline = False
            rtf.NewLine()
            rtf.WriteString(" Vérification établie suivant les conditions de l'article 4.2.2 du CPT.")
            rtf.NewLine()
            rtf.WriteEndGroup()

            Verification_integrite(rtf)

            rtf.WriteStartGroup()
            rtf.NewParagraph()

            rtf.FontSize = 12
            rtf.FontSize = 11
            rtf.Underline = True

            rtf.WriteString(Erreur.ToString & " - 4   Vérification du critère de déformation")
            rtf.Underline = False
            rtf.NewLine()
            rtf.WriteString(" Vérification établie suivant les conditions de l'article 4.2.3 du CPT.")
            rtf.NewLine()
            rtf.WriteEndGroup()

            Verification_Deformation(rtf)

            rtf.WriteStartGroup()
            rtf.NewParagraph()

            rtf.FontSize = 12
            rtf.FontSize = 11
            rtf.Underline = True

            rtf.WriteString(Erreur.ToString & " - 5   Vérification manutention par boucle")
            rtf.Underline = False
            rtf.NewLine()
            rtf.WriteString("4 boucles de levage par prédalle en acier de classe B235C et de diamètre minimal 10 mm.")
            rtf.NewLine()
            rtf.WriteString("Répartition de l'effort de levage sur 3 appuis: prédalle souple de moins de 8 cm")
            rtf.NewLine()
            rtf.WriteString("Angle d'élingage inférieur à 60°.")
            rtf.NewLine()
            rtf.WriteEndGroup()


            Manutention_boucle(rtf)

        End If

        ' Runs after all checks and before Metre, and only for prédalle floors.
        If General.PlanCont(0).Prefa Then Armatures_complementaires_predalles()

        '****************************
        'Mesrage du coffrage et ferrailage
        '****************************
        Metre()


        '************
        ' Avertissement
        '**************
        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.Bold = True
        Erreur += 1
        rtf.Underline = True
        rtf.WriteString(Erreur.ToString & " - Avertissements")
        rtf.Bold = False
        rtf.Underline = False

        rtf.FontSize = 9
        rtf.NewLine()

        rtf.NewLine()
        ' Lists every message in General.Aff.msg_Avertiss in insertion order, including any
        ' deflection warning added above.
        If General.Aff.msg_Avertiss.Count > 0 Then
            For k As Integer = 0 To General.Aff.msg_Avertiss.Count - 1

                rtf.WriteString(General.Aff.msg_Avertiss.Item(k).ToString)
                rtf.NewLine()
            Next
        Else
            rtf.WriteString("Aucun avertissement.")
            rtf.NewLine()
        End If

        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.Bold = True
        Erreur += 1
        rtf.Underline = True
        rtf.WriteString(Erreur.ToString & " - Plans")
        rtf.Bold = False
        rtf.Underline = False

        rtf.FontSize = 9
        rtf.NewLine()

        rtf.NewLine()
        rtf.WriteString("Vous trouverez ci-après les plans d'exécution des ouvrages établis suivant la note de calcul.")
        rtf.NewLine()
        rtf.WriteString("Attention: ces plans ne sont pas à l'échelle. Ils servent simplement à illustrer la note de calcul.")
        rtf.NewLine()
        rtf.WriteString("Les plans à l'échelle doivent être tirés directement depuis le logiciel via la commande imprimer.")

        rtf.NewLine()
        rtf.NewLine()

        rtf.WriteString("Le dossier de plans se compose de:")
        rtf.NewLine()
        rtf.NewLine()
        ' The listed drawings depend on the first span's Prefa flag, as do the bitmaps generated
        ' below.
        If General.PlanCont(0).Prefa Then
            rtf.WriteString("   → Plan de calepinage des prédalles.")
            rtf.NewLine()
            rtf.NewLine()
            rtf.WriteString("   → Plan des prédalles.")
            rtf.NewLine()
            rtf.NewLine()
            rtf.WriteString("   → Plan ferraillage inférieur sur prédalles")
            rtf.NewLine()
            rtf.NewLine()
            rtf.WriteString("   → Plan ferraillage supérieur sur prédalles")
            rtf.NewLine()
        Else
            rtf.WriteString("   → Plan Ferraillage - Armatures basses")
            rtf.NewLine()
            rtf.NewLine()
            rtf.WriteString("   → Plan Ferraillage - Armatures hautes")
            rtf.NewLine()
            rtf.NewLine()
        End If

        rtf.WriteEndGroup()

        'Dessin des plans
        '----------------

        rtf.WriteStartGroup()

        ' Declared outside the Try, so Finally can dispose whichever graphics or bitmap object is
        ' still referenced when drawing stops.
        Dim newBmp As Drawing.Image = Nothing
        Dim g As Drawing.Graphics = Nothing
        Try        'Au cas ou le chargement de l'image pose problème

            If General.PlanCont(0).Prefa Then 'Cas des prédalles
                ' Each drawing repeats the same steps: take the Test1250_890 resource, draw at
                ' 1250 × 890, save to test1.bmp in the current directory, dispose the Graphics,
                ' rotate 90° and insert into the RTF.
                newBmp = My.Resources.Test1250_890
                g = Graphics.FromImage(newBmp)

                'Calepinage des prédalles
                Affichage_Coffrage_Ferraillage.Affichage_Dalle_Pleine(g, 2, 3, 1250, 890)
                newBmp.Save(IO.Path.Combine(Directory.GetCurrentDirectory, "test1.bmp"))

                g.Dispose()
                newBmp.RotateFlip(Drawing.RotateFlipType.Rotate90FlipNone)
                rtf.InsertImage(newBmp)

                newBmp.Dispose()

                'Coffrage des prédalles
                For i = 1 To General.PlanCont.Count
                    ' For each span, NumPr walks model numbers 1, 2, 3 and so on. Every prédalle j
                    ' whose Prefa_modele equals NumPr is named i·10 + j, and the first match's j
                    ' becomes NumModel, the one drawn. Example: span 2 with models {1, 2, 1} draws
                    ' "n°21 - 23" with model 1, then "n°22" with model 2, and stops at NumPr = 3.
                    Dim NumModel As Integer = 0
                    Dim NumPr As Integer = 1
                    Do
                        Dim nomPrédalle = String.Empty

                        With General.PlanCont(i - 1)
                            For j As Integer = 1 To .Prefa_nb
                                If .Prefa_modele(j - 1) = NumPr Then
                                    If nomPrédalle = String.Empty Then
                                        nomPrédalle = "Prédalle(s) n°" & (i * 10 + j).ToString("#")
                                        NumModel = j
                                    Else
                                        nomPrédalle = nomPrédalle & " - " & (i * 10 + j).ToString("#")
                                    End If
                                End If

                            Next

                        End With

                        ' No prédalle of this span uses this model number, which ends the drawings
                        ' for the span. A gap in the numbering therefore ends it early.
                        If NumModel = 0 Then
                            Exit Do
                        End If

                        newBmp = My.Resources.Test1250_890
                        g = Graphics.FromImage(newBmp)
                        Affichage_Coffrage_Ferraillage.Predalle(g, 2, 1250, 890, i, NumModel, nomPrédalle)
                        newBmp.Save(IO.Path.Combine(Directory.GetCurrentDirectory, "test1.bmp"))

                        g.Dispose()
                        newBmp.RotateFlip(Drawing.RotateFlipType.Rotate90FlipNone)
                        rtf.InsertImage(newBmp)

                        newBmp.Dispose()

                        NumPr += 1
                        ' Reset so the next model number is drawn only if a match sets it again.
                        NumModel = 0
                    Loop
                Next
            End If

            'Coffrage de la dalle
            '--------------------
            newBmp = My.Resources.Test1250_890
            ' The third argument of Affichage_Dalle_Pleine picks the drawing under the headings
            ' here. The formwork uses 5 or 1 depending on Prefa, the prédalle layout above uses 3,
            ' and the bottom reinforcement below uses 2.
            g = Graphics.FromImage(newBmp)

            If General.PlanCont(0).Prefa Then
                Affichage_Coffrage_Ferraillage.Affichage_Dalle_Pleine(g, 2, 5, 1250, 890)
            Else
                Affichage_Coffrage_Ferraillage.Affichage_Dalle_Pleine(g, 2, 1, 1250, 890)
            End If
            newBmp.Save(IO.Path.Combine(Directory.GetCurrentDirectory, "test1.bmp"))

            g.Dispose()
            newBmp.RotateFlip(Drawing.RotateFlipType.Rotate90FlipNone)
            rtf.InsertImage(newBmp)

            newBmp.Dispose()

            'Ferraillage inférieur
            '---------------------
            newBmp = My.Resources.Test1250_890
            g = Graphics.FromImage(newBmp)
            Affichage_Coffrage_Ferraillage.Affichage_Dalle_Pleine(g, 2, 2, 1250, 890)
            newBmp.Save(IO.Path.Combine(Directory.GetCurrentDirectory, "test1.bmp"))

            g.Dispose()
            newBmp.RotateFlip(Drawing.RotateFlipType.Rotate90FlipNone)

            rtf.InsertImage(newBmp)

            ' test1.bmp is deleted only after the last drawing. The last bitmap and graphics are
            ' not disposed here, so Finally releases them.
            My.Computer.FileSystem.DeleteFile(Directory.GetCurrentDirectory & "\test1.bmp")

        Catch ex As Exception
            ' Any failure while loading or drawing is reported in a message box, and the note
            ' carries on without the remaining images.
            sommaire = "Le logiciel n'a pas pu charger l'image correspondante." & Environment.NewLine & _
                "Erreur: " & ex.Message & ex.StackTrace & Environment.NewLine & "Note de calcul sans image"
            MessageBox.Show(sommaire, _
                            "Plancher BA EC2", _
                            MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Warning)

        Finally
            ' Runs on both the normal and the failing path and releases the objects still
            ' referenced.
            If g IsNot Nothing Then g.Dispose()
            If newBmp IsNot Nothing Then newBmp.Dispose()
        End Try

        ' Closes the drawings group opened before the Try, whether or not an image failed.
        rtf.WriteEndGroup()


    End Sub

End Module
