' Builds two parts of an RTF calculation report for a multi-span slab: a shear table comparing
' design shear with concrete shear resistance, and fire-resistance checks for each span in
' PlanCont. Calcul_au_Feu walks the spans and prints the construction provisions and a section
' header once. It then hands each span with a fire rating to Calcul_au_Feu_dalle_regle_simple,
' passing a flag that picks between two tables of minimum thickness and axis distance. When the
' flag is false and Aff.δ is below 0.85, the minimum thickness comes from hA_feu instead. In that
' case, support resisting moments from Mur are also compared with half the largest positive moment
' found by Miso_Max. Failed checks append at most one line per span to Aff.msg_Avertiss, and each
' method opens and closes its own RTF group on the shared writer.
Imports Plancher_BA_EC2.General
Imports To_Rtf
Partial Module Code_Eurocode


    ''' <summary>
    ''' Writes one shear table for a span: a header row, six value rows and a closing verdict row.
    ''' V1 and V2 are multiplied by 1000 before display and comparison, while Vrdc1 and Vrdcmin are
    ''' printed and compared as given, so the caller must pass V1 and V2 in a unit 1000 times larger
    ''' than the one used for the two resistances.
    ''' </summary>
    Private Sub Tab_Tranchant(i1 As Integer, V1 As Double, V2 As Double,
                              d As Double,
                              Vrdc1 As Double, Vrdcmin As Double,
                              ByRef rtf As RtfAnsiTextWriter)

        rtf.WriteStartGroup()

        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 9

        ' Each row declares the same four cell widths so the columns line up; changing one width
        ' means changing it in every row and in the verdict cell below.
        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Variables")
        rtf.EndCell()
        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Unité")
        rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Valeur")
        rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Observations")
        rtf.EndCell()
        rtf.EndRow()


        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("d")
        rtf.EndCell()
        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm")
        rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' d is in metres and shown in centimetres, e.g. 0.185 becomes "18.5".
        rtf.WriteString((d * 100).ToString("#0.0"))
        rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("bras de levier pour calcul eq. 6.2a 6.2b et armatures effort tranchant")
        rtf.EndCell()
        rtf.EndRow()


        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Ved_G")
        rtf.EndCell()
        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kN")
        rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' Example: V1 = 0.045 is printed as "45.0" in the kN column.
        rtf.WriteString((V1 * 1000).ToString("#,##0.0"))
        rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("║Ved║ au nu de l'appui gauche")
        rtf.EndCell()
        rtf.EndRow()


        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Ved_D")
        rtf.EndCell()
        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kN")
        rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((V2 * 1000).ToString("#,##0.0"))
        rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("║Ved║ au nu de l'appui droit")
        rtf.EndCell()
        rtf.EndRow()


        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Vrdc min")
        rtf.EndCell()
        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kN")
        rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(Vrdcmin.ToString("#,##0.0"))
        rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Effort tranchant résistant de calcul - valeur minimale Vrdc eq 6.2b")
        rtf.EndCell()
        rtf.EndRow()


        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Vrdc eq6.2a")
        rtf.EndCell()
        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kN")
        rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(Vrdc1.ToString("#,##0.0"))
        rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Effort tranchant résistant de calcul - Vrdc suivant eq 6.2a")
        rtf.EndCell()
        rtf.EndRow()


        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Vrdc")
        rtf.EndCell()
        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kN")
        rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' The retained resistance is the larger of the two values, e.g. Vrdc1 = 38.2 and Vrdcmin =
        ' 41.0 give 41.0.
        rtf.WriteString(Math.Max(Vrdc1, Vrdcmin).ToString("#,##0.0"))
        rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Valeur retenue pour Effort tranchant résistant de calcul Vrdc")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        ' The verdict cell width is the sum of the four column widths (1200 + 600 + 1000 + 6000 =
        ' 8800), so it spans the whole table.
        rtf.DeclareCell(8800, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' Shear reinforcement is reported when either support exceeds the retained resistance.
        ' Example: 45.0 > 41.0 selects the first message. A value exactly equal to the resistance
        ' falls to the Else branch.
        If V1 * 1000 > Math.Max(Vrdc1, Vrdcmin) Or
           V2 * 1000 > Math.Max(Vrdc1, Vrdcmin) Then
            rtf.WriteString(" ║Ved║ > Vrdc -> nécessité armature d'effort tranchant")
        Else
            rtf.WriteString(" ║Ved║ < Vrdc - Plancher sans armature d'effort tranchant")
        End If
        rtf.EndCell()
        rtf.EndRow()

        rtf.WriteEndGroup()

    End Sub
    ''' <summary>
    ''' Prints the fire section for all spans. A first pass writes the construction provisions once,
    ''' and a second pass writes one line or one check block per span. Miso and Mur are passed
    ''' unchanged to the per-span checker.
    ''' </summary>
    Private Sub Calcul_au_Feu(Miso(,,) As Double, Mur(,,,) As Double,
                              ByRef rtf As RtfAnsiTextWriter)

        Dim i1 As Integer
        Dim ind As Integer
        Dim verification_feu As Boolean

        'Disposition contre les dallages
        For i1 = 1 To PlanCont.Count
            ' Only the first span with Feu_REI of 1 or more is used here; Exit For stops the loop,
            ' so that span's prefab data alone decides the prefab lines printed.
            With PlanCont(i1 - 1)
                If .Feu_REI >= 1 Then

                    rtf.WriteStartGroup()
                    rtf.FontSize = 12
                    rtf.FontSize = 9
                    rtf.WriteString(" ► Dispositions constructives:")
                    rtf.NewLine()
                    rtf.WriteString("Disposition contre les éclatements: la teneur en eau du béton doit être inférieure à 3%.")
                    rtf.NewLine()
                    'si prefa -> verif esp < 2cm
                    If .Prefa = True Then
                        ' Prefa_esp is in metres; the limit of 0.02 means 2 cm, and a gap of
                        ' exactly 2 cm is accepted.
                        rtf.WriteString("L'espace entre prédalles ne doit pas dépasser 2cm: actuellement prévue " & (.Prefa_esp * 100).ToString("#0.0") & " cm ")
                        If .Prefa_esp <= 0.02 Then
                            rtf.WriteString("→ OK")
                            rtf.NewLine()
                        Else
                            rtf.WriteString("→ NS")
                            rtf.NewLine()
                        End If

                        rtf.WriteString("La profondeur du joint ne doit pas dépasser la moitié de la hauteur de la dalle: actuellement prévue " & (.Prefa_h * 100).ToString("#0.0") & " cm ")
                        ' The joint depth fails only when it exceeds half the slab height, e.g. H
                        ' = 0.20 and Prefa_h = 0.12 give 12 > 10 cm, so NS.
                        If .Prefa_h > .H / 2 Then
                            rtf.WriteString("→ NS")
                            rtf.NewLine()
                        Else
                            rtf.WriteString("→ OK")
                            rtf.NewLine()
                        End If
                    End If
                    rtf.NewLine()
                    rtf.WriteEndGroup()
                    Exit For
                End If

            End With
        Next

        ' ind makes the "Vérifications structurales" header print only before the first span that
        ' has a fire rating.
        ind = 0
        For i1 = 1 To PlanCont.Count
            With PlanCont(i1 - 1)

                'si pas de critère
                If .Feu_REI <= 0 Then
                    rtf.WriteStartGroup()
                    rtf.FontSize = 12
                    rtf.FontSize = 9
                    rtf.WriteString("- Travée " & i1.ToString & ": aucune stabilité au feu demandée.")
                    rtf.NewLine()
                    rtf.WriteEndGroup()
                Else
                    If ind = 0 Then
                        rtf.WriteStartGroup()
                        rtf.FontSize = 12
                        rtf.FontSize = 9
                        rtf.WriteString(" ► Vérifications structurales:")
                        rtf.NewLine()
                        ' The 0.85 threshold on Aff.δ is the same one the checker uses to choose
                        ' between the table values and hA_feu, so the method text printed here
                        ' matches the path taken below.
                        If Aff.δ < 0.85 Then
                            rtf.WriteString(" Calcul de stabilité au feu établi suivant méthode du §5.7.3(2) de l'AN à l'EN1992-1-2.")
                        Else
                            rtf.WriteString(" Calcul de stabilité au feu établi suivant les valeurs du tableau 5.8 de l'EN1992-1-2.")
                        End If
                        rtf.NewLine()
                        rtf.WriteEndGroup()
                        ind = 1
                    End If

                    ' Cases are tested in order, so with two spans i1 = 2 is handled by Case 2,
                    ' and Case PlanCont.Count is reached only for the last span of three or more.
                    Select Case i1
                        Case 1
                            If PlanCont.Count = 1 Then
                                Call Calcul_au_Feu_dalle_regle_simple(True, 1, Miso, Mur, verification_feu, rtf)
                            Else

                                ' When there are several spans and the first span's LappG is 0.05
                                ' or less, no check is run and nothing is printed for span 1.
                                If .LappG > 0.05 Then
                                    'ancienne règle: petit porte à faux 
                                    If PlanCont.Count = 2 And PlanCont(1).LappD < 0.05 Then
                                        Call Calcul_au_Feu_dalle_regle_simple(True, 1, Miso, Mur, verification_feu, rtf)
                                    Else
                                        Call Calcul_au_Feu_dalle_regle_simple(False, 1, Miso, Mur, verification_feu, rtf)
                                    End If
                                End If
                            End If

                        Case 2
                            'deux travées avec porte à faux ou trois travées
                            If PlanCont(0).LappG < 0.05 And PlanCont.Count = 2 And PlanCont(1).LappD > 0.05 Then
                                Call Calcul_au_Feu_dalle_regle_simple(True, 2, Miso, Mur, verification_feu, rtf)
                            ElseIf PlanCont(0).LappG < 0.05 AndAlso PlanCont.Count = 3 AndAlso PlanCont(2).LappD < 0.05 Then
                                Call Calcul_au_Feu_dalle_regle_simple(True, 2, Miso, Mur, verification_feu, rtf)
                            Else
                                Call Calcul_au_Feu_dalle_regle_simple(False, 2, Miso, Mur, verification_feu, rtf)
                            End If

                        ' The last span of three or more is checked, as continuous, only when its
                        ' LappD exceeds 0.05; otherwise nothing is printed for it.
                        Case PlanCont.Count
                            'dernière travée de plusieurs
                            If PlanCont(PlanCont.Count - 1).LappD > 0.05 Then
                                Call Calcul_au_Feu_dalle_regle_simple(False, i1, Miso, Mur, verification_feu, rtf)
                            End If
                        Case Else
                            'cas courant
                            Call Calcul_au_Feu_dalle_regle_simple(False, i1, Miso, Mur, verification_feu, rtf)

                    End Select
                End If
            End With
        Next

    End Sub

    ''' <summary>
    ''' Checks one span against fire rules and writes its block. The minimum slab height feu_a and
    ''' minimum bottom-bar axis distance feu_b are chosen first, then compared with H, the floor
    ''' covering and H − dInf. The verification_feu argument is passed through but not assigned
    ''' here.
    ''' </summary>
    Private Sub Calcul_au_Feu_dalle_regle_simple(ISOSTATIQUE As Boolean, i1 As Integer, Miso(,,) As Double, Mur(,,,) As Double,
                                          ByRef verification_feu As Boolean, ByRef rtf As RtfAnsiTextWriter)

        Dim pb_feu As Integer = 0
        Dim nbBarresD As Integer = 0
        Dim a3 As Double
        Dim a(3) As Double
        Dim feu_a As Double
        Dim feu_b As Double
        Dim indFeu As Boolean = False

        With PlanCont(i1 - 1)

            ' All limits are in metres and are printed multiplied by 100 as centimetres. A Feu_REI
            ' outside the listed cases leaves feu_a and feu_b at 0, so the height and
            ' axis-distance checks pass.
            If ISOSTATIQUE = True Then
                Select Case .Feu_REI
                    Case 1
                        feu_a = 0.06 : feu_b = 0.01
                    Case 2
                        feu_a = 0.08 : feu_b = 0.02
                    Case 3
                        feu_a = 0.1 : feu_b = 0.03
                    Case 4
                        feu_a = 0.12 : feu_b = 0.04
                    Case 5
                        feu_a = 0.15 : feu_b = 0.055
                    Case 6
                        feu_a = 0.175 : feu_b = 0.065
                End Select
            Else
                'ISOSTATIQUE = False
                If Aff.δ >= 0.85 Then
                    Select Case .Feu_REI
                        Case 1
                            feu_a = 0.06 : feu_b = 0.01
                        Case 2
                            feu_a = 0.08 : feu_b = 0.01
                        Case 3
                            feu_a = 0.1 : feu_b = 0.015
                        Case 4
                            feu_a = 0.12 : feu_b = 0.02
                        Case 5
                            feu_a = 0.15 : feu_b = 0.03
                        Case 6
                            feu_a = 0.175 : feu_b = 0.04
                    End Select
                Else
                    ' In this path the minimum height comes from hA_feu, and Feu_REI 6 leaves
                    ' feu_b at 0. indFeu then switches the height test to H alone and turns on the
                    ' support-moment checks further down.
                    feu_a = hA_feu(i1)
                    Select Case .Feu_REI
                        Case 1
                            feu_b = 0.01
                        Case 2
                            feu_b = 0.015
                        Case 3
                            feu_b = 0.02
                        Case 4
                            feu_b = 0.025
                        Case 5
                            feu_b = 0.04
                    End Select
                    indFeu = True
                End If
            End If


            rtf.WriteStartGroup()
            rtf.FontSize = 12 : rtf.FontSize = 10 : rtf.Underline = True : rtf.WriteString("- Travée " & i1.ToString & ": ") : rtf.FontSize = 9 : rtf.Underline = False : rtf.NewLine()
            ' This check runs on every path and sets pb_feu, so any later failure on this span
            ' adds no further warning.
            If .Prefa_esp > 0.02 Then
                rtf.WriteString("  - espace entre prédalles doit être inférieur à 2 cm.") : rtf.NewLine()
                Aff.msg_Avertiss.Add("Calcul au feu: pb sur travée " & i1.ToString)
                pb_feu = 1
            End If
            ' In the table paths the floor covering feu_EpCarrelage is added to H. Example: H =
            ' 0.08 with a 0.02 covering against feu_a = 0.10 gives 0.10, which passes.
            If (.H + .feu_EpCarrelage) < feu_a And Not indFeu Then
                rtf.WriteString("  - hauteur dalle insuffisante, doit être supérieure à = " & (feu_a * 100).ToString("#0.0") & " cm minimum (l'épaisseur d'un revêtement de sol incombustible peut compter) - NS") : rtf.NewLine()
                If pb_feu = 0 Then
                    Aff.msg_Avertiss.Add("Calcul au feu: pb sur travée " & i1.ToString)
                    pb_feu = 1
                End If
            ElseIf (.H + .feu_EpCarrelage) >= feu_a And Not indFeu Then
                rtf.WriteString("  - hauteur dalle suffisante (+ ep carrelage éventuel), h minimal = " & (feu_a * 100).ToString("#0.0") & " cm.") : rtf.NewLine()
            End If
            If .H < feu_a And indFeu Then
                rtf.WriteString("  - hauteur dalle insuffisante, doit être supérieure à = " & (feu_a * 100).ToString("#0.0") & " cm minimum (l'épaisseur d'un revêtement de sol incombustible peut compter) - NS") : rtf.NewLine()
                If pb_feu = 0 Then
                    Aff.msg_Avertiss.Add("Calcul au feu - hauteur dalle insuffisant: pb sur travée " & i1.ToString)
                    pb_feu = 1
                End If
            ElseIf .H >= feu_a And indFeu Then
                rtf.WriteString("  - hauteur dalle suffisante (+ ep carrelage éventuel), h minimal = " & (feu_a * 100).ToString("#0.0") & " cm - OK") : rtf.NewLine()
            End If

            ' a3 is the slab height minus dInf. Example: H = 0.18 and dInf = 0.15 give 0.03, which
            ' meets feu_b = 0.03 because the test is strict less-than.
            a3 = .H - .dInf
            If a3 < feu_b Then
                rtf.WriteString("  - distance à l'axe de l'armature inférieure insuffisante, doit être supérieure à = " & (feu_b * 100).ToString("#0.0") & " cm minimum - NS") : rtf.NewLine()
                If pb_feu = 0 Then
                    Aff.msg_Avertiss.Add("Calcul au feu - distance à l'axe de l'armature inférieure: pb sur travée " & i1.ToString)
                    pb_feu = 1
                End If
            Else
                rtf.WriteString("  - distance à l'axe de l'armature inférieure suffisante, distance minimale = " & (feu_b * 100).ToString("#0.0") & " cm - OK") : rtf.NewLine()
            End If

            ' Span 1 checks only its right support, the last span checks only its left support,
            ' and any other span checks both. Each compares Mur with half of Miso_Max for this
            ' span.
            If indFeu Then
                Select Case i1
                    Case 1
                        ' The last Mur index is the bar count of the support's upper
                        ' reinforcement: the TS list when Type_Acier_Travée is 1, otherwise the
                        ' LitSup list.
                        If .Type_Acier_Travée = 1 Then
                            nbBarresD = .TS_AppD.Count
                        Else
                            nbBarresD = .LitSupD.Count
                        End If
                        ' Example: Miso_Max = 0.060 gives a threshold of 30.0 kN.m; Mur = 0.025
                        ' prints 25.0 < 30.0 and NS.
                        If Mur(1, i1, 3, nbBarresD) < 0.5 * Miso_Max(i1, Miso) Then
                            rtf.WriteString("  - le ferraillage sur appui droit n'équilibre pas 50% du moment isostatique en travée: " & (Mur(1, i1, 3, nbBarresD) * 1000).ToString("#,##0.0") & " < " & (0.5 * Miso_Max(i1, Miso) * 1000).ToString("#,##0.0") & " kN.m - NS") : rtf.NewLine()
                            If pb_feu = 0 Then
                                Aff.msg_Avertiss.Add("Calcul au feu - moment résistant sur appui droit insuffisant: pb sur travée " & i1.ToString)
                                pb_feu = 1
                            End If
                        Else
                            rtf.WriteString("  - le ferraillage sur appui droit > 50% du moment isostatique en travée: " & (Mur(1, i1, 3, nbBarresD) * 1000).ToString("#,##0.0") & " < " & (0.5 * Miso_Max(i1, Miso) * 1000).ToString("#,##0.0") & " kN.m - OK") : rtf.NewLine()
                        End If

                    ' With two spans this case takes i1 = 2, because Case 1 has already taken i1 =
                    ' 1.
                    Case PlanCont.Count
                        If .Type_Acier_Travée = 1 Then
                            nbBarresD = .TS_AppG.Count
                        Else
                            nbBarresD = .LitSupG.Count
                        End If
                        If Mur(1, i1, 2, nbBarresD) < 0.5 * Miso_Max(i1, Miso) Then
                            rtf.WriteString("  - le ferraillage sur appui gauche n'équilibre pas 50% du moment isostatique en travée: " & (Mur(1, i1, 2, nbBarresD) * 1000).ToString("#,##0.0") & " < " & (0.5 * Miso_Max(i1, Miso) * 1000).ToString("#,##0.0") & " kN.m - NS") : rtf.NewLine()
                            If pb_feu = 0 Then
                                Aff.msg_Avertiss.Add("Calcul au feu - moment résistant sur appui gauche insuffisant: pb sur travée " & i1.ToString)
                                pb_feu = 1
                            End If
                        Else
                            rtf.WriteString("  - le ferraillage sur appui gauche > 50% du moment isostatique en travée: " & (Mur(1, i1, 2, nbBarresD) * 1000).ToString("#,##0.0") & " < " & (0.5 * Miso_Max(i1, Miso) * 1000).ToString("#,##0.0") & " kN.m - OK") : rtf.NewLine()
                        End If
                    Case Else
                        If .Type_Acier_Travée = 1 Then
                            nbBarresD = .TS_AppG.Count
                        Else
                            nbBarresD = .LitSupG.Count
                        End If
                        If Mur(1, i1, 2, nbBarresD) < 0.5 * Miso_Max(i1, Miso) Then
                            rtf.WriteString("  - le ferraillage sur appui gauche n'équilibre pas 50% du moment isostatique en travée: " & (Mur(1, i1, 2, nbBarresD) * 1000).ToString("#,##0.0") & " < " & (0.5 * Miso_Max(i1, Miso) * 1000).ToString("#,##0.0") & " kN.m - NS") : rtf.NewLine()
                            If pb_feu = 0 Then
                                Aff.msg_Avertiss.Add("Calcul au feu - moment résistant sur appui gauche insuffisant: pb sur travée " & i1.ToString)
                                pb_feu = 1
                            End If
                        Else
                            rtf.WriteString("  - le ferraillage sur appui gauche > 50% du moment isostatique en travée: " & (Mur(1, i1, 2, nbBarresD) * 1000).ToString("#,##0.0") & " < " & (0.5 * Miso_Max(i1, Miso) * 1000).ToString("#,##0.0") & " kN.m - OK") : rtf.NewLine()
                        End If

                        If .Type_Acier_Travée = 1 Then
                            nbBarresD = .TS_AppD.Count
                        Else
                            nbBarresD = .LitSupD.Count
                        End If
                        If Mur(1, i1, 3, nbBarresD) < 0.5 * Miso_Max(i1, Miso) Then
                            rtf.WriteString("  - le ferraillage sur appui droit n'équilibre pas 50% du moment isostatique en travée: " & (Mur(1, i1, 3, nbBarresD) * 1000).ToString("#,##0.0") & " < " & (0.5 * Miso_Max(i1, Miso) * 1000).ToString("#,##0.0") & " kN.m - NS") : rtf.NewLine()
                            If pb_feu = 0 Then Aff.msg_Avertiss.Add("Calcul au feu - moment résistant sur appui droit insuffisant: pb sur travée " & i1.ToString)
                        Else
                            rtf.WriteString("  - le ferraillage sur appui droit > 50% du moment isostatique en travée: " & (Mur(1, i1, 3, nbBarresD) * 1000).ToString("#,##0.0") & " < " & (0.5 * Miso_Max(i1, Miso) * 1000).ToString("#,##0.0") & " kN.m - OK") : rtf.NewLine()
                        End If
                End Select

            End If
            rtf.WriteEndGroup()
        End With
    End Sub
    ''' <summary>
    ''' Returns the value used as the minimum slab height in the non-table path. For each side with
    ''' a neighbouring span, it computes -c + b / (100·d / heff − a), where heff is an averaged span
    ''' length, and keeps the larger result. It reads PlanCont(i1), so for the first span it needs
    ''' at least two spans.
    ''' </summary>
    Private Function hA_feu(i1 As Integer) As Double

        Dim a As Double
        Dim b As Double
        Dim c As Double
        Dim d As Double

        Dim heff As Double
        Dim heff_A As Double

        Dim axis_distance_B As Double
        Dim axis_distance_A As Double

        With PlanCont(i1 - 1)
            Select Case .Feu_REI
                Case 1
                    ' The a, b and c coefficients depend on Feu_REI 1 to 5. For any other rating
                    ' they stay 0, and with d above 0 the formula then returns 0.
                    a = -1.81 : b = 0.882 : c = 0.0564
                Case 2
                    a = -2.67 : b = 1.289 : c = 0.0715
                Case 3
                    a = -3.64 : b = 1.868 : c = 0.1082
                Case 4
                    a = -5.28 : b = 3.097 : c = 0.186
                Case 5
                    a = -40.2 : b = 105.74 : c = 2.224
            End Select

            ' d depends on the span reinforcement type and, for type 2, on aci.classe. Any other
            ' combination leaves d at 0.
            Select Case .Type_Acier_Travée
                Case 1
                    d = 0.08
                Case 2
                    Select Case aci.classe
                        Case 1
                            d = 0.1
                        Case 2, 3
                            d = 0.25
                    End Select
            End Select

            'bords libres
            axis_distance_B = 0
            ' Both sides start at 0, so a side that is never computed cannot win the final
            ' Math.Max against a positive result from the other side.
            axis_distance_A = 0

            Select Case i1
                Case 1
                    If PlanCont.Count > 2 Then
                        ' With more than two spans the second span is weighted by 0.8. With
                        ' exactly two, both lengths count in full, e.g. Lx = 4.0 and 6.0 give heff
                        ' = 5.0.
                        heff = (.Lx + 0.8 * PlanCont(i1).Lx) / 2
                    Else
                        heff = (.Lx + PlanCont(i1).Lx) / 2
                    End If
                    ' Example: Feu_REI 1, d = 0.08 and heff = 5.0 give 100·0.08/5 = 1.6, a
                    ' denominator of 1.6 + 1.81 = 3.41, 0.882/3.41 ≈ 0.2587 and a result of about
                    ' 0.2023. Because a is negative, the denominator stays positive for positive
                    ' heff.
                    axis_distance_B = -c + b / ((100 * d) / heff - a)

                Case 2
                    If PlanCont.Count = 2 Then
                        heff = (.Lx + PlanCont(i1 - 2).Lx) / 2
                        axis_distance_B = -c + b / ((100 * d) / heff - a)
                    Else
                        ' Side A pairs this span, weighted by 0.8, with the first span in full.
                        heff_A = (0.8 * .Lx + PlanCont(i1 - 2).Lx) / 2
                        axis_distance_A = -c + b / ((100 * d) / heff_A - a)
                        If PlanCont.Count > 3 Then
                            ' With more than three spans the next span is also weighted by 0.8;
                            ' with exactly three it is the last span and counts in full.
                            heff = (0.8 * .Lx + 0.8 * PlanCont(i1).Lx) / 2
                            axis_distance_B = -c + b / ((100 * d) / heff - a)
                        Else
                            heff = (0.8 * .Lx + PlanCont(i1).Lx) / 2
                            axis_distance_B = -c + b / ((100 * d) / heff - a)
                        End If
                    End If

                Case PlanCont.Count
                    ' The last span counts in full and the previous span is weighted by 0.8.
                    heff = (.Lx + 0.8 * PlanCont(i1 - 2).Lx) / 2
                    axis_distance_B = -c + b / ((100 * d) / heff - a)

                Case Else
                    ' Any other span computes both sides with both lengths weighted by 0.8,
                    ' including when the next span is the last one.
                    heff = (0.8 * .Lx + 0.8 * PlanCont(i1).Lx) / 2
                    axis_distance_B = -c + b / ((100 * d) / heff - a)
                    heff_A = (0.8 * .Lx + 0.8 * PlanCont(i1 - 2).Lx) / 2
                    axis_distance_A = -c + b / ((100 * d) / heff_A - a)
            End Select
        End With

        ' The stricter of the two sides is returned; for an end span the unused side stays 0.
        Return Math.Max(axis_distance_B, axis_distance_A)

    End Function

    ''' <summary>
    ''' Scans every ELU combination from 1 to Aff.ELU and every position of span i1 in Miso for the
    ''' largest value above 0. If no moment is positive it returns 0, which makes every 50 % support
    ''' check above pass.
    ''' </summary>
    Private Function Miso_Max(i1 As Integer, Miso(,,) As Double) As Double
        Dim MmaxTemp As Double = 0 'moment maximum positif sur la travee i1
        Dim j As Integer
        Dim i As Integer
        For j = 1 To Aff.ELU
            ' Positions run from 0 to the truncated value of Lcx·100, e.g. Lcx = 4.237 gives
            ' indices 0 to 423, so Miso must be sized at least that far for this span.
            For i = 0 To CInt(Fix(PlanCont(i1 - 1).Lcx * 100))
                If Miso(j, i1, i) > MmaxTemp Then
                    MmaxTemp = Miso(j, i1, i)
                End If
            Next i
        Next j
        Return MmaxTemp
    End Function

    Private Sub Protection_incendie(ByRef epfeu As Double)

    End Sub

End Module
