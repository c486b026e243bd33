' Estimates floor deflections span by span and writes them into an RTF table. A header row is
' written first. Then, for each span in PlanCont, the loop works out the tension steel area and
' its depth, uncracked and cracked section properties, and permanent and variable load sums. It
' also derives a continuity reduction from the Mmin support moments, then the long-term,
' instantaneous and precast-slab deflections. Each span's values go to Tab_Fleche_Predal, which
' receives the same writer after the header.
Imports To_Rtf
Imports System.Math
Partial Module Code_Eurocode

    ''' <summary>
    ''' Mmin is read only at first index 4, with the span position plus one as second index and a
    ''' hundredths position along Lcx as third.
    ''' </summary>
    Private Sub Fleche_Predalle(ByVal Mmin(,,) As Double, _
                         ByRef rtf As RtfAnsiTextWriter)
        ' Both tables are indexed by Nature − 2, so load natures 2 to 7 map to entries 0 to 5, and
        ' entry 5 is zero in both.
        Dim coef_concomittance() As Double = {0.7, 0.7, 1.0, 0.7, 0.7, 0.0}
        Dim coef_psy2() As Double = {0.3, 0.6, 0.8, 0.6, 0.3, 0.0}

        rtf.WriteStartGroup()
        rtf.NewParagraph()

        rtf.FontSize = 12
        rtf.FontSize = 9

        ' The header row sits in its own group; the span rows are written afterwards by
        ' Tab_Fleche_Predal.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.VA_CENTER, 10, 10, 10, 10)
        rtf.BeginCell(True) : rtf.WriteString("Variables") : rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.VA_CENTER, 10, 10, 10, 10)
        rtf.BeginCell(True) : rtf.WriteString("Unité") : rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.VA_CENTER, 10, 10, 10, 10)
        rtf.BeginCell(True) : rtf.WriteString("Valeur") : rtf.EndCell()
        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.VA_CENTER, 10, 10, 10, 10)
        rtf.BeginCell(True) : rtf.WriteString("Observations") : rtf.EndCell()
        rtf.EndRow()
        rtf.WriteEndGroup()

        For Each pp As Plancher In PlanCont
            With pp
                'sections d'aciers en travée
                Dim As_inf As Double
                Dim d_inf As Double
                ' A first span with LappG under 0.05 takes its steel from the right-support
                ' reinforcement, and a last span with LappD under 0.05 from the left-support one;
                ' other spans use the span steel. Type 1 adds up to two aci.As_long areas, type 2
                ' divides layer areas by Ly, and any other type leaves As_inf at 0.
                If PlanCont.IndexOf(pp) = 0 And .LappG < 0.05 Then
                    Select Case .Type_Acier_Appui_Droit
                        Case 1
                            As_inf = aci.As_long(.TS_AppD(0).indTS)
                            If .TS_AppD.Count = 2 Then As_inf += aci.As_long(.TS_AppD(1).indTS)
                        Case 2
                            If .LitSupD.Count = 2 Then
                                As_inf = (.LitSupD(0).Aire + .LitSupD(1).Aire) / .Ly
                            Else
                                As_inf = .LitSupD(0).Aire / .Ly
                            End If
                    End Select
                    d_inf = .dSupD
                ElseIf PlanCont.IndexOf(pp) = PlanCont.Count - 1 And .LappD < 0.05 Then
                    Select Case .Type_Acier_Appui_Gauche
                        Case 1
                            As_inf = aci.As_long(.TS_AppG(0).indTS)
                            If .TS_AppG.Count = 2 Then As_inf += aci.As_long(.TS_AppG(1).indTS)
                        Case 2
                            If .LitSupG.Count = 2 Then
                                As_inf = (.LitSupG(0).Aire + .LitSupG(1).Aire) / .Ly
                            Else
                                As_inf = .LitSupG(0).Aire / .Ly
                            End If
                    End Select
                    d_inf = .dSupG
                Else
                    Select Case .Type_Acier_Travée
                        Case 1
                            As_inf = aci.As_long(.TS_trav(0).indTS)
                            If .TS_trav.Count = 2 Then As_inf += aci.As_long(.TS_trav(1).indTS)
                        Case 2
                            If .LitInf.Count = 2 Then
                                As_inf = (.LitInf(0).Aire + .LitInf(1).Aire) / .Ly
                            Else
                                As_inf = .LitInf(0).Aire / .Ly
                            End If
                    End Select
                    d_inf = .dInf
                End If

                'position de l'axe neutre

                'hypothese1: négligence du béton comprimé para 7.4.1 (5)
                Dim x1 As Double = (1 * .H ^ 2 / 2 + 15 * As_inf * d_inf) / (1 * .H + 15 * As_inf)
                ' x1 is the uncracked neutral axis of a unit-width section of height H, with steel
                ' weighted by a modular ratio of 15, taken as first moment over area; I1 is the
                ' matching uncracked inertia.
                Dim I1 As Double = 1 * .H ^ 3 / 12 + 1 * .H * (.H / 2 - x1) ^ 2 + 15 * As_inf * (d_inf - x1) ^ 2
                ' Cracking moment: fctm times I1 divided by the distance from the axis to the
                ' bottom face.
                Dim M1 As Double = bet.fctm * I1 / (.H - x1)

                'hypothese2: on admet que tout l'acier est tendu, aucun béton comprimé
                Dim a As Double = 0.5
                ' The cracked axis is the positive root of 0.5x² + 15·As·x − 15·As·d = 0. Example:
                ' As = 0.0005 and d = 0.15 give b = 0.0075, c = −0.001125, sqrt(delta) ≈ 0.0480
                ' and x ≈ 0.0405.
                Dim b As Double = 15 * As_inf
                Dim c As Double = -15 * As_inf * d_inf
                Dim delta As Double = b ^ 2 - 4 * a * c
                delta = Math.Sqrt(delta)
                x1 = (-b + delta) / (2 * a)
                Dim I2 As Double = 1 * x1 ^ 3 / 3 + 15 * As_inf * (d_inf - x1) ^ 2

                'calcul du moment du aux charges extérieures

                Dim G1 As Double = 0
                Dim G2 As Double = 0
                Dim G3 As Double = 0
                Dim P As Double = 0
                Dim indice_p As Integer = 0
                ' Only loads with schem = 1 count. Nature 1 is split by taux into G1 and G2. For
                ' natures 2 to 7, G3 takes their taux share, and the strictly largest P1 becomes
                ' P, with ties keeping the first found.
                For Each chgElu As Charge In PlanCont(PlanCont.IndexOf(pp)).Chge
                    If chgElu.Nature = 1 And chgElu.schem = 1 Then G1 += chgElu.P1 * chgElu.taux
                    If chgElu.Nature = 1 And chgElu.schem = 1 Then G2 += chgElu.P1 * (1 - chgElu.taux)
                    If chgElu.Nature > 1 And chgElu.Nature <= 7 And chgElu.schem = 1 Then
                        G3 += chgElu.P1 * chgElu.taux
                        If chgElu.P1 > P Then
                            P = chgElu.P1
                            indice_p = PlanCont(PlanCont.IndexOf(pp)).Chge.IndexOf(chgElu)
                        End If
                    End If
                Next

                'fluage sous charges de longue duree

                Dim G3phi As Double = 0
                Dim psy2 As Double = 0
                Dim psy0 As Double = 0
                Dim Qqp As Double = 0
                ' The leading load is left out of psy2 and G3phi because P enters at full value,
                ' but it still counts in psy0 and Qqp.
                For Each chgD As Charge In PlanCont(PlanCont.IndexOf(pp)).Chge
                    If chgD.Nature > 1 And chgD.Nature <= 7 And chgD.schem = 1 Then
                        If PlanCont(PlanCont.IndexOf(pp)).Chge.IndexOf(chgD) <> indice_p Then
                            G3phi += chgD.P1 * coef_psy2(chgD.Nature - 2) * (1 - chgD.taux)
                            psy2 += chgD.P1 * coef_psy2(chgD.Nature - 2)
                        End If
                        psy0 += chgD.P1 * coef_concomittance(chgD.Nature - 2)
                        Qqp += chgD.P1
                    End If
                Next

                'moment sur appui de la poutre au poids du plancher
                Dim MA As Double = (G1 + G2 + P + psy2) * .Lx ^ 2 / 8
                Dim Ar As Double
                ' Ar blends cracked and uncracked flexibility. It is 0 up to the cracking moment;
                ' above it, M1/MA = 0.25 gives Ar = 0.5.
                If MA <= M1 Then
                    Ar = 0
                Else
                    Ar = 1 - Math.Sqrt(M1 / MA)
                End If

                'module d'élasticité pour charge de lgue duree
                Dim Ec1 As Double = bet.Ecm / 3

                'poids du plancher en long duree
                Dim PsyQ As Double = Qqp / (G1 + G2 + Qqp)

                'calcul du moment "instantannné"
                MA = (G1 + G2 + psy0) * .Lx ^ 2 / 8

                'Moment sur appui de la trave de rive
                Dim taux_Msupp As Double
                ' MA now holds (G1 + G2 + psy0)·Lx²/8, the reference the support moments are
                ' divided by. Index 0 is the left support and Truncate(Lcx·100) the right one; an
                ' outer end, or both ends of a single span, gets 0.
                Dim taux_Msup As Double
                If PlanCont.IndexOf(pp) = 0 Then
                    taux_Msupp = 0
                    taux_Msup = Abs(Mmin(4, PlanCont.IndexOf(pp) + 1, Math.Truncate(.Lcx * 100)) / MA)
                ElseIf PlanCont.IndexOf(pp) = PlanCont.Count - 1 Then
                    taux_Msupp = Abs(Mmin(4, PlanCont.IndexOf(pp) + 1, 0) / MA)
                    taux_Msup = 0
                ElseIf PlanCont.Count > 1 Then
                    taux_Msupp = Abs(Mmin(4, PlanCont.IndexOf(pp) + 1, 0) / MA)
                    taux_Msup = Abs(Mmin(4, PlanCont.IndexOf(pp) + 1, Math.Truncate(.Lcx * 100)) / MA)
                Else
                    taux_Msupp = 0
                    taux_Msup = 0
                End If

                'coefficient de reduction suivant l'annexe B (pour fluage chap 4.3.1 de l'EC0)

                Dim alpha As Double
                ' Single spans, and end spans whose outer overhang is under 0.05, keep alpha = 1.
                ' Otherwise, ratios 0.5 and 0.3 with PsyQ = 0.4 give alpha = 1 − 1.2·(0.4 − 0.12)
                ' = 0.664.
                If PlanCont.Count = 1 Then
                    alpha = 1.0
                ElseIf PlanCont.IndexOf(pp) = 0 And .LappG < 0.05 Then
                    alpha = 1.0
                ElseIf PlanCont.IndexOf(pp) = PlanCont.Count - 1 And .LappD < 0.05 Then
                    alpha = 1.0
                Else
                    alpha = 1 - 1.2 * ((taux_Msupp + taux_Msup) / 2 - 0.3 * PsyQ)
                End If

                'flèche de longue durée
                Dim F1 As Double = .Lx ^ 2 / (8 * Ec1) * ((1 - Ar) / I1 + Ar / I2) * (G1 + G2 + psy0) * (alpha * .Lx ^ 2 / 9.6)

                'flèche à la mise en oeuvre
                Dim F2 As Double = F1 + (0.00035 * .Lx ^ 2 / (8 * d_inf))

                'flèche instantannée
                Dim F3prec As Double = .Lx ^ 2 / (8 * Ec1) * ((1 - Ar) / I1 + Ar / I2) * ((G1 + G2 + G3) + (P + G3phi - G3) / 3) * (alpha * .Lx ^ 2 / 9.6)
                ' In these deflections, Lx²/8 times Lx²/9.6 equals Lx⁴/76.8, that is 5·Lx⁴/384,
                ' the midspan value for a uniformly loaded simple span, scaled by alpha. F3prec
                ' takes P + G3phi − G3 at one third and adds the same constant Lx²/d_inf term as
                ' F2, so F2 − F1 is that term alone.
                F3prec += (0.00035 * .Lx ^ 2 / (8 * d_inf))


                '--------------------------------------pour le calcul du prédallage

                'module d'élasticité pour cahrge de longue duree dans la prédalle
                MA = (G1 + G2) * .Lx ^ 2 / 8
                ' The precast-slab stage uses permanent load only, so Ar2 is recomputed from G1 +
                ' G2.
                Dim Ar2 As Double
                If MA <= M1 Then
                    Ar2 = 0
                Else
                    Ar2 = 1 - Math.Sqrt(M1 / MA)
                End If

                'flèche de longue durée dans la prédalle (utilisé pour le calcul de la fleche totale
                Dim F1dalle = (.Lx ^ 2 / (8 * bet.Ecm)) * ((1 - Ar2) / I1 + Ar2 / I2) * (G1 + G2) * (alpha * .Lx ^ 2 / 9.6)
                ' F1dalle uses Ecm rather than Ec1 and adds a smaller constant term than F2.
                F1dalle += 0.00014 * .Lx ^ 2 / (8 * d_inf)

                'flèche instantannée dans la prédalle (utilisé pour le calcul de la flèche totale
                Dim F2dalle = (.Lx ^ 2 / (8 * Ec1)) * ((1 - Ar2) / I1 + Ar2 / I2) * (G1 + G2 / 3) * (alpha * .Lx ^ 2 / 9.6)
                ' Here G2 is taken at one third with the long-term modulus Ec1.
                F2dalle += 0.00035 * .Lx ^ 2 / (8 * d_inf)

                Dim Tau12 As Double
                ' Tau12 rises linearly with Prefa_t up to 90 and is capped at 0.5, so Prefa_t = 45
                ' gives 0.25.
                If .Prefa_t <= 90 Then
                    Tau12 = 0.5 * .Prefa_t / 90
                Else
                    Tau12 = 0.5
                End If

                'Calcul de la flèche non prédallé
                Dim F1poutre = F1dalle + Tau12 * (F2dalle - F1dalle)

                'Calcul de la flèche non prédallé
                Dim F2poutre = F3prec - F1poutre

                ' F1poutre interpolates from F1dalle toward F2dalle by Tau12, and F2poutre is what
                ' remains of F3prec. All values go out with the span position first.
                Tab_Fleche_Predal(PlanCont.IndexOf(pp), G1, G2, psy0, Ar, I1, I2, taux_Msupp, taux_Msup, PsyQ, alpha, F1, _
                                  F2 - F1, F2, .Lx, P, G3, F3prec, Ar2, F1dalle, F2dalle, Tau12, F1poutre, _
                                  F2poutre, M1, rtf)
            End With
        Next

    End Sub
End Module
