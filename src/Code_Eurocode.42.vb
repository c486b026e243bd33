' Computes anchorage lengths for slab reinforcement at the edge supports of a span, stores them in
' the span record General.PlanCont(i1 - 1), and writes a short explanation row into an RTF report.
' Ancrage_4appui_About compares agl with the areas of the first one or two layers to decide
' whether one layer, two layers or neither can carry the support force FE(appui), and calls
' Ancrage_lit_4appuis for each layer it anchors. Ancrage_lit_4appuis compares a straight length
' from Lscel_droit with the available support length and calls Ancrage_courbe when the straight
' length does not fit. It then stores lengths and bar end positions in the collection chosen by j
' and by the steel type at that position. The span number i1 and the layer number calcul_Ancrage
' are 1-based and are shifted by one before indexing. When no layer is enough, fallback lengths
' are stored and a warning is appended to General.Aff.msg_Avertiss.
Partial Module Code_Eurocode

    ''' <summary>
    ''' appui selects the edge: 1 and 2 read the X-direction layers (LitInf, or TS_trav through
    ''' As_long), and 3 and 4 read the Y-direction ones (LitInf_Y, or TS_trav through As_trans).
    ''' With Type_Acier_Travée 1, areas come from the General.aci tables through each TS_trav
    ''' entry's indTS. With type 2 they come from the layers' Aire. A second area is read only when
    ''' a second entry exists, and nbrAs counts how many were read. fyd is passed by value, so the
    ''' stress recomputed below never reaches the caller. FE and Lappui are indexed directly by
    ''' appui, so they need elements up to index 4 for the Y edges.
    ''' </summary>
    Private Sub Ancrage_4appui_About(i1 As Integer, appui As Integer, agl As Double, fyd As Double, FE() As Double, Lappui() As Double, ByRef rtf As To_Rtf.RtfAnsiTextWriter)
        rtf.WriteStartGroup()
        rtf.FontSize = 12 : rtf.FontSize = 9
        Dim nbrAs As Integer, arg As String, Ls1 As Double, As1 As Double, As2 As Double
        With General.PlanCont(i1 - 1)
            If appui > 2 Then
                Select Case .Type_Acier_Travée
                    Case 1
                        As1 = General.aci.As_trans(.TS_trav(0).indTS)
                        nbrAs = 1
                        ' TS_trav is tested with Count > 1 and the bar layers with Count = 2. In
                        ' both cases only the first two entries are used.
                        If .TS_trav.Count > 1 Then
                            As2 = General.aci.As_trans(.TS_trav(1).indTS)
                            nbrAs = 2
                        End If
                    Case 2
                        As1 = .LitInf_Y(0).Aire
                        nbrAs = 1
                        If .LitInf_Y.Count = 2 Then
                            As2 = .LitInf_Y(1).Aire
                            nbrAs = 2
                        End If
                End Select
            Else
                Select Case .Type_Acier_Travée
                    Case 1
                        As1 = General.aci.As_long(.TS_trav(0).indTS)
                        nbrAs = 1
                        If .TS_trav.Count > 1 Then
                            As2 = General.aci.As_long(.TS_trav(1).indTS)
                            nbrAs = 2
                        End If
                    Case 2
                        As1 = .LitInf(0).Aire
                        nbrAs = 1
                        If .LitInf.Count = 2 Then
                            As2 = .LitInf(1).Aire
                            nbrAs = 2
                        End If
                End Select
            End If

            ' Case one: the first layer alone covers agl, including agl equal to As1. The layer
            ' stress is the force divided by its area, so FE = 120 and As1 = 4 give fyd = 30. That
            ' layer is then anchored alone, and Ls1 receives its total length through the
            ' LacierTot argument.
            If agl <= As1 Then
                fyd = FE(appui) / As1
                ' Layer 1, j = 1 for the span layers, the available length of this edge, and
                ' ELU_ELS = 1.
                Ancrage_lit_4appuis(appui, i1, 1, Lappui(appui), 1, 1, fyd, Ls1)
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(8300, To_Rtf.RtfAnsiTextWriter.ParagraphColor._Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("Agl < As1  -> Lit n°1 totalement ancré")
                rtf.EndCell()
                rtf.EndRow()
            ElseIf nbrAs > 1 AndAlso agl < As1 + As2 Then
                If agl < As1 + As2 Then
                    Ancrage_lit_4appuis(appui, i1, 1, Lappui(appui), 1, 1, fyd, Ls1)
                    rtf.BeginRow(70, 70, 70, 70, 70)
                    rtf.DeclareCell(8300, To_Rtf.RtfAnsiTextWriter.ParagraphColor._Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString(" Agl < As1 + As2 - Ancrage des 2 lits n°1 et n°2")
                    rtf.EndCell()
                    rtf.EndRow()
                    ' Layer 2 takes the part of the force that layer 1 does not carry at stress
                    ' fyd. With FE = 120, As1 = 4, fyd = 25 and As2 = 2, the new fyd is (120 -
                    ' 100) / 2 = 10. This must come after the first call, which uses the previous
                    ' fyd.
                    fyd = (FE(appui) - As1 * fyd) / As2
                    ' Ls1 is passed again as LacierTot. Where the selected branch assigns
                    ' LacierTot, Ls1 ends up holding layer 2's total length instead of layer 1's.
                    Ancrage_lit_4appuis(appui, i1, 2, Lappui(appui), 1, 1, fyd, Ls1)
                End If
            Else
                ' Fallback: agl exceeds what the layers provide. Each affected layer end gets half
                ' the support length, truncated to the hundredth: Lappui = 0.37 gives
                ' Math.Truncate(18.5) / 100 = 0.18. The other two lengths of that end are zeroed,
                ' and the bar end is set to 0 or to the span length. i stays 0 in the single-layer
                ' cases, so only the first layer changes.
                Dim i As Integer = 0
                Select Case .Type_Acier_Travée
                    Case 1
                        ' A count other than 1 or 2 matches no case, so arg stays unassigned and
                        ' the layer data is left untouched.
                        Select Case .TS_trav.Count
                            Case 1
                                ' appui = 1 writes the start-end fields (X1 and the L1x lengths)
                                ' from Lappui(1). Any other value writes the far-end fields (X2 =
                                ' Lx and the L2x lengths) from Lappui(2).
                                If appui = 1 Then
                                    Ls1 = Math.Truncate(Lappui(1) * 50) / 100
                                    .TS_trav(i).X1acier = 0
                                    .TS_trav(i).X1acierLS = 0
                                    .TS_trav(i).L13acier = Ls1
                                    .TS_trav(i).L12acier = 0
                                    .TS_trav(i).L11acier = 0
                                Else
                                    Ls1 = Math.Truncate(Lappui(2) * 50) / 100
                                    .TS_trav(i).X2acier = .Lx
                                    .TS_trav(i).X2acierLS = .Lx
                                    .TS_trav(i).L23acier = Ls1
                                    .TS_trav(i).L22acier = 0
                                    .TS_trav(i).L21acier = 0
                                End If
                                arg = " Agl > As1 et 1 seul lit d'armature dimensionné! "
                            Case 2
                                If appui = 1 Then
                                    Ls1 = Math.Truncate(Lappui(1) * 50) / 100
                                    For i = 0 To 1
                                        .TS_trav(i).X1acier = 0
                                        .TS_trav(i).X1acierLS = 0
                                        .TS_trav(i).L13acier = Ls1
                                        .TS_trav(i).L12acier = 0
                                        .TS_trav(i).L11acier = 0
                                    Next
                                Else
                                    Ls1 = Math.Truncate(Lappui(2) * 50) / 100
                                    For i = 0 To 1
                                        .TS_trav(i).X2acier = .Lx
                                        .TS_trav(i).X2acierLS = .Lx
                                        .TS_trav(i).L23acier = Ls1
                                        .TS_trav(i).L22acier = 0
                                        .TS_trav(i).L21acier = 0
                                    Next
                                End If
                                arg = " Agl > As1 + As2 et 2 lits d'armature dimensionnés! "
                        End Select
                    Case 2
                        ' The Y edges use the LitInf_Y layers. Edge 3 writes the start end (X1 =
                        ' 0) from Lappui(3), and edge 4 writes the far end (X2 = Ly) from
                        ' Lappui(4).
                        If appui > 2 Then
                            Select Case .LitInf_Y.Count
                                Case 1
                                    If appui = 3 Then
                                        Ls1 = Math.Truncate(Lappui(3) * 50) / 100
                                        .LitInf_Y(i).X1acier = 0
                                        .LitInf_Y(i).X1acierLS = 0
                                        .LitInf_Y(i).L13acier = Ls1
                                        .LitInf_Y(i).L12acier = 0
                                        .LitInf_Y(i).L11acier = 0
                                    Else
                                        Ls1 = Math.Truncate(Lappui(4) * 50) / 100
                                        .LitInf_Y(i).X2acier = .Ly
                                        .LitInf_Y(i).X2acierLS = .Ly
                                        .LitInf_Y(i).L23acier = Ls1
                                        .LitInf_Y(i).L22acier = 0
                                        .LitInf_Y(i).L21acier = 0
                                    End If
                                    arg = " Agl > As1 et 1 seul lit d'armature dimensionné! "
                                Case 2
                                    If appui = 3 Then
                                        Ls1 = Math.Truncate(Lappui(3) * 50) / 100
                                        For i = 0 To 1
                                            .LitInf_Y(i).X1acier = 0
                                            .LitInf_Y(i).X1acierLS = 0
                                            .LitInf_Y(i).L13acier = Ls1
                                            .LitInf_Y(i).L12acier = 0
                                            .LitInf_Y(i).L11acier = 0
                                        Next
                                    Else
                                        Ls1 = Math.Truncate(Lappui(4) * 50) / 100
                                        For i = 0 To 1
                                            .LitInf_Y(i).X2acier = General.PlanCont(i1 - 1).Ly
                                            .LitInf_Y(i).X2acierLS = General.PlanCont(i1 - 1).Ly
                                            .LitInf_Y(i).L23acier = Ls1
                                            .LitInf_Y(i).L22acier = 0
                                            .LitInf_Y(i).L21acier = 0
                                        Next
                                    End If
                                    arg = " Agl > As1 + As2 et 2 lits d'armature dimensionnés! "
                            End Select
                        Else
                            ' Edges 1 and 2 with bar layers follow the same pattern on LitInf and
                            ' Lx as the TS_trav case above.
                            Select Case .LitInf.Count
                                Case 1
                                    If appui = 1 Then
                                        Ls1 = Math.Truncate(Lappui(1) * 50) / 100
                                        .LitInf(i).X1acier = 0
                                        .LitInf(i).X1acierLS = 0
                                        .LitInf(i).L13acier = Ls1
                                        .LitInf(i).L12acier = 0
                                        .LitInf(i).L11acier = 0
                                    Else
                                        Ls1 = Math.Truncate(Lappui(2) * 50) / 100
                                        .LitInf(i).X2acier = .Lx
                                        .LitInf(i).X2acierLS = .Lx
                                        .LitInf(i).L23acier = Ls1
                                        .LitInf(i).L22acier = 0
                                        .LitInf(i).L21acier = 0
                                    End If
                                    arg = " Agl > As1 et 1 seul lit d'armature dimensionné! "
                                Case 2
                                    If appui = 1 Then
                                        Ls1 = Math.Truncate(Lappui(1) * 50) / 100
                                        For i = 0 To 1
                                            .LitInf(i).X1acier = 0
                                            .LitInf(i).X1acierLS = 0
                                            .LitInf(i).L13acier = Ls1
                                            .LitInf(i).L12acier = 0
                                            .LitInf(i).L11acier = 0
                                        Next
                                    Else
                                        Ls1 = Math.Truncate(Lappui(2) * 50) / 100
                                        For i = 0 To 1
                                            .LitInf(i).X2acier = .Lx
                                            .LitInf(i).X2acierLS = .Lx
                                            .LitInf(i).L23acier = Ls1
                                            .LitInf(i).L22acier = 0
                                            .LitInf(i).L21acier = 0
                                        Next
                                    End If
                                    arg = " Agl > As1 + As2 et 2 lits d'armature dimensionnés! "
                            End Select
                        End If
                End Select

                ' The report row shows the case text chosen above. The same arg variable is then
                ' reused for the edge name and the warning text.
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(8300, To_Rtf.RtfAnsiTextWriter.ParagraphColor._Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString(arg)
                rtf.EndCell()
                rtf.EndRow()

                ' Edge names are 1 gauche, 2 droit, 3 haut and 4 bas. Any other appui leaves the
                ' previous row text in arg.
                Select Case appui
                    Case 1
                        arg = "gauche"
                    Case 2
                        arg = "droit"
                    Case 3
                        arg = "haut"
                    Case 4
                        arg = "bas"
                End Select
                arg = "Ancrage appui About travée n°" & i1.ToString & " :" &
                    Environment.NewLine & " L'ancrage sur appui de rive " & arg & " nécessite soit des armatures complémentaires ou soit l'ancrage du 2ième lit. Disposition non implémentée dans cette version logicielle!"
                ' The warning is collected instead of stopping the calculation, and the fallback
                ' lengths stored above stay in the span data.
                General.Aff.msg_Avertiss.Add(arg)
            End If
        End With
        ' Closes the group opened at the start; each branch of the With block falls through to
        ' this line, so the RTF groups stay balanced.
        rtf.WriteEndGroup()
    End Sub
    '======================================================================================= Détermination d'un ancrage à partir d'une couverture en appui
    Private Sub Ancrage_lit_4appuis(appui As Integer, i1 As Integer, calcul_Ancrage As Integer, lappui As Double, j As Integer, ELU_ELS As Integer, σsd As Double, Optional ByRef LacierTot As Double = 0,
                                    Optional Partie_Courante As Boolean = False)
        'appui = 1 ou 2 : appui gauche ou droit       appui = 3 ou 4 : appui supérieur ou inférieur
        Dim l1 As Double = 0, l2 As Double = 0, l3 As Double = 0, nbr As Integer = j, complément As Integer = 0
        ' Anchors one layer at one support. calcul_Ancrage is the 1-based layer number. j picks
        ' the steel group: 1 for the span layers chosen by Type_Acier_Travée, 2 and 3 for the top
        ' layers over the left and right supports, and 5 and 6 for LitAppG and LitAppD. ELU_ELS
        ' and σsd are forwarded to Lscel_droit. For span layers on edges 3 and 4, Lscel_droit is
        ' called with 7 instead of 1 and Ancrage_courbe receives complément = 3; every other call
        ' keeps nbr = j and complément = 0.
        If j = 1 And appui > 2 Then
            nbr = 7
            complément = 3
        End If

        ' When the straight length exceeds the available length lappui, Ancrage_courbe is called
        ' with lappui and the l1, l2, l3 variables. Otherwise l3 is set to -10, and the branches
        ' below test that value to store a fresh Lscel_droit length instead of l3. With lappui =
        ' 0.30, a straight length of 0.45 takes the first branch and 0.25 takes the second.
        If Lscel_droit(calcul_Ancrage - 1, nbr, i1, ELU_ELS, σsd, Partie_Courante) > lappui Then
            Ancrage_courbe(lappui, calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, l1, l2, l3, True, complément)
        Else
            l1 = 0
            l2 = 0
            l3 = -10
        End If

        ' Every branch below writes into this one span record. The collection written depends on
        ' j, on appui and on the steel type recorded for that position.
        With General.PlanCont(i1 - 1)
            Select Case j
                Case 1
                    Select Case appui
                        Case 1
                            Select Case .Type_Acier_Travée
                                Case 1
                                    ' Left edge: the bar starts at 0. L12 and L11 receive l2 and
                                    ' l1, which are both 0 in the straight case. LacierTot returns
                                    ' the sum of the three lengths to the caller.
                                    .TS_trav(calcul_Ancrage - 1).X1acier = 0
                                    .TS_trav(calcul_Ancrage - 1).X1acierLS = 0
                                    If l3 = -10 Then
                                        .TS_trav(calcul_Ancrage - 1).L13acier = Lscel_droit(calcul_Ancrage - 1, 1, i1, ELU_ELS, σsd)
                                    Else
                                        .TS_trav(calcul_Ancrage - 1).L13acier = l3
                                    End If
                                    .TS_trav(calcul_Ancrage - 1).L12acier = l2
                                    .TS_trav(calcul_Ancrage - 1).L11acier = l1
                                    LacierTot = .TS_trav(calcul_Ancrage - 1).L13acier + .TS_trav(calcul_Ancrage - 1).L12acier + .TS_trav(calcul_Ancrage - 1).L11acier
                                Case 2
                                    .LitInf(calcul_Ancrage - 1).X1acier = 0
                                    .LitInf(calcul_Ancrage - 1).X1acierLS = 0
                                    If l3 = -10 Then
                                        .LitInf(calcul_Ancrage - 1).L13acier = Lscel_droit(calcul_Ancrage - 1, 1, i1, ELU_ELS, σsd)
                                    Else
                                        .LitInf(calcul_Ancrage - 1).L13acier = l3
                                    End If
                                    .LitInf(calcul_Ancrage - 1).L12acier = l2
                                    .LitInf(calcul_Ancrage - 1).L11acier = l1
                                    LacierTot = .LitInf(calcul_Ancrage - 1).L13acier + .LitInf(calcul_Ancrage - 1).L12acier + .LitInf(calcul_Ancrage - 1).L11acier
                            End Select
                        Case 2
                            Select Case .Type_Acier_Travée
                                Case 1
                                    ' Right edge: both X2acier and X2acierLS are placed at the
                                    ' span length Lx.
                                    With .TS_trav(calcul_Ancrage - 1)
                                        .X2acier = PlanCont(i1 - 1).Lx
                                        .X2acierLS = PlanCont(i1 - 1).Lx
                                        If l3 = -10 Then
                                            .L23acier = Lscel_droit(calcul_Ancrage - 1, 1, i1, ELU_ELS, σsd)
                                        Else
                                            .L23acier = l3
                                        End If
                                        .L22acier = l2
                                        .L21acier = l1
                                        LacierTot = .L23acier + .L22acier + .L21acier
                                    End With
                                Case 2
                                    With .LitInf(calcul_Ancrage - 1)
                                        .X2acier = PlanCont(i1 - 1).Lx
                                        .X2acierLS = PlanCont(i1 - 1).Lx
                                        If l3 = -10 Then
                                            .L23acier = Lscel_droit(calcul_Ancrage - 1, 1, i1, ELU_ELS, σsd)
                                        Else
                                            .L23acier = l3
                                        End If
                                        .L22acier = l2
                                        .L21acier = l1
                                        LacierTot = .L23acier + .L22acier + .L21acier
                                    End With
                            End Select
                        Case 3, 4
                            Select Case .Type_Acier_Travée
                                Case 1
                                    ' Edges 3 and 4 with TS_trav store only L33, L32 and L31. No
                                    ' end position is set and LacierTot is not assigned, so the
                                    ' caller's variable keeps its previous value.
                                    With .TS_trav(calcul_Ancrage - 1)
                                        If l3 = -10 Then
                                            .L33acier = Lscel_droit(calcul_Ancrage - 1, 7, i1, ELU_ELS, σsd)
                                        Else
                                            .L33acier = l3
                                        End If
                                        .L32acier = l2
                                        .L31acier = l1
                                    End With
                                Case 2
                                    ' With bar layers on edges 3 and 4, one call fills both ends
                                    ' of the LitInf_Y layer, from 0 to Ly, with the same three
                                    ' lengths at each end. LacierTot counts one end only.
                                    With .LitInf_Y(calcul_Ancrage - 1)
                                        .X1acier = 0
                                        .X1acierLS = 0
                                        .X2acier = PlanCont(i1 - 1).Ly
                                        .X2acierLS = PlanCont(i1 - 1).Ly
                                        If l3 = -10 Then
                                            .L13acier = Lscel_droit(calcul_Ancrage - 1, 7, i1, ELU_ELS, σsd)
                                            .L23acier = Lscel_droit(calcul_Ancrage - 1, 7, i1, ELU_ELS, σsd)
                                        Else
                                            .L13acier = l3
                                            .L23acier = l3
                                        End If
                                        .L12acier = l2
                                        .L11acier = l1
                                        .L22acier = l2
                                        .L21acier = l1
                                        LacierTot = .L23acier + .L22acier + .L21acier
                                    End With
                            End Select
                    End Select
                Case 2 'Appui de Gauche
                    Select Case .Type_Acier_Appui_Gauche
                        Case 1
                            ' Top bars over the left support run from 0 to one fifth of the span
                            ' plus one hundredth, truncated: Lx = 4.5 gives Math.Truncate(90 + 1)
                            ' / 100 = 0.91. X2acierLS is that point moved back by the straight
                            ' anchorage length. All stored lengths are truncated to the hundredth,
                            ' and LacierTot is not set for j = 2 or 3.
                            With .TS_AppG(calcul_Ancrage - 1)
                                .X1acier = 0
                                .X1acierLS = 0
                                .X2acier = Math.Truncate(0.2 * PlanCont(i1 - 1).Lx * 100 + 1) / 100
                                .X2acierLS = .X2acier - Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, True)
                                If l3 = -10 Then
                                    .L13acier = Math.Truncate(Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, True) * 100) / 100
                                Else
                                    .L13acier = Math.Truncate(l3 * 100) / 100
                                End If
                                .L12acier = Math.Truncate(l2 * 100) / 100
                                .L11acier = Math.Truncate(l1 * 100) / 100
                            End With
                        Case 2
                            .LitSupG(calcul_Ancrage - 1).X1acier = 0
                            .LitSupG(calcul_Ancrage - 1).X1acierLS = 0
                            .LitSupG(calcul_Ancrage - 1).X2acier = Math.Truncate(0.2 * PlanCont(i1 - 1).Lx * 100 + 1) / 100
                            ' Unlike the TS_AppG branch, this LS offset calls Lscel_droit without
                            ' Partie_Courante, while the L13acier value below passes True.
                            .LitSupG(calcul_Ancrage - 1).X2acierLS = .LitSupG(calcul_Ancrage - 1).X2acier - Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd)
                            If l3 = -10 Then
                                .LitSupG(calcul_Ancrage - 1).L13acier = Math.Truncate(Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, True) * 100) / 100
                            Else
                                .LitSupG(calcul_Ancrage - 1).L13acier = Math.Truncate(l3 * 100) / 100
                            End If
                            .LitSupG(calcul_Ancrage - 1).L12acier = Math.Truncate(l2 * 100) / 100
                            .LitSupG(calcul_Ancrage - 1).L11acier = Math.Truncate(l1 * 100) / 100
                    End Select
                Case 3 'Appui de Droite
                    Select Case .Type_Acier_Appui_Droit
                        Case 1
                            ' Mirror of the left case: the bar ends at Lx and starts at four
                            ' fifths of the span minus one hundredth, truncated. Lx = 4.5 gives
                            ' Math.Truncate(360 - 1) / 100 = 3.59, and X1acierLS is moved forward
                            ' by the straight length.
                            With .TS_AppD(calcul_Ancrage - 1)
                                .X2acier = PlanCont(i1 - 1).Lx
                                .X2acierLS = PlanCont(i1 - 1).Lx
                                .X1acier = Math.Truncate(0.8 * PlanCont(i1 - 1).Lx * 100 - 1) / 100
                                .X1acierLS = .X1acier + Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, True)
                                If l3 = -10 Then
                                    .L23acier = Math.Truncate(Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, True) * 100) / 100
                                Else
                                    .L23acier = Math.Truncate(l3 * 100) / 100
                                End If
                                .L22acier = Math.Truncate(l2 * 100) / 100
                                .L21acier = Math.Truncate(l1 * 100) / 100
                            End With
                        Case 2
                            .LitSupD(calcul_Ancrage - 1).X2acier = .Lx
                            .LitSupD(calcul_Ancrage - 1).X2acierLS = .Lx
                            .LitSupD(calcul_Ancrage - 1).X1acier = Math.Truncate(0.8 * PlanCont(i1 - 1).Lx * 100 - 1) / 100
                            .LitSupD(calcul_Ancrage - 1).X1acierLS = .LitSupD(calcul_Ancrage - 1).X1acier + Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd)
                            If l3 = -10 Then
                                .LitSupD(calcul_Ancrage - 1).L23acier = Math.Truncate(Lscel_droit(calcul_Ancrage - 1, j, i1, ELU_ELS, σsd, True) * 100) / 100
                            Else
                                .LitSupD(calcul_Ancrage - 1).L23acier = Math.Truncate(l3 * 100) / 100
                            End If
                            .LitSupD(calcul_Ancrage - 1).L22acier = Math.Truncate(l2 * 100) / 100
                            .LitSupD(calcul_Ancrage - 1).L21acier = Math.Truncate(l1 * 100) / 100
                    End Select
                Case 5 'Appui de Gauche
                    ' LitAppG and LitAppD are single layers, so Lscel_droit receives layer index 0
                    ' and nbr 5 or 6. LacierTot returns only the straight part, not the three-part
                    ' sum used for j = 1.
                    With .LitAppG
                        .X1acier = 0
                        .X1acierLS = 0
                        If l3 = -10 Then
                            .L13acier = Lscel_droit(0, 5, i1, ELU_ELS, σsd)
                        Else
                            .L13acier = l3
                        End If
                        .L12acier = l2
                        .L11acier = l1
                        LacierTot = .L13acier
                    End With
                Case 6 'Appui de Droite
                    With .LitAppD
                        .X2acier = PlanCont(i1 - 1).Lx
                        .X2acierLS = PlanCont(i1 - 1).Lx
                        If l3 = -10 Then
                            .L23acier = Lscel_droit(0, 6, i1, ELU_ELS, σsd)
                        Else
                            .L23acier = l3
                        End If
                        .L22acier = l2
                        .L21acier = l1
                        LacierTot = .L23acier
                    End With
                ' j = 4 has no statements, so nothing is stored and LacierTot keeps its incoming
                ' value.
                Case 4
                Case 40, 41
                    If j = 4 Then
                        Select Case .Type_Acier_Travée
                            Case 1
                                If .TS_AppH.Count >= 1 Then
                                    With .TS_AppH(0)
                                        .X2acier = Math.Truncate(0.1 * PlanCont(i1 - 1).Lx * 100 + 1) / 100
                                        .X2acierLS = Math.Truncate((.X2acier - Lscel_droit(0, j, i1, ELU_ELS, σsd, True)) * 100) / 100
                                        If l3 = -10 Then
                                            .L13acier = Lscel_droit(0, j, i1, ELU_ELS, σsd, True)
                                        Else
                                            .L13acier = Math.Truncate((l3 - (PlanCont(i1 - 1).enrSup + 0.01) * Cotgt(PlanCont(i1 - 1).Θ_Tr)) * 100) / 100
                                        End If
                                        .L12acier = Math.Truncate(l2 * 100) / 100
                                        .L11acier = Math.Truncate(l1 * 100) / 100
                                    End With
                                End If
                                If .TS_AppB.Count >= 1 Then
                                    With .TS_AppB(0)
                                        .X2acier = Math.Truncate(0.1 * PlanCont(i1 - 1).Lx * 100 + 1) / 100
                                        .X2acierLS = Math.Truncate((.X2acier - Lscel_droit(0, j, i1, ELU_ELS, σsd, True)) * 100) / 100
                                        If l3 = -10 Then
                                            .L13acier = Lscel_droit(0, j, i1, ELU_ELS, σsd, True)
                                        Else
                                            .L13acier = Math.Truncate((l3 - (PlanCont(i1 - 1).enrSup + 0.01) * Cotgt(PlanCont(i1 - 1).Θ_Tr)) * 100) / 100
                                        End If
                                        .L12acier = Math.Truncate(l2 * 100) / 100
                                        .L11acier = Math.Truncate(l1 * 100) / 100
                                    End With
                                End If
                            Case 2
                                If .LitSupH.Count >= 1 Then
                                    With .LitSupH(0)
                                        .X2acier = Math.Truncate(0.1 * PlanCont(i1 - 1).Lx * 100 + 1) / 100
                                        .X2acierLS = Math.Truncate((.X2acier - Lscel_droit(0, j, i1, ELU_ELS, σsd)) * 100) / 100
                                        If l3 = -10 Then
                                            .L13acier = Math.Truncate((Lscel_droit(0, 4, i1, 1, 0.8 * aci.fyk) - (PlanCont(i1 - 1).enrSup + 0.01) * Cotgt(PlanCont(i1 - 1).Θ_Tr)) * 100) / 100
                                        Else
                                            .L13acier = Math.Truncate((l3 - (PlanCont(i1 - 1).enrSup + 0.01) * Cotgt(PlanCont(i1 - 1).Θ_Tr)) * 100) / 100
                                        End If
                                        .L12acier = Math.Truncate(l2 * 100) / 100
                                        .L11acier = Math.Truncate(l1 * 100) / 100
                                    End With
                                End If
                                If .LitSupB.Count >= 1 Then
                                    With .LitSupB(0)
                                        .X2acier = Math.Truncate(0.1 * PlanCont(i1 - 1).Lx * 100 + 1) / 100
                                        .X2acierLS = Math.Truncate((.X2acier - Lscel_droit(0, j, i1, ELU_ELS, σsd)) * 100) / 100
                                        If l3 = -10 Then
                                            .L13acier = Math.Truncate((Lscel_droit(0, 4, i1, 1, 0.8 * aci.fyk) - (PlanCont(i1 - 1).enrSup + 0.01) * Cotgt(PlanCont(i1 - 1).Θ_Tr)) * 100) / 100
                                        Else
                                            .L13acier = Math.Truncate((l3 - (PlanCont(i1 - 1).enrSup + 0.01) * Cotgt(PlanCont(i1 - 1).Θ_Tr)) * 100) / 100
                                        End If
                                        .L12acier = Math.Truncate(l2 * 100) / 100
                                        .L11acier = Math.Truncate(l1 * 100) / 100
                                    End With
                                End If
                        End Select
                    End If
            End Select
        End With
    End Sub

End Module
