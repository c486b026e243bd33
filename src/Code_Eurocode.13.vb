' Writes into an RTF report the check that a span's bottom reinforcement is anchored at its two
' supports, for the span numbered i1 in the list PlanCont. It first gets the support forces from
' Effort_Traction_Appui and works out the design steel strength. It then prints a table of the
' bottom layers and lever arm, followed by one table per support. Each support's table is then
' passed to Ancrage_appui_About_TS for an end support, or to Ancrage_appui_Intermediaire for a
' support shared with a neighbouring span. The two routines receive the required area, strength
' and available length.
Partial Module Code_Eurocode

    Private Sub Verification_Acier_sur_appui_TS(ByVal ELU_ELS As Integer, ByVal i1 As Integer, ByVal d As Double,
                                    ByVal M(,,) As Double, ByVal V(,,) As Double, ByRef rtf As To_Rtf.RtfAnsiTextWriter)

        Dim Observations As String
        Dim As_a_mini_traction_appui, z_temp, fyd As Double
        Dim FE(2) As Double
        ' The arrays lbdd, FE, Nx, Med and Effort_tranchant are only read at index 1 (left
        ' support) and index 2 (right support); index 0 is never used here.
        Dim E, lbdd(2) As Double
        Dim Nx(2) As Double
        Dim Med(2) As Double
        Dim γs As Double
        Dim Effort_tranchant(2) As Double

        ' After this call the four arrays are only read in this method, so this call is where
        ' their left and right support values come from.
        Effort_Traction_Appui(ELU_ELS, i1, d, M, V, Effort_tranchant, FE, Nx, Med)

        ' ELU_ELS picks the steel safety factor: 1 uses γsd and 2 uses γsa; any other value leaves
        ' γs at its default of 0.
        Select Case ELU_ELS
            Case 1 : γs = aci.γsd
            Case 2 : γs = aci.γsa
        End Select

        ' For example, fyk = 500 with γs = 1.15 gives fyd ≈ 434.78; the same fyd is used for both
        ' supports.
        fyd = aci.fyk / γs

        ' The list is a reference to the span's own list in PlanCont, so the assignments below
        ' change the stored reinforcement data, not a copy.
        Dim ListAcierTraTS As List(Of Ferraillage_TS) = PlanCont(i1 - 1).TS_trav

        ' The first bottom layer is set to run over the whole span, from 0 to Lx, in both
        ' coordinate pairs.
        ListAcierTraTS(0).X1acier = 0
        ListAcierTraTS(0).X1acierLS = 0
        ListAcierTraTS(0).X2acier = PlanCont(i1 - 1).Lx
        ListAcierTraTS(0).X2acierLS = PlanCont(i1 - 1).Lx

        ' The lever arm is 90 % of the bottom effective depth; for example, dInf = 0.20 gives z =
        ' 0.180.
        z_temp = 0.9 * PlanCont(i1 - 1).dInf

        ' Exactly two entries means two layers; any other count is reported as a single layer.
        If ListAcierTraTS.Count = 2 Then
            Observations = "2 lits inférieurs."
        Else
            Observations = "1 seul lit inférieur."
        End If

        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12

        rtf.FontSize = 9
        rtf.Bold = True
        rtf.WriteString("  ■ Vérification de l'ancrage des aciers sur appui")
        rtf.Bold = False
        rtf.NewLine()
        rtf.NewLine()

        rtf.WriteString("La travée comporte " & Observations)
        rtf.NewLine()
        rtf.NewParagraph()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, rtf.Black, , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("Variables")
        rtf.EndCell()
        rtf.DeclareCell(800, rtf.Black, , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("Unité")
        rtf.EndCell()
        rtf.DeclareCell(1000, rtf.Black, , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("Valeur")
        rtf.EndCell()
        rtf.DeclareCell(5500, rtf.Black, , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("Observations")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, rtf.Black, , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("As1")
        rtf.EndCell()
        rtf.DeclareCell(800, rtf.Black, , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("cm²/ml")
        rtf.EndCell()
        rtf.DeclareCell(1000, rtf.Black, , 10, 10, 10, 10)
        rtf.BeginCell()
        ' The area is held in m² per metre and printed in cm² per metre, hence the factor 10000;
        ' for example, 5.65E-4 prints as 5.65.
        rtf.WriteString((aci.As_long(ListAcierTraTS(0).indTS) * 10000).ToString("#0.00"))
        rtf.EndCell()
        rtf.DeclareCell(5500, rtf.Black, , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("Aire répartie du lit inférieur n°1")
        rtf.EndCell()
        rtf.EndRow()

        ' The second row reads entry 1, so it is written only when the list holds two layers.
        If ListAcierTraTS.Count = 2 Then
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("As2")
            rtf.EndCell()
            rtf.DeclareCell(800, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("cm²/ml")
            rtf.EndCell()
            rtf.DeclareCell(1000, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString((aci.As_long(ListAcierTraTS(1).indTS) * 10000).ToString("#0.00"))
            rtf.EndCell()
            rtf.DeclareCell(5500, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("Aire répartie du lit inférieur n°2")
            rtf.EndCell()
            rtf.EndRow()
        End If

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, rtf.Black, , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("z")
        rtf.EndCell()
        rtf.DeclareCell(800, rtf.Black, , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("m")
        rtf.EndCell()
        rtf.DeclareCell(1000, rtf.Black, , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString(z_temp.ToString("#0.000"))
        rtf.EndCell()
        rtf.DeclareCell(5500, rtf.Black, , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString(" z = 0.9.d")
        rtf.EndCell()
        rtf.EndRow()

        rtf.WriteEndGroup()

        ' The first pass reports the left support and the second pass reports the right support;
        ' each pass builds its own RTF group and then hands off to an anchorage routine.
        For imp = 1 To 2
            rtf.WriteStartGroup()
            rtf.FontSize = 12
            rtf.FontSize = 9

            If imp = 1 Then
                Observations = "Appui gauche"
            Else
                Observations = "Appui droit"
            End If

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(8300, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString(Observations)
            rtf.EndCell()
            rtf.EndRow()

            ' The value is treated as the cotangent of the strut angle and converted to degrees;
            ' for example, 2.5 gives atan(0.4) ≈ 21.80°. A value of 0 gives 1/0 = +Infinity for a
            ' Double, so the angle shows as 90.00.
            E = Math.Atan(1 / Effort_tranchant(imp)) * 180 / Math.PI

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("Θ'")
            rtf.EndCell()
            rtf.DeclareCell(800, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("°")
            rtf.EndCell()
            rtf.DeclareCell(1000, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString(E.ToString("#0.00"))
            rtf.EndCell()
            rtf.DeclareCell(5500, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("angle de la bielle moyenne d'appui")
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("|Ved|")
            rtf.EndCell()
            rtf.DeclareCell(800, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("kN")
            rtf.EndCell()

            ' The sign is dropped in the array itself, so Nx keeps its absolute value for the rest
            ' of the method.
            If Nx(imp) < 0 Then
                Nx(imp) = -Nx(imp)
            End If

            rtf.DeclareCell(1000, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            ' Forces are held in MN and printed in kN, hence the factor 1000.
            rtf.WriteString((Nx(imp) * 1000).ToString("#,##0.00"))
            rtf.EndCell()
            rtf.DeclareCell(5500, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("au nu de l'appui - En valeur absolue.")
            rtf.EndCell()
            rtf.EndRow()


            ' The moment row appears only at a support shared with another span. For the first
            ' span only the right support qualifies, for the last span only the left, and for a
            ' middle span both; a single-span slab never shows it.
            If PlanCont.Count > 1 And ((i1 = 1 And imp = 2) Or (i1 = PlanCont.Count And imp = 1) Or (i1 > 1 And i1 < PlanCont.Count)) Then
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, rtf.Black, , 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString("Med")
                rtf.EndCell()
                rtf.DeclareCell(800, rtf.Black, , 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString("kN.m")
                rtf.EndCell()

                rtf.DeclareCell(1000, rtf.Black, , 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString((Med(imp) * 1000).ToString("#0.00"))
                rtf.EndCell()
                rtf.DeclareCell(5500, rtf.Black, , 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString("Moment sur appui - En valeur algébrique.")
                rtf.EndCell()
                rtf.EndRow()
            End If

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("FE")
            rtf.EndCell()
            rtf.DeclareCell(800, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("kN")
            rtf.EndCell()

            ' A negative tie force is shown only as "<0", and the row then points to the detailing
            ' rule instead of a value.
            If FE(imp) < 0 Then
                Observations = "<0"
            Else
                Observations = (FE(imp) * 1000).ToString("#,##0.00")
            End If

            rtf.DeclareCell(1000, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString(Observations)
            rtf.EndCell()

            If FE(imp) < 0 Then
                Observations = "Uniquement disposition constructive applicable (voir ci-dessous)"
            Else
                Observations = " Effort de traction à ancrer sur l'appui"
            End If

            rtf.DeclareCell(5500, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString(Observations)
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("Agl")
            rtf.EndCell()
            rtf.DeclareCell(800, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("cm²")
            rtf.EndCell()

            ' The required area is FE / fyd; for example, FE = 0.1 MN and fyd = 434.78 give
            ' 2.30E-4 m², which prints as 2.30 cm². A negative FE sets the area to 0, and that 0
            ' is what the anchorage routine then receives.
            If FE(imp) < 0 Then
                Observations = "S.O."
                As_a_mini_traction_appui = 0
            Else
                As_a_mini_traction_appui = FE(imp) / fyd
                Observations = (As_a_mini_traction_appui * 10000).ToString("#,##0.00")
            End If
            rtf.DeclareCell(1000, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString(Observations)
            rtf.EndCell()

            If FE(imp) < 0 Then
                Observations = "1ier lit prolongé sur appui (disp. constructive)"
            Else
                Observations = "Section minimale pour reprise effort de traction"
            End If
            rtf.DeclareCell(5500, rtf.Black, , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString(Observations)
            rtf.EndCell()
            rtf.EndRow()

            rtf.WriteEndGroup()

            ' Case order matters: when the slab has one span, i1 = 1 equals PlanCont.Count, and
            ' Case 1 is matched first.
            Select Case i1
                Case 1
                    ' With one span both supports are end supports, so both lengths are set on
                    ' each pass, reduced by enrLat, before the end-support anchorage check.
                    If PlanCont.Count = 1 Then
                        lbdd(1) = PlanCont(i1 - 1).LappG - PlanCont(i1 - 1).enrLat
                        lbdd(2) = PlanCont(i1 - 1).LappD - PlanCont(i1 - 1).enrLat
                        Ancrage_appui_About_TS(i1, imp, ELU_ELS, As_a_mini_traction_appui, fyd, FE, lbdd, d, rtf)
                    Else
                        If imp = 1 Then
                            lbdd(1) = PlanCont(i1 - 1).LappG - PlanCont(i1 - 1).enrLat
                            Ancrage_appui_About_TS(i1, imp, ELU_ELS, As_a_mini_traction_appui, fyd, FE, lbdd, d, rtf)
                        Else
                            ' The right support of the first span is shared with the next span, so
                            ' its full LappD is used without subtracting enrLat.
                            lbdd(2) = PlanCont(i1 - 1).LappD
                            Ancrage_appui_Intermediaire(i1, imp, As_a_mini_traction_appui, lbdd, FE, rtf)
                        End If
                    End If
                ' For the last span the left support is shared with the previous span, while the
                ' right support is an end support and so has enrLat subtracted.
                Case PlanCont.Count
                    If imp = 1 Then
                        lbdd(1) = PlanCont(i1 - 1).LappG
                        Ancrage_appui_Intermediaire(i1, imp, As_a_mini_traction_appui, lbdd, FE, rtf)
                    Else
                        lbdd(2) = PlanCont(i1 - 1).LappD - PlanCont(i1 - 1).enrLat
                        Ancrage_appui_About_TS(i1, imp, ELU_ELS, As_a_mini_traction_appui, fyd, FE, lbdd, d, rtf)
                    End If
                ' Both supports of a middle span are shared, so both use the full LappG and LappD
                ' with the intermediate-support check.
                Case Else
                    lbdd(1) = PlanCont(i1 - 1).LappG
                    lbdd(2) = PlanCont(i1 - 1).LappD
                    Ancrage_appui_Intermediaire(i1, imp, As_a_mini_traction_appui, lbdd, FE, rtf)
            End Select
        Next

        ' Only the local reference is cleared; the list itself stays attached to PlanCont(i1 - 1).
        ListAcierTraTS = Nothing

    End Sub

End Module
