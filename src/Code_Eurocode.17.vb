' Works out anchorage lengths for the reinforcement layers of continuous beam spans, and writes
' the support section of the RTF calculation report. Ancrage_lit compares the straight length from
' Lscel_droit with the available support length lappui. When it does not fit, it uses
' Ancrage_courbe instead, then stores abscissas and three length pieces on the PlanCont layer
' chosen by j + additif and the span's steel type. verification_appui walks PlanCont to print
' support dimensions through Appui_About and Appui_Intermediaire, then tabulates reactions per
' support and combination and records uplift warnings in Aff.msg_Avertiss. Span numbers i1 start
' at one, while PlanCont is indexed from zero, hence every PlanCont(i1 - 1).
Imports To_Rtf

Partial Module Code_Eurocode


    ''' <summary>
    ''' Fills the anchorage data of one bar layer of span i1. appui = 1 selects the left end in the
    ''' span case, and any other value selects the right end. calcul_Ancrage is one-based into the
    ''' layer lists. LacierTot receives a total length only in cases 1, 5 and 6; the other cases
    ''' leave it as the caller passed it.
    ''' </summary>
    Private Sub Ancrage_lit(appui As Integer, i1 As Integer, _
                            calcul_Ancrage As Integer, _
                            lappui As Double, j As Integer, _
                            ELU_ELS As Integer, σsd As Double, additif As Integer, Optional ByRef LacierTot As Double = 0, _
                            Optional ByVal Partie_Courante As Boolean = False)

        ' L11, L12 and L13 start at zero and are passed to Ancrage_courbe, whose values are what
        ' the branches below store.
        Dim L11, L12, L13 As Double
        L11 = 0.0
        L12 = 0.0
        L13 = 0.0

        ' A curved anchorage is only worked out when the straight length needed exceeds the length
        ' lappui available on the support.
        If Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, Partie_Courante) > lappui Then
            Ancrage_courbe(lappui, calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, L11, L12, L13, True, 1)

        Else
            L11 = 0
            L12 = 0
            ' -10 is a marker meaning the straight length fits. Every branch below tests L13 = -10
            ' and then stores a straight length from Lscel_droit instead of L13.
            L13 = -10
        End If

        With PlanCont(i1 - 1)
            ' The sum j + additif routes to the bar family: 1 span bottom bars, 11 left support
            ' top bars, 12 right support top bars, 5 and 6 left and right support layers, 40 and
            ' 41 layers listed under TS_AppH/TS_AppB or LitSupH/LitSupB.
            Select Case j + additif
                Case 1
                    'on booche la largeur de la poutre virtuelle
                    '.dInf serait intéressant si on prenait tous les aciers égaux!!!!

                    If appui = 1 Then
                        ' Steel type 1 writes into TS_trav and type 2 into LitInf. Any other value
                        ' writes nothing and leaves LacierTot unchanged.
                        Select Case .Type_Acier_Travée
                            Case 1
                                ' At the left end the bar starts at abscissa 0, and its pieces go
                                ' into the L1x fields.
                                .TS_trav(calcul_Ancrage - 1).X1acier = 0
                                .TS_trav(calcul_Ancrage - 1).X1acierLS = 0

                                ' When the straight length was kept, it is recomputed with j fixed
                                ' at 1 and Partie_Courante False, whatever was passed in.
                                If L13 = -10 Then
                                    .TS_trav(calcul_Ancrage - 1).L13acier = Lscel_droit(calcul_Ancrage - 1, 1, i1, ELU_ELS, σsd, False)
                                Else
                                    .TS_trav(calcul_Ancrage - 1).L13acier = L13
                                End If

                                .TS_trav(calcul_Ancrage - 1).L12acier = L12
                                .TS_trav(calcul_Ancrage - 1).L11acier = L11
                                ' The total is the sum of the three stored pieces, so with the
                                ' straight marker it equals the straight length, because L11 and
                                ' L12 are 0.
                                LacierTot = .TS_trav(calcul_Ancrage - 1).L13acier + .TS_trav(calcul_Ancrage - 1).L12acier + .TS_trav(calcul_Ancrage - 1).L11acier
                            Case 2




                                .LitInf(calcul_Ancrage - 1).X1acier = 0
                                .LitInf(calcul_Ancrage - 1).X1acierLS = 0

                                If L13 = -10 Then
                                    .LitInf(calcul_Ancrage - 1).L13acier = Lscel_droit(calcul_Ancrage - 1, 1, i1, ELU_ELS, σsd, False)
                                Else
                                    .LitInf(calcul_Ancrage - 1).L13acier = L13
                                End If

                                .LitInf(calcul_Ancrage - 1).L12acier = L12
                                .LitInf(calcul_Ancrage - 1).L11acier = L11
                                LacierTot = .LitInf(calcul_Ancrage - 1).L13acier + .LitInf(calcul_Ancrage - 1).L12acier + .LitInf(calcul_Ancrage - 1).L11acier
                        End Select

                    Else
                        Select Case .Type_Acier_Travée
                            Case 1
                                With .TS_trav(calcul_Ancrage - 1)
                                    ' At the right end the bar ends at the span length Lx, and its
                                    ' pieces go into the mirrored L2x fields.
                                    .X2acier = PlanCont(i1 - 1).Lx
                                    .X2acierLS = PlanCont(i1 - 1).Lx

                                    If L13 = -10 Then
                                        .L23acier = Lscel_droit(calcul_Ancrage - 1, 1, i1, ELU_ELS, σsd, False)
                                    Else
                                        .L23acier = L13
                                    End If

                                    .L22acier = L12
                                    .L21acier = L11
                                    LacierTot = .L23acier + .L22acier + .L21acier
                                End With
                            Case 2
                                With .LitInf(calcul_Ancrage - 1)
                                    .X2acier = PlanCont(i1 - 1).Lx
                                    .X2acierLS = PlanCont(i1 - 1).Lx

                                    If L13 = -10 Then
                                        .L23acier = Lscel_droit(calcul_Ancrage - 1, 1, i1, ELU_ELS, σsd, False)
                                    Else
                                        .L23acier = L13
                                    End If

                                    .L22acier = L12
                                    .L21acier = L11
                                    LacierTot = .L23acier + .L22acier + .L21acier
                                End With
                        End Select


                    End If

                ' Left support top bars run from 0 to about a fifth of the span. Lengths here are
                ' truncated to two decimals and LacierTot is not touched.
                Case 11
                    Select Case .Type_Acier_Appui_Gauche
                        Case 1
                            With .TS_AppG(calcul_Ancrage - 1)
                                .X1acier = 0
                                .X1acierLS = 0
                                ' A fifth of Lx is raised by one hundredth before truncating: Lx =
                                ' 5 gives 0.2 * 5 * 100 + 1 = 101, so X2acier = 1.01.
                                .X2acier = Math.Truncate(0.2 * PlanCont(i1 - 1).Lx * 100 + 1) / 100
                                ' The LS abscissa is pulled back from the bar end by the straight
                                ' length.
                                .X2acierLS = .X2acier - Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, True)

                                If L13 = -10 Then
                                    ' Truncation keeps two decimals toward zero: 1.234 becomes
                                    ' 123.4, then 123, then 1.23.
                                    .L13acier = Math.Truncate(Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, True) * 100) / 100
                                Else
                                    .L13acier = Math.Truncate(L13 * 100) / 100
                                End If

                                .L12acier = Math.Truncate(L12 * 100) / 100
                                .L11acier = Math.Truncate(L11 * 100) / 100

                            End With

                        Case 2
                            With .LitSupG(calcul_Ancrage - 1)
                                .X1acier = 0
                                .X1acierLS = 0
                                .X2acier = Math.Truncate(0.2 * PlanCont(i1 - 1).Lx * 100 + 1) / 100
                                .X2acierLS = .X2acier - Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, False)

                                If L13 = -10 Then
                                    .L13acier = Math.Truncate(Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, True) * 100) / 100
                                Else
                                    .L13acier = Math.Truncate(L13 * 100) / 100
                                End If

                                .L12acier = Math.Truncate(L12 * 100) / 100
                                .L11acier = Math.Truncate(L11 * 100) / 100
                            End With
                    End Select
                ' Right support top bars mirror case 11: they end at Lx and start at about four
                ' fifths of the span.
                Case 12
                    Select Case .Type_Acier_Appui_Droit
                        Case 1
                            With .TS_AppD(calcul_Ancrage - 1)
                                .X2acier = PlanCont(i1 - 1).Lx
                                .X2acierLS = PlanCont(i1 - 1).Lx
                                ' Four fifths of Lx is lowered by one hundredth: Lx = 5 gives 0.8
                                ' * 5 * 100 - 1 = 399, so X1acier = 3.99.
                                .X1acier = Math.Truncate(0.8 * PlanCont(i1 - 1).Lx * 100 - 1) / 100
                                ' The LS abscissa is pushed forward from the bar start by the
                                ' straight length.
                                .X1acierLS = .X1acier + Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, True)

                                If L13 = -10 Then
                                    .L23acier = Math.Truncate(Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, True) * 100) / 100
                                Else
                                    .L23acier = Math.Truncate(L13 * 100) / 100
                                End If

                                .L22acier = Math.Truncate(L12 * 100) / 100
                                .L21acier = Math.Truncate(L11 * 100) / 100

                            End With

                        Case 2
                            With .LitSupD(calcul_Ancrage - 1)
                                .X2acier = PlanCont(i1 - 1).Lx
                                .X2acierLS = PlanCont(i1 - 1).Lx
                                .X1acier = Math.Truncate(0.8 * PlanCont(i1 - 1).Lx * 100 - 1) / 100
                                .X1acierLS = .X1acier + Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, False)

                                If L13 = -10 Then
                                    .L23acier = Math.Truncate(Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, True) * 100) / 100
                                Else
                                    .L23acier = Math.Truncate(L13 * 100) / 100
                                End If

                                .L22acier = Math.Truncate(L12 * 100) / 100
                                .L21acier = Math.Truncate(L11 * 100) / 100

                            End With

                    End Select

                ' For this layer LacierTot is L13 alone, not the sum of the three pieces.
                Case 5
                    'Les armatures sont toutes de la même section.

                    With .LitAppG

                        .X1acier = 0
                        .X1acierLS = 0

                        If L13 = -10 Then
                            ' The straight length here is read for layer index 0 with j fixed at
                            ' 5, whatever calcul_Ancrage was.
                            .L13acier = Lscel_droit(0, 5, i1, ELU_ELS, σsd, False)
                        Else
                            .L13acier = L13
                        End If

                        .L12acier = L12
                        .L11acier = L11
                        LacierTot = .L13acier

                    End With


                ' Mirrors case 5 for the right support layer: the bar ends at Lx, the pieces go
                ' into L2x, and LacierTot is L23 alone.
                Case 6


                    With .LitAppD

                        .X2acier = PlanCont(i1 - 1).Lx
                        .X2acierLS = PlanCont(i1 - 1).Lx

                        If L13 = -10 Then
                            .L23acier = Lscel_droit(0, 6, i1, ELU_ELS, σsd, False)
                        Else
                            .L23acier = L13
                        End If

                        .L22acier = L12
                        .L21acier = L11
                        LacierTot = .L23acier
                    End With

                Case 40, 41
                    ' Nothing is written for 40 or 41 unless j itself is 4.
                    If j = 4 Then

                        Select Case .Type_Acier_Travée
                            Case 1
                                ' Only the first element of each list is updated, and only when
                                ' the list is not empty, so empty lists are skipped without error.
                                If PlanCont(i1 - 1).TS_AppH.Count >= 1 Then

                                    With PlanCont(i1 - 1).TS_AppH(0)

                                        .X2acier = Math.Truncate(0.2 * PlanCont(i1 - 1).Lx * 100 + 1) / 100
                                        ' X2acier is derived as in case 11, then the LS abscissa
                                        ' is the truncated difference with the straight length.
                                        .X2acierLS = Math.Truncate((.X2acier - Lscel_droit(0, j, i1, ELU_ELS, σsd, True)) * 100) / 100

                                        If L13 = -10 Then
                                            .L13acier = Lscel_droit(0, j, i1, ELU_ELS, σsd, True)
                                        Else
                                            ' The curved length is shortened by (enrSup + 0.01)
                                            ' times Cotgt(Θ_Tr): L13 = 0.80, enrSup = 0.04 and
                                            ' Cotgt = 2 give 0.80 - 0.10 = 0.70.
                                            .L13acier = Math.Truncate((L13 - (PlanCont(i1 - 1).enrSup + 0.01) * Cotgt(PlanCont(i1 - 1).Θ_Tr)) * 100) / 100
                                        End If

                                        .L12acier = Math.Truncate(L12 * 100) / 100
                                        .L11acier = Math.Truncate(L11 * 100) / 100


                                    End With
                                End If

                                If PlanCont(i1 - 1).TS_AppB.Count >= 1 Then

                                    With PlanCont(i1 - 1).TS_AppB(0)

                                        .X2acier = Math.Truncate(0.2 * PlanCont(i1 - 1).Lx * 100 + 1) / 100
                                        .X2acierLS = Math.Truncate((.X2acier - Lscel_droit(0, j, i1, ELU_ELS, σsd, True)) * 100) / 100

                                        If L13 = -10 Then
                                            .L13acier = Lscel_droit(0, j, i1, ELU_ELS, σsd, True)
                                        Else
                                            .L13acier = Math.Truncate((L13 - (PlanCont(i1 - 1).enrSup + 0.01) * Cotgt(PlanCont(i1 - 1).Θ_Tr)) * 100) / 100
                                        End If

                                        .L12acier = Math.Truncate(L12 * 100) / 100
                                        .L11acier = Math.Truncate(L11 * 100) / 100


                                    End With
                                End If



                            Case 2



                                If PlanCont(i1 - 1).LitSupH.Count >= 1 Then
                                    With PlanCont(i1 - 1).LitSupH(0)
                                        .X2acier = Math.Truncate(0.2 * PlanCont(i1 - 1).Lx * 100 + 1) / 100
                                        .X2acierLS = Math.Truncate((.X2acier - Lscel_droit(0, j, i1, ELU_ELS, σsd, False)) * 100) / 100

                                        If L13 = -10 Then
                                            ' With the straight marker, this layer's length uses
                                            ' fixed arguments j = 4, ELU_ELS = 1 and a stress of
                                            ' 0.8 * aci.fyk rather than σsd, then takes the same
                                            ' shortening.
                                            .L13acier = Math.Truncate((Lscel_droit(0, 4, i1, 1, 0.8 * aci.fyk, False) - (PlanCont(i1 - 1).enrSup + 0.01) * Cotgt(PlanCont(i1 - 1).Θ_Tr)) * 100) / 100
                                        Else
                                            .L13acier = Math.Truncate((L13 - (PlanCont(i1 - 1).enrSup + 0.01) * Cotgt(PlanCont(i1 - 1).Θ_Tr)) * 100) / 100
                                        End If


                                        .L12acier = Math.Truncate(L12 * 100) / 100
                                        .L11acier = Math.Truncate(L11 * 100) / 100
                                    End With
                                End If


                                ' Mirrors the LitSupH update for the first LitSupB element, with
                                ' the same guard and formulas.
                                If PlanCont(i1 - 1).LitSupB.Count >= 1 Then

                                    With PlanCont(i1 - 1).LitSupB(0)

                                        .X2acier = Math.Truncate(0.2 * PlanCont(i1 - 1).Lx * 100 + 1) / 100
                                        .X2acierLS = Math.Truncate((.X2acier - Lscel_droit(0, j, i1, ELU_ELS, σsd, False)) * 100) / 100

                                        If L13 = -10 Then
                                            .L13acier = Math.Truncate((Lscel_droit(0, 4, i1, 1, 0.8 * aci.fyk, False) - (PlanCont(i1 - 1).enrSup + 0.01) * Cotgt(PlanCont(i1 - 1).Θ_Tr)) * 100) / 100
                                        Else
                                            .L13acier = Math.Truncate((L13 - (PlanCont(i1 - 1).enrSup + 0.01) * Cotgt(PlanCont(i1 - 1).Θ_Tr)) * 100) / 100
                                        End If

                                        .L12acier = Math.Truncate(L12 * 100) / 100
                                        .L11acier = Math.Truncate(L11 * 100) / 100


                                    End With
                                End If
                        End Select

                    End If

            End Select

        End With

    End Sub

    ''' <summary>
    ''' Writes report sections 5-1 (support dimensions) and 5-2 (support reactions). Ry is read as
    ''' Ry(combination, support), so its first bound must reach Aff.ELU_EQ and its second NbApp. M
    ''' is not read here.
    ''' </summary>
    Private Sub verification_appui(ByVal NbApp As Integer, ByVal Ry(,) As Double, _
                                   ByVal M(,,) As Double, ByVal V(,,) As Double, _
                                   ByRef rtf As RtfAnsiTextWriter)

        'DEFORMATIONS
        Dim i1, ida, comb As Integer
        Dim num_page As Integer = 1


        ' Each heading is wrapped in its own RTF group so the font size, underline and bold
        ' settings stay local to it.
        rtf.WriteStartGroup()
        rtf.NewParagraph()

        rtf.FontSize = 12
        rtf.FontSize = 9
        rtf.Underline = True
        rtf.Bold = True

        rtf.WriteString("5 - 1  Dimensions des appuis")

        rtf.Underline = False
        rtf.Bold = False

        rtf.NewLine()
        rtf.NewLine()
        rtf.WriteEndGroup()

        ' Each span reports the support on its own side. The neighbour's depth is read from
        ' PlanCont(i1), the next span.
        For i1 = 1 To PlanCont.Count

            With PlanCont(i1 - 1)

                ' The first matching case wins. With two spans, i1 = 1 is taken by Case 1, so the
                ' Count - 1 branch only runs from three spans up.
                Select Case i1

                    Case 1

                        ' A single span has both ends reported as end supports, using its bottom
                        ' depth.
                        If PlanCont.Count = 1 Then
                            Appui_About(i1, 1, .dInf, rtf)
                            Appui_About(i1, 2, .dInf, rtf)
                        Else
                            ' A left support shorter than 0.05 is not reported as an end support,
                            ' and the first support is given the top depth dSupD instead of dInf.
                            If .LappG < 0.05 Then
                                Appui_Intermediaire(i1, .dSupD, PlanCont(i1).dInf, V, rtf)
                            Else
                                Appui_About(i1, 1, .dInf, rtf)
                                Appui_Intermediaire(i1, .dInf, PlanCont(i1).dInf, V, rtf)
                            End If
                        End If


                    Case PlanCont.Count - 1
                        ' The support between the last two spans uses the top depth dSupG of the
                        ' last span when that span's right support is under 0.05, and its bottom
                        ' depth dInf otherwise.
                        If PlanCont(i1).LappD < 0.05 Then
                            Appui_Intermediaire(i1, .dInf, PlanCont(i1).dSupG, V, rtf)
                        Else
                            Appui_Intermediaire(i1, .dInf, PlanCont(i1).dInf, V, rtf)
                        End If
                    Case PlanCont.Count
                        ' The right end support is written only when LappD exceeds 0.05. A length
                        ' of exactly 0.05 writes nothing here, while the left end at exactly 0.05
                        ' is written.
                        If .LappD > 0.05 Then
                            Appui_About(i1, 2, .dInf, rtf)
                        End If
                    Case Else
                        ' A middle span reports the support to its right, between its own bottom
                        ' depth and the next span's.
                        Appui_Intermediaire(i1, .dInf, PlanCont(i1).dInf, V, rtf)

                End Select

            End With

        Next i1



        '***********************
        'REACTIONs D'APPUIS
        '*************************

        rtf.WriteStartGroup()
        rtf.FontSize = 12

        rtf.FontSize = 9
        rtf.Underline = True
        rtf.Bold = True

        rtf.WriteString("5 - 2  Valeurs des réactions d'appuis")

        rtf.Underline = False
        rtf.Bold = False

        rtf.NewLine()
        rtf.NewLine()
        rtf.NewParagraph()


        ' Each support gets a header row followed by one row per combination.
        For ida = 1 To NbApp

            rtf.BeginRow(70, 70, 70, 70, 70)

            ' The three cells of each combination row add up to 8800 (2200 + 3000 + 3600), the
            ' same figure as this header cell, so the columns line up under it.
            rtf.DeclareCell(8800, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)

            rtf.BeginCell(True)

            rtf.WriteString("Appui n°" & ida.ToString)

            rtf.EndCell()
            rtf.EndRow()

            ' Combinations 1 to Aff.ELU are labelled ELU STR.
            For comb = 1 To Aff.ELU

                rtf.BeginRow(70, 70, 70, 70, 70)

                rtf.DeclareCell(2200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)

                rtf.BeginCell(True)

                rtf.WriteString("Comb. n° " & comb.ToString & " - ELU STR")

                rtf.EndCell()

                rtf.DeclareCell(3000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)

                rtf.BeginCell(True)

                ' Reactions are multiplied by 1000 for display in KN: Ry = 0.0125 prints as 12.50.
                rtf.WriteString("Réaction d'appui = " & (Ry(comb, ida) * 1000).ToString("#0.00") & " KN.")

                rtf.EndCell()

                rtf.DeclareCell(3600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)

                rtf.BeginCell(True)

                ' Only a strictly positive reaction passes. Zero or negative prints the uplift
                ' note and adds a warning naming the support and combination.
                If Ry(comb, ida) > 0 Then
                    rtf.WriteString(" ")
                Else
                    rtf.WriteString(" Ry < 0 - Soulèvement de l'appui ")
                    Aff.msg_Avertiss.Add("Soulèvement de l'appui n°" & ida.ToString & _
                                         " sous la combinaison n°" & comb.ToString)
                End If

                rtf.EndCell()
                rtf.EndRow()

            Next comb

            ' Combinations after Aff.ELU up to Aff.ELU_EQ are labelled ELU EQU. If Aff.ELU_EQ is
            ' not above Aff.ELU, no row is written.
            For comb = Aff.ELU + 1 To Aff.ELU_EQ

                rtf.BeginRow(70, 70, 70, 70, 70)

                rtf.DeclareCell(2200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)

                rtf.BeginCell(True)

                rtf.WriteString("Comb. n° " & comb.ToString & " - ELU EQU")

                rtf.EndCell()

                rtf.DeclareCell(3000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)

                rtf.BeginCell(True)

                rtf.WriteString("Réaction d'appui = " & (Ry(comb, ida) * 1000).ToString("#0.00") & " KN.")

                rtf.EndCell()

                rtf.DeclareCell(3600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)

                rtf.BeginCell(True)

                If Ry(comb, ida) > 0 Then
                    rtf.WriteString(" ")
                Else
                    rtf.WriteString(" Ry < 0 - Soulèvement de l'appui ")
                    Aff.msg_Avertiss.Add("Soulèvement de l'appui n°" & ida.ToString & _
                                         " sous la combinaison n°" & comb.ToString)
                End If

                rtf.EndCell()
                rtf.EndRow()

            Next comb


        Next
        rtf.WriteEndGroup()

        ' Ry is passed ByVal, so Erase only clears this procedure's reference; the caller's
        ' variable still refers to the array.
        Erase Ry

    End Sub

End Module
