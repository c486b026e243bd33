' Checks each span of the slab held in PlanCont against a limiting span-to-depth ratio and writes
' the working as one RTF table. Dispense_Calcul_Fleche computes the reference ratio once from
' bet.fck. For each span it then picks the tension steel, derives the steel ratio p, a steel
' coefficient c and a coefficient K from Interpolation_K, and combines them into the limit l_d.
' Each span adds a block of rows to the shared table and sets one flag in Fleche. The flag is True
' when the span's actual L/d stays below the limit. Modele chooses whether spans use Lcx or Lx and
' whether c is derived from Ainf or fixed at 1.
Imports To_Rtf

Partial Module Code_Eurocode

    ''' <summary>
    ''' Fleche must accept indices 1 to PlanCont.Count, because span i writes Fleche(i) and index 0
    ''' is left untouched. When Modele is 1, Ainf must be supplied and must be indexable at (1, i,
    ''' face) with face up to 3; the default Nothing fails on the first read. Every write goes
    ''' through DirectCast to To_Rtf.RtfAnsiWriter, so the object passed as rtf must be of that type
    ''' at run time.
    ''' </summary>
    Private Sub Dispense_Calcul_Fleche(ByVal Modele As Integer, ByRef Fleche() As Boolean, ByRef rtf As To_Rtf.RtfAnsiTextWriter, Optional ByVal Ainf(,,) As Double = Nothing)
        Dim i, face As Integer
        ' ρ holds the reference ratio, shared by every span. p holds the current span's actual
        ' ratio. As1 and p are declared outside the loop, so each span must assign them before
        ' they are read.
        Dim As1, p, K, ρ As Double
        Dim c, l_d, pζ As Double

        ρ = Math.Sqrt(bet.fck) * 0.001


        ' Opens the group that WriteEndGroup closes after the loop; the two calls must stay paired
        ' around the whole table.
        DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 9
        ' Header row of the four-column table. The cell widths 1200 + 600 + 1000 + 5500 add up to
        ' 8300, which is the width of the single title cell written for each span, so the rows
        ' line up.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("Variables")
        rtf.EndCell()
        rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("Unité")
        rtf.EndCell()
        rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("Valeur")
        rtf.EndCell()
        rtf.DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("Observations")
        rtf.EndCell()
        rtf.EndRow()

        ' Reference-ratio row. It is written once, before the loop, because ρ does not depend on
        ' the span.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("ρ0")
        rtf.EndCell()
        rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("%")
        rtf.EndCell()
        rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' Shown as a percentage: fck = 25 gives sqrt 5, so ρ = 0.005 and the cell reads 0.50.
        DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString((ρ * 100).ToString("#0.00"))
        rtf.EndCell()
        rtf.DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("Pourcentage d'armature de référence")
        rtf.EndCell()
        rtf.EndRow()


        'Déclaration d'une loop qui calcule les trav / appui, x bordxée(s)/continue(s)

        For i = 1 To PlanCont.Count

            ' This block only chooses the tension steel area As1 and the ratio p for span i. After
            ' any branch runs, p equals As1 divided by the depth used, so the two values stay
            ' consistent.
            With PlanCont(i - 1)

                ' Select Case takes the first matching Case. With a single span, i = 1 always hits
                ' Case 1, so the last-span branch is skipped. With two spans, i = 2 reaches Case
                ' General.PlanCont.Count.
                Select Case i
                    Case 1

                        ' A left support length under 0.05 on the first span makes the check use
                        ' the top steel over its right support, with depth dSupD, instead of the
                        ' span bottom steel.
                        If .LappG < 0.05 Then

                            Select Case .Type_Acier_Appui_Droit
                                Case 1
                                    ' Type 1 reads areas through aci.As_long by the indTS index
                                    ' and divides by depth alone. Only a count of exactly 2 adds
                                    ' the second entry; an empty TS_AppD fails on index 0.
                                    As1 = aci.As_long(.TS_AppD(0).indTS)
                                    If .TS_AppD.Count = 2 Then
                                        As1 = As1 + aci.As_long(.TS_AppD(1).indTS)
                                    End If
                                    ' For example, As1 = 0.0005 and dSupD = 0.1 give p = 0.005.
                                    p = As1 / (.dSupD)
                                Case 2
                                    If .LitSupD.Count = 2 Then
                                        ' Type 2 sums the Aire of one or two bar layers. Any count
                                        ' other than 2 uses only the first layer.
                                        As1 = .LitSupD(0).Aire + .LitSupD(1).Aire
                                    Else
                                        As1 = .LitSupD(0).Aire
                                    End If
                                    ' p is computed from the total area before As1 is divided by
                                    ' Ly. Swapping these two lines would divide p by Ly twice.
                                    p = As1 / (.Ly * .dSupD)
                                    As1 = As1 / (.Ly)
                            End Select


                        Else
                            ' Bottom steel of the span with its depth dInf. The same two type
                            ' codes are handled as for the support steel.
                            Select Case .Type_Acier_Travée
                                Case 1
                                    As1 = aci.As_long(.TS_trav(0).indTS)
                                    If .TS_trav.Count = 2 Then
                                        As1 = As1 + aci.As_long(.TS_trav(1).indTS)
                                    End If
                                    p = As1 / .dInf
                                Case 2
                                    If .LitInf.Count = 2 Then
                                        As1 = .LitInf(0).Aire + .LitInf(1).Aire
                                    Else
                                        As1 = .LitInf(0).Aire
                                    End If
                                    p = As1 / (.Ly * .dInf)
                                    As1 = As1 / (.Ly)
                            End Select
                        End If


                    ' Last span of two or more. A right support length under 0.05 switches the
                    ' check to the top steel over its left support, with depth dSupG, mirroring
                    ' the first-span case.
                    Case General.PlanCont.Count
                        If .LappD < 0.05 Then

                            Select Case .Type_Acier_Appui_Gauche
                                Case 1
                                    As1 = aci.As_long(.TS_AppG(0).indTS)
                                    If .TS_AppG.Count = 2 Then
                                        As1 = As1 + aci.As_long(.TS_AppG(1).indTS)
                                    End If
                                    p = As1 / .dSupG
                                Case 2
                                    If .LitSupG.Count = 2 Then
                                        As1 = .LitSupG(0).Aire + .LitSupG(1).Aire
                                    Else
                                        As1 = .LitSupG(0).Aire
                                    End If
                                    p = As1 / (.Ly * .dSupG)
                                    As1 = As1 / (.Ly)
                            End Select

                        Else
                            Select Case .Type_Acier_Travée
                                Case 1
                                    As1 = aci.As_long(.TS_trav(0).indTS)
                                    If .TS_trav.Count = 2 Then
                                        As1 = As1 + aci.As_long(.TS_trav(1).indTS)
                                    End If
                                    p = As1 / .dInf
                                Case 2
                                    If .LitInf.Count = 2 Then
                                        As1 = .LitInf(0).Aire + .LitInf(1).Aire
                                    Else
                                        As1 = .LitInf(0).Aire
                                    End If
                                    p = As1 / (.Ly * .dInf)
                                    As1 = As1 / (.Ly)
                            End Select
                        End If

                    ' Intermediate spans always use the span bottom steel.
                    Case Else
                        Select Case .Type_Acier_Travée
                            Case 1
                                As1 = aci.As_long(.TS_trav(0).indTS)
                                If .TS_trav.Count = 2 Then
                                    As1 = As1 + aci.As_long(.TS_trav(1).indTS)
                                End If
                                p = As1 / .dInf
                            Case 2
                                If .LitInf.Count = 2 Then
                                    As1 = .LitInf(0).Aire + .LitInf(1).Aire
                                Else
                                    As1 = .LitInf(0).Aire
                                End If
                                p = As1 / (.Ly * .dInf)
                                As1 = As1 / (.Ly)
                        End Select

                End Select
                ' Ainf face of As1: 1 at mid-span, the clamp's (3 right, 2 left) on a cantilever.
                face = If(i = 1, If(.LappG < 0.05, 3, 1), If(i = General.PlanCont.Count And .LappD < 0.05, 2, 1))
            End With

            ' c scales the limit. Modele 1 derives it from the area in Ainf for this span and
            ' face, compared with As1; Modele 2 keeps it at 1.
            Select Case Modele
                Case 1
                    ' When the Ainf value exceeds As1, c is held at 1; otherwise the ratio of the
                    ' two values raises c.
                    If Ainf(1, i, face) > As1 Then
                        '7.4.2 (1) et 7.16 les armatures de compression ont donc un coeff de 1.0 sous entendre 1er cac fissration "no damages to partitions"
                        c = 1
                    Else
                        ' For example, fyk = 500, Ainf = 3 and As1 = 4 give c = 500 / (500 × 0.75)
                        ' ≈ 1.33. Equal values give 500 / fyk.
                        c = 500 / (aci.fyk * Ainf(1, i, face) / As1)
                        'inutile va : on choisi par defaut S>1.5xYy ==> 1.0
                        'note : la formule sous-entend le fait que le Min (As_requis) > Min (As_min) ==> S raisonnable
                        '7.45 (+pg111), le coeff est majoré par 500/(fyk*(As,usée/as,cortée)<=1.5
                    End If
                Case 2
                    c = 1
                    'les cmb limitent la contrainte à 400MPa et negligent surement les Ar +ss à la loi contrainte-déform
            End Select


            '7.4.1 (2)
            Select Case p
                ' All three p ranges choose the same case numbers, so the K case depends only on
                ' i, PlanCont.Count and support lengths equal to 0.0. p acts only inside
                ' Interpolation_K.
                Case Is <= 0.005
                    ' First span: one span alone gives case 1. With two spans, a first-span LappG
                    ' of exactly 0.0 gives case 4, a second-span LappD of exactly 0.0 gives case
                    ' 1, and anything else gives case 2. These tests use exact zero, unlike the
                    ' 0.05 threshold used for the steel choice.
                    Select Case i
                        Case 1
                            If PlanCont.Count = 1 Then
                                K = Interpolation_K(1, p, ρ)
                            ElseIf PlanCont.Count = 2 And PlanCont(0).LappG = 0.0 Then
                                K = Interpolation_K(4, p, ρ)
                            ElseIf PlanCont.Count = 2 And PlanCont(1).LappD = 0.0 Then
                                K = Interpolation_K(1, p, ρ)
                            Else
                                K = Interpolation_K(2, p, ρ)
                            End If
                        ' Second span: with two spans it gets case 1, 4 or 2 from the same zero
                        ' tests. With more than two spans it is an inner span and gets case 3.
                        Case 2
                            If PlanCont.Count = 2 And PlanCont(0).LappG = 0.0 Then
                                K = Interpolation_K(1, p, ρ)
                            ElseIf PlanCont.Count = 2 And PlanCont(1).LappD = 0.0 Then
                                K = Interpolation_K(4, p, ρ)
                            ElseIf PlanCont.Count = 2 And PlanCont(0).LappG = 0.0 And PlanCont(1).LappD = 0.0 Then
                                K = Interpolation_K(1, p, ρ)
                            ElseIf PlanCont.Count = 2 Then
                                K = Interpolation_K(2, p, ρ)
                            Else
                                K = Interpolation_K(3, p, ρ)
                            End If
                        ' Reached only by the last span of three or more, because i = 1 and i = 2
                        ' match earlier Cases. A right support length of 0.0 gives case 4;
                        ' otherwise case 2.
                        Case General.PlanCont.Count
                            If PlanCont(i - 1).LappD = 0.0 Then
                                K = Interpolation_K(4, p, ρ)
                            Else
                                K = Interpolation_K(2, p, ρ)
                            End If
                        ' Inner spans of three or more always use case 3.
                        Case Else
                            K = Interpolation_K(3, p, ρ)
                    End Select

                ' Same choices as the first range; only the p handed to Interpolation_K differs.
                Case Is >= 0.015
                    Select Case i
                        Case 1
                            If PlanCont.Count = 1 Then
                                K = Interpolation_K(1, p, ρ)
                            ElseIf PlanCont.Count = 2 And PlanCont(0).LappG = 0.0 Then
                                K = Interpolation_K(4, p, ρ)
                            ElseIf PlanCont.Count = 2 And PlanCont(1).LappD = 0.0 Then
                                K = Interpolation_K(1, p, ρ)
                            Else
                                K = Interpolation_K(2, p, ρ)
                            End If
                        Case 2
                            If PlanCont.Count = 2 And PlanCont(0).LappG = 0.0 Then
                                K = Interpolation_K(1, p, ρ)
                            ElseIf PlanCont.Count = 2 And PlanCont(1).LappD = 0.0 Then
                                K = Interpolation_K(4, p, ρ)
                            ElseIf PlanCont.Count = 2 And PlanCont(0).LappG = 0.0 And PlanCont(1).LappD = 0.0 Then
                                K = Interpolation_K(1, p, ρ)
                            ElseIf PlanCont.Count = 2 Then
                                K = Interpolation_K(2, p, ρ)
                            Else
                                K = Interpolation_K(3, p, ρ)
                            End If
                        Case General.PlanCont.Count
                            If PlanCont(i - 1).LappD = 0.0 Then
                                K = Interpolation_K(4, p, ρ)
                            Else
                                K = Interpolation_K(2, p, ρ)
                            End If
                        Case Else
                            K = Interpolation_K(3, p, ρ)
                    End Select

                ' Same choices again, for p strictly between 0.005 and 0.015.
                Case Else
                    Select Case i
                        Case 1
                            If PlanCont.Count = 1 Then
                                K = Interpolation_K(1, p, ρ)
                            ElseIf PlanCont.Count = 2 And PlanCont(0).LappG = 0.0 Then
                                K = Interpolation_K(4, p, ρ)
                            ElseIf PlanCont.Count = 2 And PlanCont(1).LappD = 0.0 Then
                                K = Interpolation_K(1, p, ρ)
                            Else
                                K = Interpolation_K(2, p, ρ)
                            End If
                        Case 2
                            If PlanCont.Count = 2 And PlanCont(0).LappG = 0.0 Then
                                K = Interpolation_K(1, p, ρ)
                            ElseIf PlanCont.Count = 2 And PlanCont(1).LappD = 0.0 Then
                                K = Interpolation_K(4, p, ρ)
                            ElseIf PlanCont.Count = 2 And PlanCont(0).LappG = 0.0 And PlanCont(1).LappD = 0.0 Then
                                K = Interpolation_K(1, p, ρ)
                            ElseIf PlanCont.Count = 2 Then
                                K = Interpolation_K(2, p, ρ)
                            Else
                                K = Interpolation_K(3, p, ρ)
                            End If
                        Case General.PlanCont.Count
                            If PlanCont(i - 1).LappD = 0.0 Then
                                K = Interpolation_K(4, p, ρ)
                            Else
                                K = Interpolation_K(2, p, ρ)
                            End If
                        Case Else
                            K = Interpolation_K(3, p, ρ)
                    End Select

            End Select


            ' pζ is p clamped to the range 0.005 to 0.015, used as the divisor in the limit. For
            ' example, p = 0.003 gives 0.005, and p = 0.02 gives 0.015.
            If p <= 0.005 Then
                pζ = 0.005
            ElseIf p >= 0.015 Then
                pζ = 0.015
            Else
                pζ = p
            End If

            ' The first formula adds a third term when p does not exceed ρ. Math.Max keeps the
            ' base of the 1.5 power at zero or above. For example, p = 0.003 with ρ = 0.004 gives
            ' ρ/pζ = 0.8, and a negative base would give NaN. Worked case: fck = 25, ρ = 0.005, p
            ' = 0.004, so pζ = 0.005 and the bracket is 11 + 7.5 + 0 = 18.5; with K = 1.5 and c =
            ' 1, l_d = 27.75. For fck = 36, ρ = 0.006 and p = 0.01, the second formula gives 16.4.
            If p <= ρ Then
                'Equation 7.17
                l_d = c * K * ((11 + 1.5 * bet.fck ^ 0.5 * ρ / pζ + 3.2 * bet.fck ^ 0.5 * Math.Max(ρ / pζ - 1, 0) ^ 1.5))
            Else
                'Equation 7.16
                l_d = c * K * (11 + 1.5 * bet.fck ^ 0.5 * ρ / pζ)
            End If

            ' Title row for the span. Its single cell of width 8300 spans all four columns.
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(8300, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("Travée n°" & i.ToString & ": ")
            rtf.EndCell()
            rtf.EndRow()

            ' Actual steel ratio of the span, shown as a percentage.
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("ρ")
            rtf.EndCell()
            rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("%")
            rtf.EndCell()
            rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString((p * 100).ToString("#0.00"))
            rtf.EndCell()
            ' Uses the same conditions that chose support steel above, so the label says which
            ' steel p was taken from.
            If (i = 1 And PlanCont(i - 1).LappG < 0.05) Or (i = General.PlanCont.Count And PlanCont(i - 1).LappD < 0.05) Then
                rtf.DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("Pourcentage d'armature de traction sur appui (console)")
                rtf.EndCell()
                rtf.EndRow()
            Else
                rtf.DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("Pourcentage d'armature de traction à mi-portée")
                rtf.EndCell()
                rtf.EndRow()
            End If

            ' K row, printed with two decimals.
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("K")
            rtf.EndCell()
            rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString(" ")
            rtf.EndCell()
            rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString(K.ToString("#0.00"))
            rtf.EndCell()
            rtf.DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("coef. eq 7.16")
            rtf.EndCell()
            rtf.EndRow()


            ' Only Modele 1 prints c; Modele 2 adds no row, since c is fixed there.
            Select Case Modele
                Case 1
                    rtf.BeginRow(70, 70, 70, 70, 70)
                    rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("As maj")
                    rtf.EndCell()
                    rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString(" ")
                    rtf.EndCell()
                    rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString(c.ToString("#0.00"))
                    rtf.EndCell()
                    rtf.DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("coef. majorateur issue de l'eq 7.17")
                    rtf.EndCell()
                    rtf.EndRow()
                Case 2

            End Select

            ' Limit before any span reduction. If a reduction follows, the report shows both
            ' values.
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("lim(l/d)")
            rtf.EndCell()
            rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString(" ")
            rtf.EndCell()
            rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString(l_d.ToString("#0.00"))
            rtf.EndCell()
            rtf.DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("valeur limite du rapport portée/hauteur")
            rtf.EndCell()
            rtf.EndRow()



            'bon alors la par contre je sais pas où cette condition s'applique... (art 7.4.2, la plus par simplement)
            If (Modele = 1 And PlanCont(i - 1).Lcx > 7) Or (Modele = 2 And PlanCont(i - 1).Lx > 7) Then

                ' Spans longer than 7 scale the limit by 7 / L. For example, L = 8 with l_d = 30
                ' gives 26.25. The reduced value is the one compared below.
                Select Case Modele
                    Case 1
                        l_d = 7 / PlanCont(i - 1).Lcx * l_d
                    Case 2
                        l_d = 7 / PlanCont(i - 1).Lx * l_d
                End Select

                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("lim(l/d)")
                rtf.EndCell()
                rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString(" ")
                rtf.EndCell()
                rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString(l_d.ToString("#0.00"))
                rtf.EndCell()
                rtf.DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("réduction du rapport L/d par 7/Lcx pour portée > 7m")
                rtf.EndCell()
                rtf.EndRow()
            End If

            ' Span length row: Lcx under Modele 1 and Lx otherwise, the same choice as the
            ' reduction and the comparison.
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("L")
            rtf.EndCell()
            rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("m")
            rtf.EndCell()
            rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            If Modele = 1 Then
                DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString(PlanCont(i - 1).Lcx.ToString("#0.00"))
            Else
                DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString(PlanCont(i - 1).Lx.ToString("#0.00"))
            End If
            rtf.EndCell()
            rtf.DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("Portée de la dalle")
            rtf.EndCell()
            rtf.EndRow()


            ' The depth shown is always dInf, which is also the divisor of the actual ratio below,
            ' even for spans whose p used support depth.
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("d")
            rtf.EndCell()
            rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("m")
            rtf.EndCell()
            rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString(PlanCont(i - 1).dInf.ToString("#0.000"))
            rtf.EndCell()
            rtf.DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("hauteur utile de la dalle")
            rtf.EndCell()
            rtf.EndRow()

            ' Actual L/d row followed by the verdict. The verdict cell is declared inside each
            ' Modele branch, so every row still ends with EndRow.
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("l/d")
            rtf.EndCell()
            rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString(" ")
            rtf.EndCell()
            rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            Select Case Modele
                Case 1
                    DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString((PlanCont(i - 1).Lcx / PlanCont(i - 1).dInf).ToString("#0.00"))
                    rtf.EndCell()
                    rtf.DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    ' The comparison is strict, so a ratio equal to the limit counts as failing.
                    ' For example, L = 4 and dInf = 0.16 give 25, which is below 27.75, so the
                    ' check passes.
                    If PlanCont(i - 1).Lcx / PlanCont(i - 1).dInf < l_d Then
                        DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("L/d < limite(l/d) - Rapport L/d satisfaisant - Calcul de flèche inutile")
                        rtf.EndCell()
                        rtf.EndRow()
                        ' True means the ratio check is met for span i. The caller's array is
                        ' written in place at the 1-based span index.
                        Fleche(i) = True
                    Else
                        ' False means the L/d check did not pass for this span.
                        Fleche(i) = False
                        DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("L/d > limite(l/d) - Rapport L/d Non satisfaisant - Calcul de flèche nécessaire")
                        rtf.EndCell()
                        rtf.EndRow()
                    End If

                ' Same check as Modele 1, with Lx as the span length.
                Case 2
                    DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString((PlanCont(i - 1).Lx / PlanCont(i - 1).dInf).ToString("#0.00"))
                    rtf.EndCell()
                    rtf.DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    If PlanCont(i - 1).Lx / PlanCont(i - 1).dInf < l_d Then
                        DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("L/d < limite(l/d) - Rapport L/d satisfaisant - Calcul de flèche inutile")
                        rtf.EndCell()
                        rtf.EndRow()
                        Fleche(i) = True
                    Else
                        Fleche(i) = False
                        DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteString("L/d > limite(l/d) - Rapport L/d Non satisfaisant - Calcul de flèche nécessaire")
                        rtf.EndCell()
                        rtf.EndRow()
                    End If
            End Select


        Next

        ' Closes the group opened before the header row.
        DirectCast(rtf, To_Rtf.RtfAnsiWriter).WriteEndGroup()

    End Sub

    ''' <summary>
    ''' Returns K by linear interpolation on the ratio passed as ρ (the caller's p). Below 0.005 and
    ''' above 0.015 the value is constant, and the endpoint values depend on cas. Any cas outside 1
    ''' to 4 leaves the function at its default of 0. For example, case 2 with 0.01 gives 1.75 +
    ''' 0.39 × 0.5 = 1.945.
    ''' </summary>
    Private Function Interpolation_K(ByVal cas As Integer, ByVal ρ As Double, ByVal ρ0 As Double) As Double
        Select Case cas
            ' Case 1 runs from 1.5 to 1.79.
            Case 1
                If ρ <= 0.005 Then
                    Interpolation_K = 1.5
                ElseIf ρ >= 0.015 Then
                    Interpolation_K = 1.79
                Else
                    ' At 0.005 this expression gives 1.5 and at 0.015 it gives 1.79, so the line
                    ' meets both constant ends without a jump.
                    Interpolation_K = 1.5 + 0.29 * (ρ - 0.005) / 0.01
                End If

            ' Case 2 runs from 1.75 to 2.14. For example, 0.0075 gives 1.8475.
            Case 2
                If ρ <= 0.005 Then
                    Interpolation_K = 1.75
                ElseIf ρ >= 0.015 Then
                    Interpolation_K = 2.14
                Else
                    Interpolation_K = 1.75 + 0.39 * (ρ - 0.005) / 0.01
                End If

            ' Case 3 runs from 2.0 to 2.5. For example, 0.01 gives 2.25.
            Case 3
                If ρ <= 0.005 Then
                    Interpolation_K = 2.0
                ElseIf ρ >= 0.015 Then
                    Interpolation_K = 2.5
                Else
                    Interpolation_K = 2 + 0.5 * (ρ - 0.005) / 0.01
                End If

            ' Case 4 has the lowest values, 0.6 to 0.71. For example, 0.01 gives 0.655.
            Case 4
                If ρ <= 0.005 Then
                    Interpolation_K = 0.6
                ElseIf ρ >= 0.015 Then
                    Interpolation_K = 0.71
                Else
                    Interpolation_K = 0.6 + 0.11 * (ρ - 0.005) / 0.01
                End If


        End Select
    End Function


End Module
