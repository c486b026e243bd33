' Checks the anchorage of bottom reinforcement at the two supports of one slab span and reports it
' in an RTF calculation note; the span is taken from PlanCont by its 1-based number.
' Verification_Acier_sur_appui_HA gets four values per support from Effort_Traction_Appui: a strut
' value, the tension to anchor, the shear and the moment. It derives the design steel strength and
' the required steel area, writes the tables, then sends each support to an end-support routine or
' to Ancrage_appui_Intermediaire, depending on where the span sits in the slab. The end-support
' routines raise the required area to the minimum flexural area and compare it with the first and
' second bottom layers. They call Ancrage_lit once for each layer that must be anchored, passing
' the stress that layer carries. When the layers cannot cover the area, they write bar extents
' back into the layer data and add a warning to Aff.msg_Avertiss.
Imports System.Math
Imports To_Rtf
Imports To_Rtf.Layout
Partial Module Code_Eurocode

#Region "Vérification acier sur appui"
    ''' <summary>
    ''' i1 is a 1-based span number: PlanCont(i1 - 1) and the comparisons with
    ''' General.PlanCont.Count further down both depend on it. ELU_ELS chooses the steel partial
    ''' factor. d is passed on to Effort_Traction_Appui and to the minimum-area check of the
    ''' end-support routine.
    ''' </summary>
    Private Sub Verification_Acier_sur_appui_HA(ELU_ELS As Integer, i1 As Integer, d As Double, M As Double(,,), V As Double(,,), ByRef rtf As RtfAnsiTextWriter) ' Vérification de l'ancrage des aciers sur appui
        Dim typeTexte As String

        Dim appui As Int32
        Dim AglTemp As Double
        Dim lambd As Double '  Angle de la bielle
        ' Only indices 1 (left) and 2 (right) are used. The array goes to the anchorage routines,
        ' and values set for the left support stay in place while the right support is handled.
        Dim LA(2) As Double   ' Longueur d'ancrage des aciers
        Dim LGauche(2) As Double
        Dim z As Double
        Dim fyd As Double
        Dim γs As Double

        ' Calculs préliminaires
        ' …………………………………
        Dim Ang(2), LG(2), Mg(2) As Double
        ' Fills index 1 (left) and index 2 (right) of each array, read below as: Ang, the strut
        ' value; LGauche, the tension FE; LG, the shear Ved; and Mg, the moment Med. Index 0 of
        ' these arrays is not read in this routine.
        Effort_Traction_Appui(ELU_ELS, i1, d, M, V, Ang, LGauche, LG, Mg)

        ' Only the values 1 and 2 assign γs; fyd below depends on one of them having been chosen.
        Select Case ELU_ELS
            Case 1
                γs = aci.γsd
            Case 2
                γs = aci.γsa
        End Select

        ' Design yield strength, e.g. fyk = 500 and γs = 1.15 give fyd = 434.78 in the unit of
        ' fyk; it converts the tension into a steel area further down.
        fyd = aci.fyk / γs

        Dim p As Plancher = PlanCont(i1 - 1)

        With p
            ' Before any anchorage is worked out, the first bottom layer is reset to span the
            ' whole length, from 0 to Lx, for both the ULS and SLS positions.
            .LitInf(0).X1acier = 0
            .LitInf(0).X1acierLS = 0
            .LitInf(0).X2acier = .Lx
            .LitInf(0).X2acierLS = .Lx
            ' Lever arm taken as 0.9 times the bottom effective depth; in this routine it is only
            ' printed in the table.
            z = 0.9 * .dInf
            ' Only a count of exactly 2 gives the two-layer wording; any other count is reported
            ' as a single layer.
            If .LitInf.Count = 2 Then
                typeTexte = "2 lits inférieurs."
            Else
                typeTexte = "1 seul lit inférieur."
            End If
        End With


        ' Affichage des résultats
        ' …………………………………
        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 9
        rtf.Bold = True
        rtf.WriteString("  ■ Vérification de l'ancrage des aciers sur appui")
        rtf.Bold = False

        rtf.NewLine()
        rtf.NewLine()

        rtf.WriteString("La travée comporte " & typeTexte)
        rtf.NewLine()

        rtf.NewParagraph()

        ' Every four-column row repeats the cell widths 1200, 800, 1000 and 5500 so the columns
        ' line up; single-cell rows use 8300, the sum of the four.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("Variables")
        rtf.EndCell()
        rtf.DeclareCell(800, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("Unité")
        rtf.EndCell()
        rtf.DeclareCell(1000, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("Valeur")
        rtf.EndCell()
        rtf.DeclareCell(5500, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("Observations")
        rtf.EndCell()
        rtf.EndRow()

        With PlanCont(i1 - 1)

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("As1")
            rtf.EndCell()
            rtf.DeclareCell(800, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("cm²/ml")
            rtf.EndCell()
            rtf.DeclareCell(1000, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell()
            ' Type 1 shows the area of the first TS_trav item through aci.As_long. Type 2 divides
            ' the layer area by Ly to get an area per metre of width. The factor 10000 turns m²
            ' into cm², e.g. 0.000565 m² over Ly = 1 gives 5.65. Any other type leaves the cell
            ' blank.
            Select Case .Type_Acier_Travée
                Case 1 ' FERAILLAGE PAR TRONCON DROIT
                    rtf.WriteString((aci.As_long(.TS_trav(0).indTS) * 10000).ToString("#0.00"))
                Case 2 '  FERAILLAGE PAR LIT CONTINU
                    rtf.WriteString((.LitInf(0).Aire() * 10000 / .Ly).ToString("#0.00"))
            End Select
            rtf.EndCell()
            rtf.DeclareCell(5500, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("Aire répartie du lit inférieur n°1")
            rtf.EndCell()
            rtf.EndRow()
            ' The As2 row depends on LitInf having two layers, even under type 1, where the value
            ' itself is read from TS_trav(1).
            If .LitInf.Count = 2 Then
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString("As2")
                rtf.EndCell()
                rtf.DeclareCell(800, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString("cm²/ml")
                rtf.EndCell()
                rtf.DeclareCell(1000, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                Select Case .Type_Acier_Travée
                    Case 1 ' FERAILLAGE PAR TRONCON DROIT
                        rtf.WriteString((aci.As_long(.TS_trav(1).indTS) * 10000).ToString("#0.00"))
                    Case 2 '  FERAILLAGE PAR LIT CONTINU
                        rtf.WriteString((.LitInf(1).Aire() * 10000 / .Ly).ToString("#0.00"))
                End Select

                rtf.EndCell()
                rtf.DeclareCell(5500, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString("Aire répartie du lit inférieur n°2")
                rtf.EndCell()
                rtf.EndRow()
            End If

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("z")
            rtf.EndCell()
            rtf.DeclareCell(800, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("m")
            rtf.EndCell()
            rtf.DeclareCell(1000, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString(z.ToString("#0.000"))
            rtf.EndCell()
            rtf.DeclareCell(5500, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString(" z = 0.9.d")
            rtf.EndCell()
            rtf.EndRow()

            ' Closes the group opened for the span table; each support below gets its own group.
            rtf.WriteEndGroup()

            ' appui 1 is the left support and appui 2 the right one, matching indices 1 and 2 of
            ' the arrays filled above.
            For appui = 1 To 2

                ' Affichage des résultats
                ' …………………………………
                rtf.WriteStartGroup()
                rtf.FontSize = 12
                rtf.FontSize = 9

                If appui = 1 Then
                    typeTexte = "Appui gauche"

                Else
                    typeTexte = "Appui droit"

                End If

                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(8300, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString(typeTexte)
                rtf.EndCell()
                rtf.EndRow()

                ' Ang is treated as the cotangent of the strut angle and the result is in degrees:
                ' Ang = 1 gives 45.00 and Ang = 2.5 gives Atan(0.4) = 21.80. With Ang = 0, Double
                ' division gives infinity and Atan returns 90.
                lambd = Atan(1 / Ang(appui)) * 180 / PI

                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString("Θ'")
                rtf.EndCell()
                rtf.DeclareCell(800, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString("°")
                rtf.EndCell()
                rtf.DeclareCell(1000, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString(lambd.ToString("#0.00"))
                rtf.EndCell()
                rtf.DeclareCell(5500, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString("angle de la bielle moyenne d'appui")
                rtf.EndCell()
                rtf.EndRow()

                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString("|Ved|")
                rtf.EndCell()
                rtf.DeclareCell(800, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString("kN")
                rtf.EndCell()
                ' LG is replaced by its absolute value in the array itself, so any later read of
                ' LG(appui) sees the positive value.
                If LG(appui) < 0 Then LG(appui) = -LG(appui)
                rtf.DeclareCell(1000, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()

                ' Scaled by 1000 to match the kN unit in the previous cell; LGauche and Mg are
                ' scaled the same way below.
                rtf.WriteString((LG(appui) * 1000).ToString("#,##0.00"))

                rtf.EndCell()
                rtf.DeclareCell(5500, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString("au nu de l'appui - En valeur absolue.")
                rtf.EndCell()
                rtf.EndRow()

                ' The moment row appears only for a support shared with a neighbouring span. With
                ' three spans, span 1 shows it only on the right, span 3 only on the left, and
                ' span 2 on both sides. With a single span it never appears.
                If General.PlanCont.Count > 1 And
                   ((i1 = 1 And appui = 2) Or
                    (i1 = General.PlanCont.Count And appui = 1) Or
                    (i1 > 1 And i1 < General.PlanCont.Count)) Then
                    rtf.BeginRow(70, 70, 70, 70, 70)
                    rtf.DeclareCell(1200, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    rtf.BeginCell()
                    rtf.WriteString("Med")
                    rtf.EndCell()
                    rtf.DeclareCell(800, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    rtf.BeginCell()
                    rtf.WriteString("kN.m")
                    rtf.EndCell()
                    rtf.DeclareCell(1000, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    rtf.BeginCell()
                    rtf.WriteString((Mg(appui) * 1000).ToString("#0.00"))
                    rtf.EndCell()
                    rtf.DeclareCell(5500, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    rtf.BeginCell()
                    rtf.WriteString("Moment sur appui - En valeur algébrique.")
                    rtf.EndCell()
                    rtf.EndRow()
                End If

                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString("FE")
                rtf.EndCell()
                rtf.DeclareCell(800, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString("kN")
                rtf.EndCell()
                ' A negative tension means there is no force to anchor; the row shows "<0" and
                ' points to the detailing rule instead of a value.
                If LGauche(appui) < 0 Then
                    typeTexte = "<0"
                Else
                    typeTexte = (LGauche(appui) * 1000).ToString("#,##0.00")
                End If
                rtf.DeclareCell(1000, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString(typeTexte)
                rtf.EndCell()
                If LGauche(appui) < 0 Then
                    typeTexte = "Uniquement disposition constructive applicable (voir ci-dessous)"
                Else
                    typeTexte = " Effort de traction à ancrer sur l'appui"
                End If

                rtf.DeclareCell(5500, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString(typeTexte)
                rtf.EndCell()
                rtf.EndRow()

                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString("Agl") 'Aire de section d'acier en cm²
                rtf.EndCell()
                rtf.DeclareCell(800, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString("cm²")
                rtf.EndCell()
                ' Required area Agl = FE / fyd, e.g. FE = 0.1 and fyd = 434.78 give 0.00023, shown
                ' as 2.30 cm². With negative tension it is set to 0, and the end-support routine
                ' later raises it to the minimum area.
                If LGauche(appui) < 0 Then
                    typeTexte = "S.O."
                    AglTemp = 0
                Else
                    AglTemp = LGauche(appui) / fyd
                    typeTexte = (AglTemp * 10000).ToString("#,##0.00")
                End If
                rtf.DeclareCell(1000, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString(typeTexte)
                rtf.EndCell()
                If LGauche(appui) < 0 Then
                    typeTexte = "1ier lit prolongé sur appui (disp. constructive)"
                Else
                    typeTexte = "Section minimale pour reprise effort de traction"
                End If

                rtf.DeclareCell(5500, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString(typeTexte)
                rtf.EndCell()
                rtf.EndRow()

                ' Closes this support's table before dispatching, because the anchorage routines
                ' open and close their own groups on the same writer.
                rtf.WriteEndGroup()

                ' Select Case takes the first matching branch. For a single span, i1 = 1 matches
                ' Case 1 before Case General.PlanCont.Count, so that second branch only ever
                ' handles the last span of a slab with several spans.
                Select Case i1
                    Case 1
                        If General.PlanCont.Count = 1 Then
                            ' Appui : REPRISE EFFORT de TRACTION sur Appui de RIVE en appui simple
                            LA(1) = .LappG - .enrLat
                            ' In a single span both supports are end supports, so both lengths are
                            ' set on each pass, each reduced by enrLat.
                            LA(2) = .LappD - .enrLat
                            Ancrage_appui_About_HA(i1, appui, ELU_ELS, AglTemp, fyd, LGauche, LA, d, rtf)
                        Else
                            Select Case appui
                                Case 1
                                    ' Appui : REPRISE EFFORT de TRACTION sur Appui de RIVE
                                    LA(1) = .LappG - .enrLat
                                    Ancrage_appui_About_HA(i1, appui, ELU_ELS, AglTemp, fyd, LGauche, LA, d, rtf)
                                Case 2
                                    ' Appui : REPRISE EFFORT de TRACTION sur Appui INTERMEDIAIRE
                                    LA(2) = .LappD
                                    ' A support shared with the next span uses the full LappD with
                                    ' no enrLat deduction, unlike the end supports.
                                    Ancrage_appui_Intermediaire(i1, appui, AglTemp, LA, LGauche, rtf)
                            End Select
                        End If
                    Case General.PlanCont.Count
                        Select Case appui
                            Case 1
                                ' Appui : REPRISE EFFORT de TRACTION sur Appui INTERMEDIAIRE
                                LA(1) = .LappG
                                ' The left support of the last span is shared with the previous
                                ' span, so the full LappG is used.
                                Ancrage_appui_Intermediaire(i1, appui, AglTemp, LA, LGauche, rtf)
                            Case 2
                                ' Appui : REPRISE EFFORT de TRACTION sur Appui de RIVE
                                LA(2) = .LappD - .enrLat
                                ' The right support of the last span is an end support, so its
                                ' length is reduced by enrLat.
                                Ancrage_appui_About_HA(i1, appui, ELU_ELS, AglTemp, fyd, LGauche, LA, d, rtf)
                        End Select
                    Case Else ' Appui : REPRISE EFFORT de TRACTION sur Appui INTERMEDIAIRE
                        LA(1) = .LappG
                        LA(2) = .LappD
                        ' An inner span has neighbours on both sides, so both supports use their
                        ' full lengths.
                        Ancrage_appui_Intermediaire(i1, appui, AglTemp, LA, LGauche, rtf)
                End Select

            Next

        End With

    End Sub
#End Region


#Region "Recherche longueur ancrage sur appui de rive - Armatures Tranches droites"
    ''' <summary>
    ''' Makes the same three-way decision as Ancrage_appui_About_HA. Here each layer's area is the
    ''' whole value aci.As_long returns for a TS_trav item, with no division by Ly. FE and Lappui
    ''' are indexed by appui (1 or 2), and fyd comes in as the full design strength.
    ''' </summary>
    Private Sub Ancrage_appui_About_TS(i1 As Integer, appui As Int32, ELU_ELS As Integer, agl As Double, fyd As Double, FE As Double(), Lappui As Double(), d As Double, ByRef rtf As RtfAnsiTextWriter)

        rtf.WriteStartGroup()
        rtf.FontSize = 12
        rtf.FontSize = 9

        Dim typeTexte As String
        Dim L1 As Double
        Dim AglMiniTemp As Double
        Dim AglMini As Double

        Dim p As Plancher = PlanCont(i1 - 1)

        ' Pourcent_mini_acier_flexion returns the minimum area in AglMini. Raising agl to it means
        ' a zero area, from a negative tension, still leads to anchoring the minimum steel.
        Pourcent_mini_acier_flexion(i1, d, AglMini)
        If agl < AglMini Then agl = AglMini
        AglMiniTemp = aci.As_long(p.TS_trav(0).indTS)

        ' Case 1: the first layer alone covers agl. Case 2: two layers exist and together cover
        ' it. Otherwise the layers fall short, or there is only one layer and agl exceeds it.
        If agl <= AglMiniTemp Then '------------------------------------------------------------------ LIT n°1 ET n°2 NON ANCRE
            ' fyd is replaced by the stress the first layer actually carries: FE / As1, e.g. 0.1 /
            ' 0.0005 = 200. This lets Ancrage_lit size the anchorage for that lower stress.
            fyd = FE(appui) / aci.As_long(p.TS_trav(0).indTS)
            Ancrage_lit(appui, i1, 1, Lappui(appui), 1, ELU_ELS, fyd, 0, L1, False)
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(8300, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("Agl < As1  -> Lit n°1 totalement ancré- Prise en compte section mini (= " & (AglMini * 10000).ToString("#0.00") & " cm²)")
            rtf.EndCell()
            rtf.EndRow()

        ElseIf p.TS_trav.Count > 1 AndAlso agl < aci.As_long(p.TS_trav(0).indTS) + aci.As_long(p.TS_trav(1).indTS) Then
            If agl < aci.As_long(p.TS_trav(0).indTS) + aci.As_long(p.TS_trav(1).indTS) Then '-------- UN SEUL LIT NON ANCRE
                ' The first layer is not enough on its own, so it is anchored at the full fyd
                ' received as argument.
                Ancrage_lit(appui, i1, 1, Lappui(appui), 1, ELU_ELS, fyd, 0, L1, False)
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(8300, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString(" Agl < As1 + As2 - Ancrage des 2 lits n°1 et n°2 - Prise en compte section mini (= " & (AglMini * 10000).ToString("#0.00") & " cm²)")
                rtf.EndCell()
                rtf.EndRow()

                ' The second layer takes what the first cannot: with FE = 0.3, fyd = 400 and As1 =
                ' As2 = 0.0005, the first carries 0.2 and the second needs (0.3 − 0.2) / 0.0005 =
                ' 200.
                fyd = (FE(appui) - aci.As_long(p.TS_trav(0).indTS) * fyd) / aci.As_long(p.TS_trav(1).indTS)
                Ancrage_lit(appui, i1, 2, Lappui(appui), 1, ELU_ELS, fyd, 0, L1, False)

            End If
        Else
            ' j keeps its default value of 0, so the single-layer branch writes to the first item.
            Dim j As Integer
            Select Case p.TS_trav.Count
                Case 1
                    If appui = 1 Then
                        ' L1 is half the support length, truncated to two decimals: Lappui = 0.37
                        ' gives Int(18.5) / 100 = 0.18. The layer is extended to the span end, and
                        ' the other two length fields are set to zero.
                        L1 = Int(Lappui(1) * 50) / 100
                        p.TS_trav(j).X1acier = 0
                        p.TS_trav(j).X1acierLS = 0
                        p.TS_trav(j).L13acier = L1
                        p.TS_trav(j).L12acier = 0
                        p.TS_trav(j).L11acier = 0
                    Else
                        L1 = Int(Lappui(2) * 50) / 100
                        p.TS_trav(j).X2acier = p.Lx
                        p.TS_trav(j).X2acierLS = p.Lx
                        p.TS_trav(j).L23acier = L1
                        p.TS_trav(j).L22acier = 0
                        p.TS_trav(j).L21acier = 0
                    End If
                    ' Only counts of 1 and 2 give typeTexte a value before the row below writes
                    ' it.
                    typeTexte = " Agl > As1 et 1 seul lit d'armature dimensionné! "

                Case 2
                    If appui = 1 Then
                        L1 = Int(Lappui(1) * 50) / 100
                        For j = 0 To 1
                            p.TS_trav(j).X1acier = 0
                            p.TS_trav(j).X1acierLS = 0
                            p.TS_trav(j).L13acier = L1
                            p.TS_trav(j).L12acier = 0
                            p.TS_trav(j).L11acier = 0
                        Next
                    Else
                        L1 = Int(Lappui(2) * 50) / 100
                        For j = 0 To 1
                            p.TS_trav(j).X2acier = p.Lx
                            p.TS_trav(j).X2acierLS = p.Lx
                            p.TS_trav(j).L23acier = L1
                            p.TS_trav(j).L22acier = 0
                            p.TS_trav(j).L21acier = 0
                        Next
                    End If
                    typeTexte = " Agl > As1 + As2 et 2 lits d'armature dimensionnés! "
            End Select

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(8300, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString(typeTexte)
            rtf.EndCell()
            rtf.EndRow()

            ' typeTexte is reused to hold the side name, which is placed inside the warning built
            ' next.
            Select Case appui
                Case 1
                    typeTexte = "gauche"
                Case 2
                    typeTexte = "droit"
            End Select


            typeTexte = "Ancrage appui About travée n°" & i1.ToString & " :" & System.Environment.NewLine &
                        " L'ancrage sur appui de rive " & typeTexte &
                        " nécessite soit des armatures complémentaires ou soit l'ancrage du 2ième lit." &
                        " Disposition non implémentée dans cette version logicielle!"
            ' The warning goes into the list kept by Aff; this routine only adds to it and never
            ' reads it.
            Aff.msg_Avertiss.Add(typeTexte)
        End If

        rtf.WriteEndGroup()
    End Sub
#End Region

#Region "Recherche longueur ancrage sur appui de rive - Armatures en lits continus"
    ''' <summary>
    ''' Called by Verification_Acier_sur_appui_HA for end supports. Each bottom layer's area is
    ''' LitInf(k).Aire() / Ly, an area per metre of width, and agl is compared against those values.
    ''' FE holds the tensions and Lappui the usable support lengths, both indexed by appui.
    ''' </summary>
    Private Sub Ancrage_appui_About_HA(i1 As Integer, appui As Int32, ELU_ELS As Integer, agl As Double, fyd As Double, FE As Double(), Lappui As Double(), d As Double, ByRef rtf As RtfAnsiTextWriter)
        ' Initialised here because only layer counts of 1 and 2 assign it before the row that
        ' writes it.
        Dim typeTexte As String = String.Empty

        rtf.WriteStartGroup()
        rtf.FontSize = 12
        rtf.FontSize = 9

        Dim L1, AglMini As Double

        Dim p As Plancher = PlanCont(i1 - 1)

        ' The required area is raised to the minimum flexural area, so a support with no tension
        ' (agl = 0) still gets the minimum steel anchored.
        Pourcent_mini_acier_flexion(i1, d, AglMini)
        If agl < AglMini Then agl = AglMini

        ' Same three cases as the TS routine: the first layer alone is enough; two layers are
        ' needed and enough; or the available layers fall short.
        If agl <= p.LitInf(0).Aire() / p.Ly Then '------------------------------------------------------------ LIT n°1 ET n°2 NON ANCRE
            ' The first layer works below fyd. For example, FE = 0.1 with a per-width area of
            ' 0.0005 gives a stress of 200, and Ancrage_lit uses it for layer 1.
            fyd = FE(appui) / (p.LitInf(0).Aire() / p.Ly)
            Ancrage_lit(appui, i1, 1, Lappui(appui), 1, ELU_ELS, fyd, 0, L1, False)
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(8300, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("Agl < As1  -> Lit n°1 totalement ancré - Prise en compte section mini (= " & (AglMini * 10000).ToString("#0.00") & " cm²)")
            rtf.EndCell()
            rtf.EndRow()

        ElseIf p.LitInf.Count > 1 AndAlso agl < p.LitInf(0).Aire() / p.Ly + p.LitInf(1).Aire() / p.Ly Then
            If agl < p.LitInf(0).Aire() / p.Ly + p.LitInf(1).Aire() / p.Ly Then '--------------- UN SEUL LIT NON ANCRE
                ' Layer 1 is saturated, so it is anchored at the full fyd passed in by the caller.
                Ancrage_lit(appui, i1, 1, Lappui(appui), 1, ELU_ELS, fyd, 0, L1, False)
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(8300, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell()
                rtf.WriteString(" Agl < As1 + As2 - Ancrage des 2 lits n°1 et n°2 - Prise en compte section mini (= " & (AglMini * 10000).ToString("#0.00") & " cm²)")
                rtf.EndCell()
                rtf.EndRow()

                ' The second layer carries the remainder, e.g. FE = 0.3, fyd = 400 and 0.0005 per
                ' layer give (0.3 − 0.2) / 0.0005 = 200 for layer 2.
                fyd = (FE(appui) - p.LitInf(0).Aire() / p.Ly * fyd) / (p.LitInf(1).Aire() / p.Ly)
                Ancrage_lit(appui, i1, 2, Lappui(appui), 1, ELU_ELS, fyd, 0, L1, False)

            End If
        Else
            ' j is 0 by default, so the one-layer branch writes to LitInf(0).
            Dim j As Integer
            Select Case p.LitInf.Count
                Case 1
                    If appui = 1 Then
                        ' The layer runs to the span end (0 on the left, Lx on the right), with a
                        ' support length of half of Lappui truncated to two decimals, e.g. 0.37
                        ' gives 0.18.
                        L1 = Int(Lappui(1) * 50) / 100
                        p.LitInf(j).X1acier = 0
                        p.LitInf(j).X1acierLS = 0
                        p.LitInf(j).L13acier = L1
                        p.LitInf(j).L12acier = 0
                        p.LitInf(j).L11acier = 0
                    Else
                        L1 = Int(Lappui(2) * 50) / 100
                        p.LitInf(j).X2acier = p.Lx
                        p.LitInf(j).X2acierLS = p.Lx
                        p.LitInf(j).L23acier = L1
                        p.LitInf(j).L22acier = 0
                        p.LitInf(j).L21acier = 0
                    End If
                    typeTexte = " Agl > As1 et 1 seul lit d'armature dimensionné! "

                Case 2
                    If appui = 1 Then
                        L1 = Int(Lappui(1) * 50) / 100
                        For j = 0 To 1
                            p.LitInf(j).X1acier = 0
                            p.LitInf(j).X1acierLS = 0
                            p.LitInf(j).L13acier = L1
                            p.LitInf(j).L12acier = 0
                            p.LitInf(j).L11acier = 0
                        Next
                    Else
                        L1 = Int(Lappui(2) * 50) / 100
                        For j = 0 To 1
                            p.LitInf(j).X2acier = p.Lx
                            p.LitInf(j).X2acierLS = p.Lx
                            p.LitInf(j).L23acier = L1
                            p.LitInf(j).L22acier = 0
                            p.LitInf(j).L21acier = 0
                        Next
                    End If
                    typeTexte = " Agl > As1 + As2 et 2 lits d'armature dimensionnés! "
            End Select

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(8300, Color.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString(typeTexte)
            rtf.EndCell()
            rtf.EndRow()

            Select Case appui
                Case 1
                    typeTexte = "gauche"
                Case 2
                    typeTexte = "droit"
            End Select


            ' The message names the span and the side so that the warning list points to the
            ' support concerned.
            typeTexte = "Ancrage appui About travée n°" & i1.ToString & " :" & System.Environment.NewLine &
                        " L'ancrage sur appui de rive " & typeTexte &
                        " nécessite soit des armatures complémentaires ou soit l'ancrage du 2ième lit." &
                        " Disposition non implémentée dans cette version logicielle!"
            Aff.msg_Avertiss.Add(typeTexte)
        End If

        ' Closes the group opened at the start of this routine, whichever of the three cases was
        ' taken.
        rtf.WriteEndGroup()
    End Sub
#End Region


End Module
