' Writes chapters 3 to 10 of an RTF calculation report for a slab: bending, serviceability, shear,
' supports, openings, fire, warnings and plans. It reads the shared PlanCont list and General.Aff
' settings, and hands each calculation to another routine while adding headings and fixed
' explanatory text around it. Each block of text sits in its own WriteStartGroup/WriteEndGroup
' pair, so font and style changes stay inside that block. The ByRef verif flag is passed to the
' ELU bending and shear routines, and the report stops early if either one leaves it False. When
' steel type 2 is selected, spacing limits are written onto every Plancher before the bending
' routine is called.
Option Strict Off
Option Explicit On
Imports To_Rtf.Words
Partial Module Code_Eurocode

    ''' <summary>
    ''' Runs in strict chapter order. verif is an in/out flag: callers see False when the bending or
    ''' shear step rejected the design, and in that case no later chapter is written.
    ''' </summary>
    Public Sub calcul_EC2_4_Appuis(ByRef rtf As To_Rtf.RtfAnsiTextWriter, ByRef verif As Boolean)

        ' Only used as the constant True in the Prefa Select Case further down.
        Dim Renf_Appui_Suff_X As Boolean = True
        Dim i As Integer
        Dim Renf_Appui_Long_inf(4) As Integer
        Dim Renf_Appui_Long_sup(4) As Integer
        Dim chap As Integer
        Dim nom_pb_section As String = String.Empty

        ' Chapter 3 heading and modelling assumptions. The group keeps the 12/10/9 point sizes and
        ' bold/underline settings local to this block.
        rtf.WriteStartGroup()
        rtf.FontSize = 12
        rtf.NewLine()

        rtf.Bold = True
        rtf.Underline = True
        rtf.WriteString("3 - Détermination des armatures de flexion")
        rtf.Bold = False
        rtf.FontSize = 10
        rtf.NewLine()
        rtf.NewLine()
        rtf.WriteString("3 - 1  Calcul des sections d'acier")
        rtf.Underline = False
        rtf.FontSize = 9
        rtf.NewLine()
        rtf.NewLine()
        rtf.WriteString("Les calculs sont réalisés avec les modélisations suivantes:")
        rtf.NewLine()
        rtf.WriteString("  - Diagramme simplifié rectangulaire des contraintes de compression du béton suivant art. 3.1.7(3) - figure 3.5")
        rtf.NewLine()
        rtf.WriteString("  - Diagramme élasto-plastique parfait pour l'acier suivant art. 3.2.7(2) avec prise en compte éventuelle d'une branche supérieure inclinée suivant valeur  de la déformation de l'acier (voir tableau calcul ci-dessous).")
        rtf.NewLine()
        ' Only PlanCont(0) is tested. When it uses steel type 2, the spacing limits of every span
        ' are recomputed, not just the first one.
        If PlanCont(0).Type_Acier_Travée = 2 Then
            Dim esptemp As Double
            Dim p As Plancher
            ' Lengths are in metres: H is the slab thickness, and the limits are later multiplied
            ' by 100 and printed as cm.
            For Each p In PlanCont
                With p

                    Select Case .Choix_Esp
                        ' Main limit is min(3H, 0.40) and secondary limit is min(3.5H, 0.45).
                        ' Example: H = 0.12 gives 0.36 and 0.42; H = 0.15 gives 0.40 (since 0.45 >
                        ' 0.40) and 0.45 (since 0.525 > 0.45).
                        Case 1 'cas de l'enrobage
                            If (3 * .H) > 0.4 Then
                                .EspMax = 0.4
                            Else
                                .EspMax = (3 * .H)
                            End If

                            If (3.5 * .H) > 0.45 Then
                                esptemp = 0.45
                            Else
                                esptemp = (3.5 * .H)
                            End If
                        ' Main limit is min(2H, 0.25) and secondary limit is min(3H, 0.40).
                        ' Example: H = 0.20 gives 0.25 (0.40 capped) and 0.40 (0.60 capped).
                        Case 2 'cas de 2 fois l'épaisseur du plancher ou 25 cm
                            If (2 * .H) > 0.25 Then
                                .EspMax = 0.25
                            Else
                                .EspMax = (2 * .H)
                            End If

                            If (3 * .H) > 0.4 Then
                                esptemp = 0.4
                            Else
                                esptemp = (3 * .H)
                            End If
                        ' The user's EspMax is kept as the main limit and reused unchanged for the
                        ' secondary direction.
                        Case 3 'valeur saisie par l'utilisateur
                            esptemp = .EspMax
                    End Select
                    ' Both directions share the same minimum spacing, Espmin. Only the maximum
                    ' differs between main and secondary steel.
                    .EspMaxPrincipal = .EspMax
                    .EspminPrincipal = .Espmin
                    .EspMaxSecondaire = esptemp
                    .EspminSecondaire = .Espmin
                End With
            Next
            ' Only the first span's limits are printed, even though every span was updated. "#.0"
            ' turns 0.36 m into "36.0".
            rtf.WriteString("  - Espacement minimal pour acier principal = " & (PlanCont(0).EspminPrincipal * 100).ToString("#.0") & " cm - Espacement Maximal pour acier principal = " & (PlanCont(0).EspMaxPrincipal * 100).ToString("#.0"))
            rtf.NewLine()
            rtf.WriteString("  - Espacement minimal pour acier secondaire = " & (PlanCont(0).EspminSecondaire * 100).ToString("#.0") & " cm - Espacement Maximal pour acier secondaire = " & (PlanCont(0).EspMaxSecondaire * 100).ToString("#.0") & " cm.")
            rtf.NewLine()
        End If
        rtf.WriteEndGroup()
        ' The ELU bending routine writes its own section into rtf and may clear verif. On failure
        ' the sub exits here, leaving the rest of the report unwritten.
        Calcul_section_ELU_Fondamental_4_Appuis(verif, rtf)
        If verif = False Then
            Exit Sub
        End If
        rtf.WriteStartGroup()
        rtf.FontSize = 12
        rtf.NewLine()
        rtf.Bold = True
        rtf.Underline = True
        rtf.WriteString("4 - Vérifications à l'Etat Limite de Service")
        rtf.Bold = False
        rtf.NewLine()
        rtf.NewLine()
        rtf.WriteString("4 - 1  Limitation des contraintes")
        rtf.Underline = False
        rtf.NewLine()
        rtf.FontSize = 9
        rtf.NewLine()
        ' i counts the spans that get their own stress-limit line below. When it stays 0, a single
        ' line covering all spans is written instead.
        i = 0
        For Each p As Plancher In PlanCont
            With p
                ' A span with no characteristic ELS combination gets a warning instead of a stress
                ' rule. Continue For skips its exposure-class tests.
                If .ELS_Car.Count = 0 Then
                    rtf.WriteString(" - Travée n°" & (PlanCont.IndexOf(p) + 1).ToString & ": Aucune combinaison ELS caractéristique de charges n'a été renseignée - La verification de la limitation des contraintes n'est pas établie.")
                    rtf.NewLine()
                    rtf.NewLine()
                    i += 1
                    Continue For
                End If
                ' Exposure checks go in priority order: the XD group (which also contains XS1),
                ' then XS2/XS3, then the XF group. A span matching none of them writes nothing and
                ' does not increase i.
                If .XD1 Or .XD2 Or .XD3 Or .XS1 Then
                    rtf.WriteString(" - Travée n°" & (PlanCont.IndexOf(p) + 1).ToString & ": σb ≤ 0,6.fck - Classe d'exposition XD")
                    rtf.NewLine()
                    i += 1
                    Continue For
                ElseIf .XS2 Or .XS3 Then
                    rtf.WriteString(" - Travée n°" & (PlanCont.IndexOf(p) + 1).ToString & ": σb ≤ 0,6.fck - Classe d'exposition XS")
                    rtf.NewLine()
                    i += 1
                    Continue For
                ElseIf .XF1 Or .XF2 Or .XF3 Or .XF4 Then
                    rtf.WriteString(" - Travée n°" & (PlanCont.IndexOf(p) + 1).ToString & ": σb ≤ 0,6.fck - Classe d'exposition XF")
                    rtf.NewLine()
                    i += 1
                    Continue For
                End If
            End With
        Next
        ' Example: two spans that both have ELS combinations and belong only to X0/XC classes
        ' leave i = 0, so only this line is written.
        If i < 1 Then
            rtf.WriteString("- Toutes travées : σs ≤ 0,8.fyk")
            rtf.NewLine()
        End If
        rtf.WriteEndGroup()
        ' The ELS stress calculation writes its results straight after the limits stated above.
        Calcul_section_ELS_4appuis(rtf)

        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12

        rtf.Underline = True
        rtf.WriteString("4 - 2  Maitrise de la fissuration")
        rtf.Underline = False
        rtf.NewLine()
        rtf.WriteEndGroup()
        'expression des critères de fissuration suivant EUROCODE 2-1-1-2016 articles 7.3.1(2)P et 7.3.1(6)
        If General.Aff.ELSQP = 0 Then
            ' When the ELSQP setting is 0 (no quasi-permanent combination), the cracking chapter
            ' only gets this message and no span is examined.
            rtf.WriteStartGroup()
            rtf.FontSize = 9
            rtf.NewLine()
            rtf.WriteString("Aucune combinaison ELS quasi-permanente de charges n'a été renseignée - La verification de la fissuration n'est pas établie.")
            rtf.NewLine()
            rtf.NewLine()
            rtf.WriteEndGroup()
        Else

            Dim ponc1 As Boolean = False

            ' ch counts spans sent through the XC2–XC4 calculated path. The method outline is
            ' printed only when ch is 1, and ch is also passed to the flat-rate routine.
            Dim ch As Integer = 1
            Dim p As Plancher

            For Each p In PlanCont
                With p
                    ' Classes X0 and XC1 need no calculation: a fixed Wmax of 0.40 mm is stated.
                    If .X0 Or .XC1 Then
                        rtf.WriteStartGroup()
                        rtf.FontSize = 12
                        rtf.FontSize = 9
                        If .X0 Then
                            nom_pb_section = "X0"
                        Else
                            nom_pb_section = "XC1"
                        End If
                        rtf.WriteString("Travée n°" & (PlanCont.IndexOf(p) + 1).ToString & ":")
                        rtf.NewLine()
                        rtf.WriteString("Travée classée" & nom_pb_section & " - pas de calcul de fissuration demandé, les dispositions constructives suffisent à assurer la maitrise de la fissuration.")
                        rtf.NewLine()
                        rtf.WriteString("Limite de la fissuration Wmax = 0,40 mm.")
                        rtf.NewLine()
                        rtf.WriteEndGroup()
                    ElseIf .XC2 Or .XC3 Or .XC4 Then
                        ponc1 = False
                        ' For XC2–XC4, the first load with Nature 2 or 3 is enough to skip the
                        ' calculation and state Wmax 0.30 mm. ponc1 records that one was found.
                        For Each c As Charge In .Chge
                            If c.Nature = 2 Or c.Nature = 3 Then
                                rtf.WriteStartGroup()
                                rtf.FontSize = 12
                                rtf.FontSize = 9
                                If .XC2 Then
                                    nom_pb_section = "XC2"
                                ElseIf .XC3 Then
                                    nom_pb_section = "XC3"
                                Else
                                    nom_pb_section = "XC4"
                                End If
                                rtf.WriteString("Travée n°" & (PlanCont.IndexOf(p) + 1).ToString & ":")
                                rtf.NewLine()
                                rtf.WriteString("Travée classée" & nom_pb_section & " - pas de calcul de fissuration demandé car les charges d'exploitation appartiennent à la catégorie A à D. Suivant l'Annexe Nationale, les dispositions constructives suffisent à assurer la maitrise de la fissuration.")
                                rtf.NewLine()
                                rtf.WriteString("Limite de la fissuration Wmax = 0,30 mm.")
                                rtf.NewLine()
                                rtf.WriteEndGroup()
                                ponc1 = True
                                Exit For
                            End If
                        Next
                        ' No load of Nature 2 or 3 was found, so cracking is checked: first the
                        ' flat-rate method, then a direct calculation if needed.
                        If ponc1 = False Then
                            'calcul de la fissuration suivant les préconisations de l'EC2-1-1-2016
                            rtf.WriteStartGroup()
                            rtf.FontSize = 9
                            rtf.NewLine()
                            rtf.WriteString("Travée n°" & (PlanCont.IndexOf(p) + 1).ToString & ":")
                            rtf.NewLine()
                            If ch = 1 Then
                                rtf.WriteString("Détermination de la fissuration par application du schéma suivant:")
                                rtf.NewLine()
                                rtf.WriteString("1 - Vérification de la section minimale d'armature - Application de l'article 7.3.2")
                                rtf.NewLine()
                                rtf.WriteString("2 - Vérification de l'ouverture des fissures soit sans calcul direct soit avec calcul direct")
                                rtf.NewLine()
                            End If
                            rtf.WriteEndGroup()
                            ' ponc1 is passed back and forth with the flat-rate routine. If it
                            ' comes back False, that method was not conclusive and the direct
                            ' calculation of section 7.3.4 follows.
                            Fissuration_verification_forfaitaire(ch, (PlanCont.IndexOf(p) + 1), rtf, verif, ponc1)
                            If ponc1 = False Then
                                rtf.WriteStartGroup()
                                rtf.NewParagraph()
                                rtf.FontSize = 12
                                rtf.FontSize = 9
                                rtf.NewLine()
                                rtf.WriteString("La méthode forfaitaire de maitrise de l'ouverture des fissures n'étant pas concluante, il est procédé au calcul direct de l'ouverture des fissures suivant Art. 7.3.4")
                                rtf.NewLine()
                                rtf.NewLine()
                                rtf.WriteEndGroup()
                                Fissuration_Calcul_Direct_4appuis(PlanCont.IndexOf(p) + 1, rtf, verif, ponc1)
                            End If
                            ' ch only increases on this path, so later XC2–XC4 spans skip the
                            ' repeated method outline.
                            ch += 1

                        End If
                    ' For XD and XS classes the method outline is printed for every span. ch is
                    ' not increased here, and ponc1 is not reset before the flat-rate call.
                    ElseIf .XD1 Or .XD2 Or .XD3 Or .XS1 Or .XS2 Or .XS3 Then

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
                        Fissuration_verification_forfaitaire(ch, (PlanCont.IndexOf(p) + 1), rtf, verif, ponc1)
                        If ponc1 = False Then
                            rtf.WriteStartGroup()
                            rtf.NewParagraph()
                            rtf.FontSize = 12
                            rtf.FontSize = 9
                            rtf.NewLine()
                            rtf.WriteString("La méthode forfaitaire de maitrise de l'ouverture des fissures n'étant pas concluante, il est procédé au calcul direct de l'ouverture des fissures suivant Art. 7.3.4")
                            rtf.NewLine()
                            rtf.NewLine()
                            rtf.WriteEndGroup()
                            Fissuration_Calcul_Direct_4appuis(PlanCont.IndexOf(p) + 1, rtf, verif, ponc1)
                        End If

                    End If
                End With

            Next

        End If

        rtf.WriteStartGroup()

        rtf.FontSize = 12


        rtf.Underline = True
        rtf.WriteString("4 - 3  Détermination des flèches")
        rtf.Underline = False

        rtf.NewLine()
        rtf.FontSize = 9
        rtf.WriteString("Détermination des conditions limites de flèches par le calcul des élancements suivant les dispositions de l'EN1992-1-1 §7.4.2")
        rtf.NewLine()
        rtf.WriteString("Si nécessité de calcul, réalisé suivant les dispositions de l'EN1992-1-1 §7.4.3")
        rtf.NewLine()

        rtf.WriteEndGroup()

        ' ReDim with upper bound PlanCont.Count creates Count+1 slots. Slot 0 is unused and slots
        ' 1..Count line up with 1-based span numbers.
        Dim recep_necess_calcul_fleche() As Boolean
        ReDim recep_necess_calcul_fleche(PlanCont.Count)
        ' Fills the flags through the array reference: True means the slenderness limits are met.
        ' The calculation routine that follows receives the same array.
        Dispense_Calcul_Fleche(2, recep_necess_calcul_fleche, rtf, Nothing)
        Calcul_Fleche_4appuis(recep_necess_calcul_fleche, rtf)
        For i = 1 To PlanCont.Count
            rtf.WriteStartGroup()
            rtf.FontSize = 12
            rtf.FontSize = 9

            ' Each span writes its group in order. When the slenderness limits are exceeded and no
            ' ELSQP combination exists, an inner group is opened, so two WriteEndGroup calls are
            ' needed to close both.
            If recep_necess_calcul_fleche(i) = False Then
                rtf.WriteString("Les élancements dépassent les limites autorisées par l'Eurocode, le calcul explicite des flèches est exigé.")
                rtf.NewLine()
                If General.Aff.ELSQP = 0 Then
                    rtf.WriteStartGroup()
                    rtf.FontSize = 9
                    rtf.NewLine()
                    rtf.WriteString("Aucune combinaison ELS quasi-permanente de charges n'a été renseignée - La verification vis à vis de la flèche n'est pas établie.")
                    rtf.NewLine()
                    rtf.NewLine()
                    rtf.WriteEndGroup()
                    rtf.WriteEndGroup()
                Else
                    rtf.WriteEndGroup()
                End If
            Else
                rtf.WriteString("Les élancements ne dépassent pas les limites autorisées par l'Eurocode, les conditions de flèche sont vérifiées.")
                rtf.NewLine()
                rtf.WriteEndGroup()
            End If

        Next

        'dimensionnement de l'effort tranchant

        chap = 5

        ' chap starts at 5, and each later chapter adds 1: 6 supports, 7 openings, 8 fire, 9
        ' warnings, 10 plans.
        rtf.WriteStartGroup()
        rtf.FontSize = 12
        rtf.NewLine()
        rtf.Bold = True
        rtf.Underline = True

        rtf.WriteString(chap.ToString & " - Dimensionnement de la section de béton et des armatures à l'Effort Tranchant")

        rtf.Bold = False
        rtf.FontSize = 11
        rtf.NewLine()
        rtf.NewLine()
        rtf.WriteString(chap.ToString & " - 1  Clauses générales")
        rtf.Underline = False
        rtf.FontSize = 9
        rtf.NewLine()
        rtf.NewLine()
        rtf.WriteString("Hypothèses générales prises pour le calcul de l'ensemble des travées:")
        rtf.NewLine()
        rtf.WriteString("  ■ Angle Θ de la bielle béton comprimé: 45° soit Cot(Θ)= 1")
        rtf.NewLine()
        rtf.WriteString("  ■ Angle α des armatures d'effort tranchant (si existe): 90° soit Cot(α)= 0")
        rtf.NewLine()
        rtf.WriteString("  ■ [EC2, 6.2.3(5)] - Décalage de l'Effort Tranchant: ")
        ' Only reports the Decalage_ET setting as text. The shear routine below works out the
        ' effect itself.
        If General.Aff.Decalage_ET = False Then
            rtf.WriteString("Non appliqué")
            rtf.NewLine()
        Else
            rtf.WriteString("Pris en compte")
            rtf.NewLine()
        End If
        rtf.WriteString("  ■ Minoration pour les charges appliquées près de l'appui pour le calcul de l'Effort Tranchant suivant conditions de l'article  6.2.1(8) de l'EN1992-1-1:  ")
        If General.Aff.MinorationQ_ET = False Then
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

        ' The shear routine can clear verif. The report then stops before the support, opening,
        ' fire, warning and plan chapters.
        Effort_Tranchant_4appuis(chap, verif, rtf)
        If verif = False Then
            Exit Sub
        End If

        'justification des appuis (inclinaison des bielles et vérification du non renfoncement
        chap += 1
        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12

        rtf.Bold = True
        rtf.Underline = True
        rtf.WriteString(chap.ToString & " - Vérification des appuis")
        rtf.Bold = False
        rtf.Underline = False
        rtf.FontSize = 9
        rtf.NewLine()
        rtf.NewLine()

        rtf.WriteEndGroup()
        ' Support checks are written straight after the chapter 6 heading, inside the routine's
        ' own groups.
        verification_appui_Bidirectionnel(rtf)

        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.NewLine()
        rtf.Bold = True
        chap += 1
        rtf.Underline = True
        rtf.WriteString(chap.ToString & " - Vérification des trémies")
        rtf.Bold = False
        rtf.Underline = False
        rtf.FontSize = 9
        rtf.NewLine()
        rtf.NewLine()
        ' i is reused to add up the openings (_Tremie) of all spans. Only the total being zero
        ' matters.
        i = 0
        For Each p As Plancher In PlanCont
            With p
                i += ._Tremie.Count
            End With
        Next

        If i = 0 Then
            rtf.WriteString("Aucune trémie")
            rtf.NewLine()
            rtf.WriteEndGroup()
        Else
            rtf.WriteEndGroup()
            ' The opening calculation is called only when PlanCont(0).Prefa is False. The True
            ' case has an empty body, so nothing follows the heading.
            Select Case PlanCont(0).Prefa
                Case False
                    Calcul_Tremie_DallePleine(rtf)
                Case Renf_Appui_Suff_X

            End Select
        End If

        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.NewLine()
        rtf.Bold = True
        chap += 1
        rtf.Underline = True
        rtf.WriteString(chap.ToString & " - Résistance au feu")
        rtf.Bold = False
        rtf.Underline = False
        rtf.FontSize = 9
        rtf.NewLine()
        rtf.NewLine()
        rtf.WriteEndGroup()
        ' Writes the fire-resistance results under the chapter 8 heading.
        Calcul_au_feu_4appuis(rtf)

        ' Metre lays out the mesh panels (TS_trav, TS_AppH, TS_AppB), then the plate's own lengths.
        Metre()
        ' Runs after Metre, so it works from the mesh panel layout that Metre has already
        ' computed.
        Metre_4appuis()
        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.NewLine()
        rtf.Bold = True
        chap += 1
        rtf.Underline = True
        rtf.WriteString(chap.ToString & " - Avertissements")
        rtf.Bold = False
        rtf.Underline = False
        rtf.FontSize = 9
        rtf.NewLine()
        rtf.NewLine()

        ' Warnings gathered in General.Aff.msg_Avertiss are listed one per line in the order
        ' stored. An empty list produces a single "none" line.
        If General.Aff.msg_Avertiss.Count > 0 Then

            For k As Integer = 0 To General.Aff.msg_Avertiss.Count - 1
                rtf.WriteString(General.Aff.msg_Avertiss.Item(k).ToString)
                rtf.NewLine()
            Next
        Else
            rtf.WriteString("Aucun avertissement.")
            rtf.NewLine()
        End If
        rtf.WriteEndGroup()



        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.Bold = True
        chap += 1
        rtf.Underline = True
        rtf.WriteString(chap.ToString & " - Plans")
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
        rtf.WriteString("   → Plan Ferraillage - Armatures basses")
        rtf.NewLine()
        rtf.NewLine()
        rtf.WriteString("   → Plan Ferraillage - Armatures hautes")
        rtf.NewLine()
        rtf.NewLine()
        rtf.WriteEndGroup()
        rtf.WriteStartGroup()
        ' Declared before Try, so the Finally block can dispose whatever was created, whichever
        ' step failed.
        Dim scheme As Image = Nothing
        Dim g As Graphics = Nothing
        Try
            ' The same resource is loaded twice to get a blank canvas each time.
            ' Affichage_Dalle_Pleine draws onto it through g at the 1250 × 890 size. The two calls
            ' differ only in the third argument, and their images appear in the order the plans
            ' are listed above.
            scheme = My.Resources.Test1250_890
            g = Graphics.FromImage(scheme)
            Affichage_Dalle_Pleine(g, 2, 1, 1250, 890)

            ' The drawing is saved to test1.bmp in the current directory before rotation. The
            ' second save overwrites the same file, which is deleted once both images are
            ' inserted.
            scheme.Save(IO.Path.Combine(System.IO.Directory.GetCurrentDirectory, "test1.bmp"))
            g.Dispose()
            ' Rotated a quarter turn before insertion, so the landscape drawing sits upright in
            ' the portrait page.
            scheme.RotateFlip(RotateFlipType.Rotate90FlipNone)
            rtf.InsertImage(scheme)
            scheme.Dispose()


            scheme = My.Resources.Test1250_890
            g = Graphics.FromImage(scheme)
            Affichage_Dalle_Pleine(g, 2, 2, 1250, 890)
            scheme.Save(IO.Path.Combine(System.IO.Directory.GetCurrentDirectory, "test1.bmp"))
            g.Dispose()
            scheme.RotateFlip(RotateFlipType.Rotate90FlipNone)
            rtf.InsertImage(scheme)

            ' Built with a backslash, while the save path uses Path.Combine. Both point to
            ' test1.bmp in the current directory.
            My.Computer.FileSystem.DeleteFile(System.IO.Directory.GetCurrentDirectory & "\test1.bmp")
        Catch ex As Exception
            ' nom_pb_section is reused as the message text. The error message and stack trace are
            ' shown in a dialog, and the report is still closed normally below.
            nom_pb_section = "Le logiciel n'a pas pu charger l'image correspondante." & vbCrLf & "Erreur: " & ex.Message & ex.StackTrace & vbCrLf & "Note de calcul sans image"
            MessageBox.Show(nom_pb_section, "Plancher BA EC2", MessageBoxButtons.AbortRetryIgnore, MessageBoxIcon.Warning)
        Finally
            ' Disposes whatever the Try block left open, including the second image, which the Try
            ' block never disposes.
            If g IsNot Nothing Then g.Dispose()
            If scheme IsNot Nothing Then scheme.Dispose()
        End Try
        rtf.WriteEndGroup()
    End Sub


End Module
