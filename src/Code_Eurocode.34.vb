' Works out reinforcement quantities for a slab described span by span in the shared PlanCont
' list. For each span, Metre numbers the prefabricated panel models, sets the lengths of span,
' end-support and intermediate-support bars or mesh sheets, then sets the strip widths and
' full-panel counts across the slab. Spans are handled in list order, and each span's left support
' also rewrites the matching right-support items of the span before it, so a span's final values
' depend on the next span having run. Lap lengths come from Recouvrement_Long_TS and
' Recouvrement_Trans_TS, which read concrete data from bet, sheet data from aci and cover from the
' span, and which post warnings to Aff. Indice_Acier maps a bar diameter to its position in aci's
' diameter table.
Partial Module Code_Eurocode

#Region "Metré"
    ''' <summary>
    ''' Writes its results in place into the span objects and returns nothing. Sheet dimensions are
    ''' read through aci.Long_TS and aci.Larg_TS, indexed by each item's indTS, so those tables must
    ''' cover every indTS present in any span.
    ''' </summary>
    Private Sub Metre()
        Dim pas As Double
        Dim Larg As Double
        Dim boucle As Integer
        Dim i, j, k, ind As Integer
        ' Reused across spans and panels as a flag: False means the current panel already has its
        ' model number, either from an opening or as a new shape.
        Dim modif As Boolean = True

        ' The support blocks below reach back to the previous span by index, so the first span
        ' must come first in PlanCont.
        For Each pl In PlanCont

            With pl
                'traitement spécifique aux dalles PREFA
                If .Prefa Then
                    ' Model numbers are rebuilt from scratch on each call, one entry per panel in
                    ' panel order, and the first panel always opens model 1.
                    .Prefa_modele.Clear()
                    ind = 1
                    .Prefa_modele.Add(ind)
                    ' pas is the start coordinate along y of panel i. Panel 1's width plus the
                    ' joint spacing gives the start of panel 2, and each later step adds one more
                    ' width and spacing.
                    pas = .Prefa_Ly(0) + .Prefa_esp
                    boucle = .Prefa_Num.Count
                    For i = 2 To boucle
                        modif = True
                        If pl._Tremie.Count >= 1 Then
                            Dim nbTrem As Integer = pl._Tremie.Count
                            For j = 1 To nbTrem
                                ' An opening starting exactly on the panel's start edge also
                                ' gives that panel its own model.
                                If pl._Tremie(j - 1)._yA >= pas And pl._Tremie(j - 1)._yA < pas + .Prefa_Ly(i - 1) Then
                                    ind = ind + 1
                                    .Prefa_modele.Add(ind)
                                    modif = False
                                    Exit For
                                End If
                            Next
                            ' pas is advanced only while openings exist, and only they read it.
                            ' Advancing it before the Continue keeps it aligned with the next
                            ' panel whether or not this panel held an opening.
                            pas = pas + .Prefa_Ly(i - 1) + .Prefa_esp
                            If modif = False Then Continue For
                        End If

                        ' A panel with no opening searches backwards for the nearest earlier panel
                        ' with exactly equal Ly and Lx. It copies that panel's model number, even
                        ' if that number was given because of an opening. Example with equal Lx,
                        ' widths 1.2, 1.2, 0.6 and no openings: models 1, 1, 2.
                        For k = i - 1 To 1 Step -1
                            If .Prefa_Ly(i - 1) = .Prefa_Ly(k - 1) And .Prefa_Lx(i - 1) = .Prefa_Lx(k - 1) Then
                                modif = True
                                .Prefa_modele.Add(.Prefa_modele.Item(k - 1))
                                Exit For
                            Else
                                modif = False
                            End If
                        Next
                        ' No earlier panel matched, so the shape gets the next unused number; ind
                        ' only grows, so new numbers never collide with earlier ones.
                        If modif = False Then
                            ind = ind + 1
                            .Prefa_modele.Add(ind)
                        End If
                    Next
                End If

                'ELS cas type travée
                Select Case .Type_Acier_Travée
                    Case 1 'aciers de type TS / treillis soudé / NAPPES / QUADRILLAGES
                        boucle = .TS_trav.Count
                        For i = 1 To boucle
                            With .TS_trav
                                ' Only the first two mesh-sheet items of the span get computed
                                ' lengths; any item from the third on keeps its previous values.
                                Select Case i
                                    Case 1
                                        ' When a complementary sheet list exists, the first span
                                        ' sheet is cut at its catalogue length. The rest of the
                                        ' span, plus the right-hand anchorages, moves to the first
                                        ' complementary sheet.
                                        If pl.TS_trav_Portefeuille.Count >= 1 Then
                                            ' Lacier1 briefly holds the left anchorage total, so
                                            ' X2acier, where the sheet ends, is the catalogue
                                            ' length minus that anchorage. Example: length 6.0 and
                                            ' anchorages of 0.3 give X2acier 5.7 and Lacier2 6.0.
                                            .Item(i - 1).Lacier1 = .Item(i - 1).L11acier + .Item(i - 1).L12acier + .Item(i - 1).L13acier
                                            .Item(i - 1).X2acier = aci.Long_TS(.Item(0).indTS) - .Item(i - 1).Lacier1
                                            .Item(i - 1).Lacier2 = aci.Long_TS(.Item(0).indTS)
                                            If pl.Prefa Then
                                                ' Lacier1 is then replaced by the in-span part,
                                                ' extended by the left prefab bearing when the slab
                                                ' is prefabricated.
                                                .Item(i - 1).Lacier1 = .Item(i - 1).X2acier + pl.Prefa_ReposG
                                            Else
                                                .Item(i - 1).Lacier1 = .Item(i - 1).X2acier
                                            End If

                                            ' The right-hand anchorages are copied to the
                                            ' complementary sheet before they are zeroed on the
                                            ' first sheet further down, so this order must be
                                            ' kept.
                                            pl.TS_trav_Portefeuille.Item(0).L21acier = .Item(i - 1).L21acier
                                            pl.TS_trav_Portefeuille.Item(0).L22acier = .Item(i - 1).L22acier
                                            pl.TS_trav_Portefeuille.Item(0).L23acier = .Item(i - 1).L23acier
                                            pl.TS_trav_Portefeuille.Item(0).Lacier2 = .Item(i - 1).L21acier + .Item(i - 1).L22acier + .Item(i - 1).L23acier
                                            ' The complementary sheet starts one longitudinal lap
                                            ' before X2acier and runs to the span end. Continuing
                                            ' the example with Lx 8.0 and a lap of 0.4: X1acier
                                            ' 5.3, X2acier 8.0, and Lacier2 equals the right
                                            ' anchorages plus 2.7.
                                            pl.TS_trav_Portefeuille.Item(0).Lacier2 += pl.Lx - .Item(i - 1).X2acier + Recouvrement_Long_TS(.Item(0).indTS)
                                            pl.TS_trav_Portefeuille.Item(0).X2acier = pl.Lx
                                            pl.TS_trav_Portefeuille.Item(0).X1acier = .Item(i - 1).X2acier - Recouvrement_Long_TS(.Item(0).indTS)
                                            If pl.Prefa Then
                                                ' This writes item i - 1 of the complementary list,
                                                ' which is item 0 because this branch only runs for
                                                ' i = 1. With prefabrication, the right prefab
                                                ' bearing is added.
                                                pl.TS_trav_Portefeuille.Item(i - 1).Lacier1 = pl.Lx - .Item(i - 1).X2acier + Recouvrement_Long_TS(.Item(0).indTS) + pl.Prefa_ReposD
                                            Else
                                                pl.TS_trav_Portefeuille.Item(i - 1).Lacier1 = pl.Lx - .Item(i - 1).X2acier + Recouvrement_Long_TS(.Item(0).indTS)
                                            End If
                                            ' The right anchorages now belong to the complementary
                                            ' sheet, so they are cleared here to keep them from
                                            ' being counted on both sheets.
                                            .Item(i - 1).L21acier = 0 : .Item(i - 1).L22acier = 0 : .Item(i - 1).L23acier = 0
                                        Else
                                            ' Without a complementary sheet, the length is the
                                            ' covered stretch X2acier - X1acier plus all six
                                            ' anchorage parts. For example, X1 0.2, X2 4.0 and
                                            ' anchorages summing to 0.3 give Lacier1 4.1.
                                            .Item(i - 1).Lacier2 = .Item(i - 1).X2acier - .Item(i - 1).X1acier
                                            .Item(i - 1).Lacier1 = .Item(i - 1).L11acier + .Item(i - 1).L12acier + .Item(i - 1).L13acier + .Item(i - 1).L21acier + .Item(i - 1).L22acier + .Item(i - 1).L23acier
                                            .Item(i - 1).Lacier1 = .Item(i - 1).Lacier2 + .Item(i - 1).Lacier1
                                        End If

                                    Case 2
                                        If pl.Lit2CouvertureTravee Then 'lit 2 couvert la travée intégrale
                                            .Item(i - 1).Lacier2 = .Item(i - 1).X2acier - .Item(i - 1).X1acier
                                            .Item(i - 1).Lacier1 = .Item(i - 1).L11acier + .Item(i - 1).L12acier + .Item(i - 1).L13acier + .Item(i - 1).L21acier + .Item(i - 1).L22acier + .Item(i - 1).L23acier
                                        Else
                                            .Item(i - 1).Lacier2 = .Item(i - 1).X2acier - .Item(i - 1).X1acier
                                            .Item(i - 1).Lacier1 = .Item(i - 1).L11acier + .Item(i - 1).L12acier + .Item(i - 1).L13acier + .Item(i - 1).L21acier + .Item(i - 1).L22acier + .Item(i - 1).L23acier
                                        End If
                                        ' The second item follows the same rule: covered stretch
                                        ' plus all anchorage parts.
                                        .Item(i - 1).Lacier1 = .Item(i - 1).Lacier2 + .Item(i - 1).Lacier1

                                End Select
                            End With
                        Next
                    ' Both LitInf items use the covered-stretch-plus-anchorages rule, again only
                    ' for the first two items.
                    Case 2
                        boucle = .LitInf.Count
                        For i = 1 To boucle
                            With .LitInf
                                Select Case i
                                    Case 1
                                        .Item(i - 1).Lacier2 = .Item(i - 1).X2acier - .Item(i - 1).X1acier
                                        .Item(i - 1).Lacier1 = .Item(i - 1).L11acier + .Item(i - 1).L12acier + .Item(i - 1).L13acier + .Item(i - 1).L21acier + .Item(i - 1).L22acier + .Item(i - 1).L23acier
                                        .Item(i - 1).Lacier1 = .Item(i - 1).Lacier2 + .Item(i - 1).Lacier1
                                    Case 2
                                        If pl.Lit2CouvertureTravee Then
                                            .Item(i - 1).Lacier2 = .Item(i - 1).X2acier - .Item(i - 1).X1acier
                                            .Item(i - 1).Lacier1 = .Item(i - 1).L11acier + .Item(i - 1).L12acier + .Item(i - 1).L13acier + .Item(i - 1).L21acier + .Item(i - 1).L22acier + .Item(i - 1).L23acier
                                            .Item(i - 1).Lacier1 = .Item(i - 1).Lacier2 + .Item(i - 1).Lacier1
                                        Else
                                            .Item(i - 1).Lacier2 = .Item(i - 1).X2acier - .Item(i - 1).X1acier
                                            .Item(i - 1).Lacier1 = .Item(i - 1).L11acier + .Item(i - 1).L12acier + .Item(i - 1).L13acier + .Item(i - 1).L21acier + .Item(i - 1).L22acier + .Item(i - 1).L23acier
                                            .Item(i - 1).Lacier1 = .Item(i - 1).Lacier2 + .Item(i - 1).Lacier1
                                        End If
                                End Select
                            End With
                        Next
                End Select

                'calcul des longueurs de zone à ferrailler section travée
                If Not .Prefa Then 'dalle classique
                    ' For a cast-in-place slab, LacierY starts with one full sheet width and may
                    ' gain a second entry for the last, narrower strip across Ly. nbrePanneaux
                    ' counts the full-width sheets.
                    Dim nb_trav As Integer = pl.TS_trav.Count
                    For i = 1 To nb_trav
                        Larg = aci.Larg_TS(.TS_trav(i - 1).indTS)
                        .TS_trav(i - 1).LacierY.Clear()
                        .TS_trav(i - 1).LacierY.Add(Larg)

                        .TS_trav(i - 1).RecouvTr = Recouvrement_Trans_TS(.TS_trav(i - 1).indTS)

                        ' Above 2.3 the width is covered by overlapping sheets, and each sheet
                        ' after the first adds Larg - RecouvTr of coverage. pas becomes the
                        ' leftover width plus one lap, widened by LapHA at both edges.
                        If .Ly > 2.3 Then
                            pas = (.Ly - .TS_trav(i - 1).RecouvTr) Mod (Larg - .TS_trav(i - 1).RecouvTr) + .TS_trav(i - 1).RecouvTr
                            pas += .LapHA * 2
                            .TS_trav(i - 1).nbrePanneaux = 0
                            ' Cases are tried in order. A leftover wider than a sheet becomes one
                            ' more sheet plus its excess, with the excess at least 0.45. Exactly
                            ' one width becomes one more sheet with no strip, and a strip under
                            ' 0.45 is widened to 0.45.
                            Select Case pas
                                Case Is > Larg
                                    .TS_trav(i - 1).nbrePanneaux = 1
                                    pas -= Larg
                                    If pas < 0.45 Then pas = 0.45
                                    .TS_trav(i - 1).LacierY.Add(pas)
                                Case Is = Larg
                                    .TS_trav(i - 1).nbrePanneaux = 1
                                Case Is < 0.45
                                    .TS_trav(i - 1).nbrePanneaux = 0
                                    pas = 0.45
                                    .TS_trav(i - 1).LacierY.Add(pas)
                                Case Else
                                    .TS_trav(i - 1).nbrePanneaux = 0
                                    .TS_trav(i - 1).LacierY.Add(pas)
                            End Select
                            ' Full sheets are added after the Select, so an extra sheet counted
                            ' there is kept. Example: Ly 5.0, Larg 2.4, lap 0.3, LapHA 0.1. Then
                            ' 4.7 Mod 2.1 = 0.5, plus 0.3 and 0.2 gives 1.0, so LacierY is 2.4 and
                            ' 1.0 and nbrePanneaux is the whole part of 4.7 / 2.1 = 2.
                            .TS_trav(i - 1).nbrePanneaux += Fix((.Ly - .TS_trav(i - 1).RecouvTr) / (Larg - .TS_trav(i - 1).RecouvTr))
                        Else 'hourdis
                            ' At 2.3 or less, a single piece covers the whole width, extended by
                            ' L31acier on each side. The list is cleared again to drop the
                            ' full-width entry added above.
                            .TS_trav(i - 1).nbrePanneaux = 1
                            .TS_trav(i - 1).LacierY.Clear()
                            .TS_trav(i - 1).LacierY.Add(.Ly + 2 * .TS_trav(i - 1).L31acier)
                        End If
                    Next
                Else 'dalle préfa
                    ' For prefabricated slabs, each panel width is appended in panel order to
                    ' LacierY of every span sheet and every complementary sheet. The lists are
                    ' cleared on the first panel only, so with Prefa_nb 0 they keep their earlier
                    ' contents.
                    For i = 1 To pl.Prefa_nb
                        Larg = pl.Prefa_Ly(i - 1)

                        Dim nb_trav As Integer = .TS_trav.Count
                        For j = 1 To nb_trav
                            If i = 1 Then .TS_trav(j - 1).LacierY.Clear()
                            .TS_trav(j - 1).LacierY.Add(Larg)
                        Next

                        nb_trav = .TS_trav_Portefeuille.Count
                        For j = 1 To nb_trav
                            If i = 1 Then .TS_trav_Portefeuille(j - 1).LacierY.Clear()
                            .TS_trav_Portefeuille(j - 1).LacierY.Add(Larg)
                        Next
                    Next
                End If

                'cas appuis surabondants
                Select Case PlanCont.IndexOf(pl)
                    ' The span's position in PlanCont picks the support rules. With a single span,
                    ' index 0 also equals Count - 1, but only this first case runs, which is why a
                    ' lone span's right support is handled inside it.
                    Case 0 'premier appui
                        ' End supports get top steel only when the support is wider than 0.05 and
                        ' Reprise_M0_1_porteur or EncastPartiel_1_porteur is set.
                        If pl.LappG > 0.05 And (Aff.Reprise_M0_1_porteur Or Aff.EncastPartiel_1_porteur) Then
                            ' The left end-support item is the stretch from the support to X2acier
                            ' plus the left anchorage parts.
                            Select Case .Type_Acier_Appui_Gauche
                                Case 1 'aciers de type TS / treillis soudé / NAPPES / QUADRILLAGES
                                    For i = 1 To .TS_AppG.Count
                                        With .TS_AppG
                                            .Item(i - 1).Lacier2 = .Item(i - 1).X2acier
                                            .Item(i - 1).Lacier1 = .Item(i - 1).Lacier2 + .Item(i - 1).L11acier + .Item(i - 1).L12acier + .Item(i - 1).L13acier
                                        End With
                                    Next
                                Case 2
                                    For i = 1 To .LitSupG.Count
                                        With .LitSupG
                                            .Item(i - 1).Lacier2 = .Item(i - 1).X2acier
                                            .Item(i - 1).Lacier1 = .Item(i - 1).Lacier2 + .Item(i - 1).L11acier + .Item(i - 1).L12acier + .Item(i - 1).L13acier
                                        End With
                                    Next
                            End Select
                        End If

                        ' A lone span has no following span to set its right support, so it is set
                        ' here: from X1acier to Lx plus the right anchorages. The width and option
                        ' test used for the last span is not applied.
                        If PlanCont.Count = 1 Then  'rampant sur appui unique
                            Select Case .Type_Acier_Appui_Droit
                                Case 1 'aciers de type TS / treillis soudé / NAPPES / QUADRILLAGES
                                    For i = 1 To .TS_AppD.Count
                                        With .TS_AppD
                                            .Item(i - 1).Lacier2 = pl.Lx - .Item(i - 1).X1acier
                                            .Item(i - 1).Lacier1 = .Item(i - 1).Lacier2 + .Item(i - 1).L21acier + .Item(i - 1).L22acier + .Item(i - 1).L23acier
                                        End With
                                    Next
                                Case 2
                                    For i = 1 To .LitSupD.Count
                                        With .LitSupD
                                            .Item(i - 1).Lacier2 = pl.Lx - .Item(i - 1).X1acier
                                            .Item(i - 1).Lacier1 = .Item(i - 1).Lacier2 + .Item(i - 1).L21acier + .Item(i - 1).L22acier + .Item(i - 1).L23acier
                                        End With
                                    Next
                            End Select
                        End If
                    ' For the last span, and for each middle span below, the left support is
                    ' shared with the previous span's right support, and one bar runs over it, so
                    ' both items get the same Lacier1. The previous span's TS_AppD or LitSupD
                    ' needs at least as many items as this span's list, matched by position.
                    Case PlanCont.Count - 1 'dernier appui
                        Select Case .Type_Acier_Appui_Gauche
                            Case 1 'aciers de type TS / treillis soudé / NAPPES / QUADRILLAGES
                                For i = 1 To .TS_AppG.Count
                                    With .TS_AppG
                                        .Item(i - 1).Lacier2 = .Item(i - 1).X2acier
                                        ' The previous span's part runs from its X1acier to its
                                        ' end. Example: previous Lx 5.0 and X1acier 4.2 give 0.8;
                                        ' with LappG 0.2 and X2acier 0.9 here, Lacier1 is 0.8 +
                                        ' 0.2 + 0.9 = 1.9.
                                        PlanCont(PlanCont.IndexOf(pl) - 1).TS_AppD.Item(i - 1).Lacier2 = PlanCont(PlanCont.IndexOf(pl) - 1).Lx - PlanCont(PlanCont.IndexOf(pl) - 1).TS_AppD.Item(i - 1).X1acier
                                        .Item(i - 1).Lacier1 = PlanCont(PlanCont.IndexOf(pl) - 1).TS_AppD.Item(i - 1).Lacier2 + pl.LappG + .Item(i - 1).Lacier2
                                        PlanCont(PlanCont.IndexOf(pl) - 1).TS_AppD.Item(i - 1).Lacier1 = .Item(i - 1).Lacier1
                                    End With
                                Next
                            Case 2
                                For i = 1 To .LitSupG.Count
                                    With .LitSupG
                                        .Item(i - 1).Lacier2 = .Item(i - 1).X2acier
                                        PlanCont(PlanCont.IndexOf(pl) - 1).LitSupD.Item(i - 1).Lacier2 = PlanCont(PlanCont.IndexOf(pl) - 1).Lx - PlanCont(PlanCont.IndexOf(pl) - 1).LitSupD.Item(i - 1).X1acier
                                        .Item(i - 1).Lacier1 = PlanCont(PlanCont.IndexOf(pl) - 1).LitSupD.Item(i - 1).Lacier2 + pl.LappG + .Item(i - 1).Lacier2
                                        PlanCont(PlanCont.IndexOf(pl) - 1).LitSupD.Item(i - 1).Lacier1 = .Item(i - 1).Lacier1
                                    End With
                                Next
                        End Select
                        ' The far end support uses the lone-span rule, but only when it is wider
                        ' than 0.05 and one of the two Aff options is set.
                        If pl.LappD > 0.05 And (Aff.Reprise_M0_1_porteur Or Aff.EncastPartiel_1_porteur) Then
                            Select Case .Type_Acier_Appui_Droit
                                Case 1 'aciers de type TS / treillis soudé / NAPPES / QUADRILLAGES
                                    For i = 1 To .TS_AppD.Count
                                        With .TS_AppD
                                            .Item(i - 1).Lacier2 = pl.Lx - .Item(i - 1).X1acier
                                            .Item(i - 1).Lacier1 = .Item(i - 1).Lacier2 + .Item(i - 1).L21acier + .Item(i - 1).L22acier + .Item(i - 1).L23acier
                                        End With
                                    Next
                                Case 2
                                    For i = 1 To .LitSupD.Count
                                        With .LitSupD
                                            .Item(i - 1).Lacier2 = pl.Lx - .Item(i - 1).X1acier
                                            .Item(i - 1).Lacier1 = .Item(i - 1).Lacier2 + .Item(i - 1).L21acier + .Item(i - 1).L22acier + .Item(i - 1).L23acier
                                        End With
                                    Next
                            End Select
                        End If
                    ' Middle spans only handle their left support here; their right support is
                    ' written when the next span is processed.
                    Case Else 'appui hors deux extrémités
                        Select Case .Type_Acier_Appui_Gauche
                            Case 1 'aciers de type TS / treillis soudé / NAPPES / QUADRILLAGES
                                For i = 1 To .TS_AppG.Count
                                    With .TS_AppG
                                        .Item(i - 1).Lacier2 = .Item(i - 1).X2acier
                                        PlanCont(PlanCont.IndexOf(pl) - 1).TS_AppD.Item(i - 1).Lacier2 = PlanCont(PlanCont.IndexOf(pl) - 1).Lx - PlanCont(PlanCont.IndexOf(pl) - 1).TS_AppD.Item(i - 1).X1acier
                                        .Item(i - 1).Lacier1 = PlanCont(PlanCont.IndexOf(pl) - 1).TS_AppD.Item(i - 1).Lacier2 + pl.LappG + .Item(i - 1).Lacier2
                                        PlanCont(PlanCont.IndexOf(pl) - 1).TS_AppD.Item(i - 1).Lacier1 = .Item(i - 1).Lacier1
                                    End With
                                Next
                            Case 2
                                For i = 1 To .LitSupG.Count
                                    With .LitSupG
                                        .Item(i - 1).Lacier2 = .Item(i - 1).X2acier
                                        PlanCont(PlanCont.IndexOf(pl) - 1).LitSupD.Item(i - 1).Lacier2 = PlanCont(PlanCont.IndexOf(pl) - 1).Lx - PlanCont(PlanCont.IndexOf(pl) - 1).LitSupD.Item(i - 1).X1acier
                                        .Item(i - 1).Lacier1 = PlanCont(PlanCont.IndexOf(pl) - 1).LitSupD.Item(i - 1).Lacier2 + pl.LappG + .Item(i - 1).Lacier2
                                        PlanCont(PlanCont.IndexOf(pl) - 1).LitSupD.Item(i - 1).Lacier1 = .Item(i - 1).Lacier1
                                    End With
                                Next
                        End Select
                End Select

                'cas des appuis intermediaires
                Select Case .Type_Acier_Travée
                    ' Supports inside the span follow Type_Acier_Travée, not the support types.
                    ' Only the first item of each list gets a length: the stretch to X2acier plus
                    ' the left anchorage parts.
                    Case 1
                        If .TS_AppH.Count >= 1 Then
                            With .TS_AppH
                                .Item(0).Lacier2 = .Item(0).X2acier
                                .Item(0).Lacier1 = .Item(0).Lacier2 + .Item(0).L11acier + .Item(0).L12acier + .Item(0).L13acier
                            End With
                        End If
                        If .TS_AppB.Count >= 1 Then
                            With .TS_AppB
                                .Item(0).Lacier2 = .Item(0).X2acier
                                .Item(0).Lacier1 = .Item(0).Lacier2 + .Item(0).L11acier + .Item(0).L12acier + .Item(0).L13acier
                            End With
                        End If
                    Case 2
                        If .LitSupH.Count >= 1 Then
                            With .LitSupH
                                .Item(0).Lacier2 = .Item(0).X2acier
                                .Item(0).Lacier1 = .Item(0).Lacier2 + .Item(0).L11acier + .Item(0).L12acier + .Item(0).L13acier
                            End With
                        End If
                        If .LitSupB.Count >= 1 Then
                            With .LitSupB
                                .Item(0).Lacier2 = .Item(0).X2acier
                                .Item(0).Lacier1 = .Item(0).Lacier2 + .Item(0).L11acier + .Item(0).L12acier + .Item(0).L13acier
                            End With
                        End If
                End Select

                'calcul des longueurs de zone à ferrailler - cas des appuis
                Select Case .Type_Acier_Appui_Gauche
                    ' Zone widths are set for mesh-sheet end supports only when the support is
                    ' wider than 0.05; bar-type support lists are left untouched.
                    Case 1 'TS
                        If .LappG > 0.05 Then
                            Dim nb_App As Integer = .TS_AppG.Count
                            For i = 1 To nb_App
                                .TS_AppG(i - 1).LacierY.Clear()
                                Larg = aci.Larg_TS(.TS_AppG(i - 1).indTS)
                                .TS_AppG(i - 1).LacierY.Add(Larg)
                                ' Across Ly the support takes the whole part of Ly / Larg full
                                ' sheets, without overlap, plus a remainder strip of at least 1.
                                ' Example: Ly 5.5 and Larg 2.4 give 2 sheets and 0.7, stored as 1.
                                pas = .Ly Mod Larg
                                .TS_AppG(i - 1).nbrePanneaux = Fix(.Ly / Larg)
                                If pas < 1 Then
                                    pas = 1
                                    .TS_AppG(i - 1).LacierY.Add(pas)
                                Else
                                    ' Larger remainders are rounded up to the next centimetre by
                                    ' adding one before truncating; for example, 1.234 becomes
                                    ' 1.24.
                                    .TS_AppG(i - 1).LacierY.Add(Math.Truncate(pas * 100 + 1) / 100)
                                End If
                            Next
                        End If
                    Case 2 'HA
                        'A voir avec hauteur de recouvrement onglet
                End Select

                ' The right end support gets widths and counts by the same rule, gated by LappD.
                Select Case .Type_Acier_Appui_Droit
                    Case 1 'TS
                        If .LappD > 0.05 Then
                            Dim nb_App As Integer = .TS_AppD.Count
                            For i = 1 To nb_App
                                .TS_AppD(i - 1).LacierY.Clear()
                                Larg = aci.Larg_TS(.TS_AppD(i - 1).indTS)
                                .TS_AppD(i - 1).LacierY.Add(Larg)
                                pas = .Ly Mod Larg
                                .TS_AppD(i - 1).nbrePanneaux = Fix(.Ly / Larg)
                                If pas < 1 Then
                                    pas = 1
                                    .TS_AppD(i - 1).LacierY.Add(pas)
                                Else
                                    .TS_AppD(i - 1).LacierY.Add(Math.Truncate(pas * 100 + 1) / 100)
                                End If
                            Next
                        End If
                    Case 2 'HA
                        'A voir avec hauteur de recouvrement onglet
                End Select

                'appuis intermediaires
                If .TS_AppH.Count >= 1 Then
                    ' Intermediate supports are split along Lx rather than Ly, for every item in
                    ' the list, whatever the span steel type.
                    Dim nb_App As Integer = .TS_AppH.Count
                    For i = 1 To nb_App
                        .TS_AppH(i - 1).LacierY.Clear()
                        ' With indTS 0, the sheet length rather than its width is used as the
                        ' step.
                        If .TS_AppH(i - 1).indTS = 0 Then
                            Larg = aci.Long_TS(.TS_AppH(i - 1).indTS)
                        Else
                            Larg = aci.Larg_TS(.TS_AppH(i - 1).indTS)
                        End If
                        .TS_AppH(i - 1).LacierY.Add(Larg)
                        pas = .Lx Mod Larg
                        .TS_AppH(i - 1).nbrePanneaux = Fix(.Lx / Larg)
                        ' The remainder strip is rounded up to the next centimetre and kept at 0.6
                        ' or more. LacierY(1) exists because two entries were just added.
                        .TS_AppH(i - 1).LacierY.Add(Math.Truncate(pas * 100 + 1) / 100)
                        If .TS_AppH(i - 1).LacierY(1) < 0.6 Then .TS_AppH(i - 1).LacierY(1) = 0.6
                    Next
                End If
                ' TS_AppB gets the same split along Lx as TS_AppH.
                If .TS_AppB.Count >= 1 Then
                    Dim nb_App As Integer = .TS_AppB.Count
                    For i = 1 To nb_App
                        .TS_AppB(i - 1).LacierY.Clear()
                        If .TS_AppB(i - 1).indTS = 0 Then
                            Larg = aci.Long_TS(.TS_AppB(i - 1).indTS)
                        Else
                            Larg = aci.Larg_TS(.TS_AppB(i - 1).indTS)
                        End If
                        .TS_AppB(i - 1).LacierY.Add(Larg)
                        pas = .Lx Mod Larg
                        .TS_AppB(i - 1).nbrePanneaux = Fix(.Lx / Larg)
                        .TS_AppB(i - 1).LacierY.Add(Math.Truncate(pas * 100 + 1) / 100)
                        If .TS_AppB(i - 1).LacierY(1) < 0.6 Then .TS_AppB(i - 1).LacierY(1) = 0.6
                    Next
                End If
            End With
        Next
    End Sub
#End Region

#Region "Fonctions utilitaires"

#Region "Recouvrement TS"
    ''' <summary>
    ''' Returns the longitudinal lap for sheet Indice_TS, in the units of aci.Ølong, using the cover
    ''' of span i_trav (1-based, default 1). It builds a basic length from diameter, steel stress
    ''' and a design tensile value, then scales it by coefficients. It applies a minimum and a raise
    ''' for dense meshes, and truncates to the centimetre.
    ''' </summary>
    Public Function Recouvrement_Long_TS(ByVal Indice_TS As Integer, Optional ByVal i_trav As Integer = 1) As Double
        Try
            ' Any exception, including an i_trav outside PlanCont, shows a message box and returns
            ' 0.01 instead of a computed lap.
            Recouvrement_Long_TS = 0
            With PlanCont(i_trav - 1)

                'paramètres d'ancrage
                Dim lbd As Double, Pi As Double, c As Double, fctd As Double, Lb0 As Double, At As Double
                Dim σs As Double = 435  '//MPa

                Dim ØLong As Double = aci.Ølong(Indice_TS)
                Dim α1 As Double = 0.7 '//0.7 / 1 (1: ø barre > 16 mm); recouv sur appuis
                Dim α2 As Double = 1  '//0.7 / 1 (1: si pas d'enrobage latéral); recouv sur travée
                Dim FBT As Double
                ' The concrete tensile value used is capped at 3.1.
                If bet.fctk05 > 3.1 Then  '//recouvrement sur travée
                    FBT = 3.1
                Else
                    FBT = bet.fctk05
                End If

                'calcul de la longueur de recouvrement
                '3.2.2.2 Mécanismes de liaison - Longueur de recouvrement EC2-1.2 (Assemblage par recouvrement)
                '1. Tiré de 1.5.2.9.3:=4.5.6.2 (13)
                fctd = 2.25 * α1 * α2 * FBT / bet.γcd
                ' Example: Ø 0.007, fctk05 2.0 and γcd 1.5 give fctd = 2.25 × 0.7 × 1 × 2.0 / 1.5
                ' = 2.1 and Lb0 = 0.007 / 4 × 435 / 2.1 ≈ 0.3625.
                Lb0 = ØLong / 4 * (σs / fctd)
                '2. Coefficient lié au nombre de barres qui sont recouvertes dans une même section et au pourcentage de barres recouvertes
                Pi = 1
                '3. Coefficient lié à l'enrobage béton des barres (Beaucoup d'enrobage est favorable; on prend le plus étroit des deux enrobages sur barre...)
                lbd = Math.Min(.enrInf + 0.01, .enrLat)
                ' lbd ends as the smallest of bottom cover plus 0.01, side cover and half the
                ' sheet spacing. With both covers 0.03 and spacing 0.15, it is 0.03.
                c = aci.Esp_Long(Indice_TS)
                lbd = Math.Min(c / 2, lbd)

                ' At falls as lbd grows relative to the diameter and is clamped to 0.7 to 1. The
                ' example gives 1 - 0.15 × 0.023 / 0.007 ≈ 0.51, raised to 0.7.
                At = 1 - 0.15 * (lbd - ØLong) / ØLong
                If At < 0.7 Then At = 0.7
                If At > 1 Then At = 1
                '4. Coefficient lié à l'effet d'une pression perpendiculaire au plan de fendage (=1 en absence d'armature transversale)
                Dim Ak As Double = 1
                '5. Autres coefficients 
                Dim AS_or As Double = 1    '//Ferraillage al/théo > As req/As cal (Par défaut = 1)
                '6. Coefficients alpha5
                Dim ATS As Double = 1.5

                '7. Rapport AS /s parallèlement au plan de scission
                Dim Rapp_As_s As Double = (Math.PI * ØLong ^ 2 / 4 / aci.Esp_Long(Indice_TS)) * 10000
                ' Rapp_As_s is the bar area per metre in cm²/m when diameter and spacing are in
                ' metres. Above 12 the lap is multiplied by 2.15, and a warning is added on every
                ' such call, so repeated calls repeat the message.
                Dim A12 As Double
                If Rapp_As_s > 12 Then
                    Aff.msg_Avertiss.Add("Travée n°" & i_trav.ToString & ": rapport As/s > 12cm²/m (=" & Rapp_As_s.ToString("#0.0") & ") - recouvrement sur 2,15xl0")
                    A12 = 2.15
                Else
                    A12 = 1
                End If

                '8. Longueur de recouvrement minimale
                Dim Lb_min_trav_pos As Double = Math.Max(0.3 * ATS * Lb0, 15 * ØLong)
                If Lb_min_trav_pos < 0.2 Then Lb_min_trav_pos = 0.2

                '9. Longueur finale de recouvrement
                Recouvrement_Long_TS = Pi * At * Ak * AS_or * ATS * Lb0
                If Recouvrement_Long_TS < Lb_min_trav_pos Then Recouvrement_Long_TS = Lb_min_trav_pos
                ' In the example, 0.7 × 1.5 × 0.3625 ≈ 0.381 exceeds the minimum and A12 is 1, so
                ' truncation to the centimetre returns 0.38.
                Recouvrement_Long_TS = Math.Truncate(A12 * Recouvrement_Long_TS * 100) / 100  '//Longueur de recouvr majorée

            End With
        Catch ex As Exception
            MessageBox.Show("Erreur calcul" & vbCrLf & ex.Message, "Function Recouvrement_Long_TS", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Recouvrement_Long_TS = 0.01
        End Try
    End Function

    ''' <summary>
    ''' Returns the transverse lap for a sheet index from a fixed table, capped at that sheet's
    ''' longitudinal lap for span 1. Indices outside the table return 0, and the cap never lifts
    ''' them because the longitudinal lap is always positive.
    ''' </summary>
    Private Function Recouvrement_Trans_TS(ByVal Indice_TS As Integer) As Double
        Recouvrement_Trans_TS = 0
        Try
            Select Case Indice_TS
                Case 0, 7 ' 'Q188 -  Q257
                    Recouvrement_Trans_TS = 0.400
                Case 1, 2, 8  ' 'Q131 -  Q159 - Q424-502
                    Recouvrement_Trans_TS = 0.45
                Case 3, 4, 5, 9, 10  ' 'Q283 -  Q335 - Q443 - R257 - R335
                    Recouvrement_Trans_TS = 0.30
                Case 6, 11  ' 'Q524 - R524
                    Recouvrement_Trans_TS = 0.35
            End Select
            ' When the cap applies, Recouvrement_Long_TS runs twice, so any warning it posts is
            ' added twice.
            If Recouvrement_Long_TS(Indice_TS) < Recouvrement_Trans_TS Then
                Recouvrement_Trans_TS = Recouvrement_Long_TS(Indice_TS)
            End If
        Catch ex As Exception
            MessageBox.Show("Erreur calcul" & vbCrLf & ex.Message, "Function Recouvrement_Trans_TS", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Returns the position of phi in aci.Ø_Norm by exact Double comparison, so phi must equal a
    ''' stored diameter to be found. If the lookup throws, a message box is shown and 0 is returned.
    ''' </summary>
    Public Function Indice_Acier(ByVal phi As Double) As Integer
        Indice_Acier = 0
        Try
            Return aci.Ø_Norm.IndexOf(phi)
        Catch ex As Exception
            MessageBox.Show("Erreur sur recherche diamètre acier" & vbCrLf & ex.Message, "Function Indice_Acier ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

End Module
