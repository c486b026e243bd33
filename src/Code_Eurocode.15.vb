' Works out how the bottom span bars of a continuous slab are anchored over an intermediate
' support, and the straight anchorage length of a bar layer using the Eurocode 2 §8.4 bond rules.
' Both routines work on the span record PlanCont(number − 1), so the span numbers passed in are
' 1-based. They read steel data (areas, diameters, spacings by mesh index) from aci and concrete
' data from bet. Ancrage_appui_Intermediaire writes anchorage lengths and bar abscissas straight
' into the span's layer records, logs its choice as single-cell rows in the RTF report, and queues
' a warning in Aff.msg_Avertiss when agl is not below the first layer's area. Lscel_droit only
' reads the span and returns a length, truncated to two decimals.
Partial Module Code_Eurocode

#Region "Ancrage Armatures"

    ''' <summary>
    ''' Anchors the bottom layers of span i1 at its left (appui = 1) or right (appui = 2) support.
    ''' agl is compared with Fp, the layer 1 area per unit width. When agl is below Fp, only layer 1
    ''' is set, either to the 10·Ø constructive length or through Ancrage_lit. Otherwise one or two
    ''' sized layers get half the support width and a warning is queued. Lappui and FE are indexed
    ''' by appui, so their index 0 is not read here.
    ''' </summary>
    Private Sub Ancrage_appui_Intermediaire(ByVal i1 As Integer, ByVal appui As Integer, ByVal agl As Double, _
                                           ByVal Lappui() As Double, _
                                           ByVal FE() As Double, ByRef rtf As To_Rtf.RtfAnsiTextWriter)
        Dim Lp As Double, Fp As Double, Lp1 As Double, ancrage As Double, σsd As Double, j As Integer, nbLits As Integer
        Dim Mens_Avert As String = String.Empty
        σsd = aci.fyk / aci.γsd

        ' This group is closed by WriteEndGroup after the With block, so every path below writes
        ' inside one RTF group.
        rtf.WriteStartGroup()

        rtf.FontSize = 12
        ' Only this second size applies to the text written afterwards; the 12 set just before is
        ' overridden at once.
        rtf.FontSize = 9

        With PlanCont(i1 - 1)
            ' Layer 1 area per unit width comes from the mesh table for type 1, or from Aire/Ly of
            ' the first loose-bar layer for type 2. Any other type leaves Fp at 0, so a positive
            ' agl goes to the multi-layer branch.
            Select Case .Type_Acier_Travée
                Case 1
                    Fp = aci.As_long(.TS_trav(0).indTS)
                Case 2
                    Fp = .LitInf(0).Aire / .Ly
            End Select
            ' Example: with Fp = 1.5, agl = 1.2 anchors layer 1 alone, while agl = 1.8 falls to
            ' the multi-layer branch below.
            If agl < Fp Then    'on ancre le lit 1 uniquement
                j = 0
                Select Case appui
                    Case 1 'Appui de gauche
                        Select Case .Type_Acier_Travée
                            Case 1
                                ' At the left support, layer 1 is set to start at abscissa 0 in
                                ' both X1acier and X1acierLS before its length is set.
                                .TS_trav(j).X1acier = 0
                                .TS_trav(j).X1acierLS = 0
                                ' agl ≤ 0 means no area has to be anchored at this support, so
                                ' only the constructive length is kept.
                                If agl <= 0 Then
                                    ' 10·Ø is truncated, not rounded, to two decimals and then
                                    ' capped at the support width. A 10·Ø of 0.16 with
                                    ' Lappui(appui) = 0.12 stores 0.12.
                                    Lp = Math.Truncate(10.0 * aci.Ølong(.TS_trav(0).indTS) * 100) / 100  'valeur constructive 10db
                                    If Lp > Lappui(appui) Then Lp = Lappui(appui)
                                    ' At the left support only L13acier carries the length.
                                    ' L12acier and L11acier are zeroed so that no value from an
                                    ' earlier pass remains.
                                    .TS_trav(j).L13acier = Lp
                                    .TS_trav(j).L12acier = 0
                                    .TS_trav(j).L11acier = 0

                                    'cf03
                                    rtf.BeginRow(70, 70, 70, 70, 70)
                                    ' Each report line is a one-row table with a single
                                    ' black-bordered cell 8300 wide. BeginRow, DeclareCell,
                                    ' BeginCell, WriteString, EndCell and EndRow keep this order
                                    ' at every use in the method.
                                    rtf.DeclareCell(8300, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)

                                    rtf.BeginCell()
                                    rtf.WriteString("Ancrage du Lit n°1 sur valeur constructive (10.Ø)")
                                    rtf.EndCell()
                                    rtf.EndRow()
                                Else
                                    σsd = FE(appui) / aci.As_long(.TS_trav(0).indTS)
                                    ' The layer number is passed 1-based (j + 1), while j indexes
                                    ' the layer arrays from 0. Lappui(appui) is the length
                                    ' available on the support.
                                    Ancrage_lit(appui, i1, j + 1, Lappui(appui), 1, 1, σsd, 0, Lp1, False)

                                    'cf03
                                    rtf.BeginRow(70, 70, 70, 70, 70)
                                    rtf.DeclareCell(8300, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)

                                    rtf.BeginCell()
                                    rtf.WriteString("Agl < As1  -> Lit n°1 totalement ancré")
                                    rtf.EndCell()
                                    rtf.EndRow()
                                End If

                            Case 2
                                ' Same steps as the mesh case, with the diameter and area taken
                                ' from loose-bar layer LitInf(0).
                                .LitInf(j).X1acier = 0
                                .LitInf(j).X1acierLS = 0
                                If agl <= 0 Then
                                    Lp = Math.Truncate(10.0 * .LitInf(j).φHA * 100) / 100  'valeur constructive 10db
                                    If Lp > Lappui(appui) Then Lp = Lappui(appui)
                                    .LitInf(j).L13acier = Lp
                                    .LitInf(j).L12acier = 0
                                    .LitInf(j).L11acier = 0

                                    'cf03
                                    rtf.BeginRow(70, 70, 70, 70, 70)
                                    rtf.DeclareCell(8300, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)

                                    rtf.BeginCell()
                                    rtf.WriteString("Ancrage du Lit n°1 sur valeur constructive (10.Ø)")
                                    rtf.EndCell()
                                    rtf.EndRow()
                                Else
                                    σsd = FE(appui) / (.LitInf(0).Aire / .Ly)
                                    Ancrage_lit(appui, i1, j + 1, Lappui(appui), 1, 1, σsd, 0, Lp1, False)

                                    'cf03
                                    rtf.BeginRow(70, 70, 70, 70, 70)
                                    rtf.DeclareCell(8300, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)

                                    rtf.BeginCell()
                                    rtf.WriteString("Agl < As1  -> Lit n°1 totalement ancré")
                                    rtf.EndCell()
                                    rtf.EndRow()
                                End If

                        End Select

                    ' The right support writes the L23, L22 and L21 fields instead of L13, L12 and
                    ' L11. In these branches the end abscissa X2acier keeps its current value, and
                    ' Lp1 takes the constructive length.
                    Case 2 'Appui de droite
                        Select Case .Type_Acier_Travée
                            Case 1
                                If agl <= 0 Then
                                    Lp = Math.Truncate(10.0 * aci.Ølong(.TS_trav(0).indTS) * 100) / 100  'valeur constructive 10db
                                    If Lp > Lappui(appui) Then Lp = Lappui(appui)
                                    .TS_trav(j).L23acier = Lp
                                    .TS_trav(j).L22acier = 0
                                    .TS_trav(j).L21acier = 0
                                    Lp1 = Lp

                                    'cf03
                                    rtf.BeginRow(70, 70, 70, 70, 70)
                                    rtf.DeclareCell(8300, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)

                                    rtf.BeginCell()
                                    rtf.WriteString("Ancrage du Lit n°1 sur valeur constructive (10.Ø)")
                                    rtf.EndCell()
                                    rtf.EndRow()
                                Else
                                    σsd = FE(appui) / aci.As_long(.TS_trav(0).indTS)
                                    Ancrage_lit(appui, i1, j + 1, Lappui(appui), 1, 1, σsd, 0, Lp1, False)

                                    'cf03
                                    rtf.BeginRow(70, 70, 70, 70, 70)
                                    rtf.DeclareCell(8300, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)

                                    rtf.BeginCell()
                                    rtf.WriteString("Agl < As1  -> Lit n°1 totalement ancré")
                                    rtf.EndCell()
                                    rtf.EndRow()
                                End If

                            Case 2
                                If agl <= 0 Then
                                    Lp = Math.Truncate(10.0 * .LitInf(j).φHA * 100) / 100  'valeur constructive 10db
                                    If Lp > Lappui(appui) Then Lp = Lappui(appui)
                                    .LitInf(j).L23acier = Lp
                                    .LitInf(j).L22acier = 0
                                    .LitInf(j).L21acier = 0
                                    Lp1 = Lp

                                    'cf03
                                    rtf.BeginRow(70, 70, 70, 70, 70)
                                    rtf.DeclareCell(8300, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)

                                    rtf.BeginCell()
                                    rtf.WriteString("Ancrage du Lit n°1 sur valeur constructive (10.Ø)")
                                    rtf.EndCell()
                                    rtf.EndRow()
                                Else
                                    σsd = FE(appui) / (.LitInf(0).Aire / .Ly)
                                    Ancrage_lit(appui, i1, j + 1, Lappui(appui), 1, 1, σsd, 0, Lp1, False)

                                    'cf03
                                    rtf.BeginRow(70, 70, 70, 70, 70)
                                    rtf.DeclareCell(8300, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)

                                    rtf.BeginCell()
                                    rtf.WriteString("Agl < As1  -> Lit n°1 totalement ancré")
                                    rtf.EndCell()
                                    rtf.EndRow()
                                End If
                        End Select
                End Select
            Else
                Select Case .Type_Acier_Travée
                    Case 1
                        ' The count of layers sized for the span decides how many layers receive
                        ' the fallback anchorage.
                        nbLits = .TS_trav.Count
                    Case 2
                        nbLits = .LitInf.Count
                End Select
                ' Only one or two layers are handled. For any other count no field changes and
                ' Mens_Avert stays empty, so the report row below is written blank.
                Select Case nbLits
                    Case 1
                        Select Case .Type_Acier_Travée
                            Case 1
                                ' j is never assigned on this path, so it still holds its default
                                ' 0 and layer 1 is the one set.
                                If appui = 1 Then
                                    ' The fallback anchorage is half the support width truncated
                                    ' to two decimals: Lappui(1) = 0.37 gives 0.185 and then 0.18.
                                    ancrage = Math.Truncate(Lappui(1) * 0.5 * 100) / 100 ' ancrage = traction hyper.
                                    .TS_trav(j).X1acier = 0
                                    .TS_trav(j).X1acierLS = 0
                                    .TS_trav(j).L13acier = ancrage
                                    .TS_trav(j).L12acier = 0
                                    .TS_trav(j).L11acier = 0
                                Else
                                    ancrage = Math.Truncate(Lappui(2) * 0.5 * 100) / 100 ' ancrage = traction hyper.
                                    ' At the right support the layer is taken to run to the span
                                    ' length Lx, in both X2acier and X2acierLS.
                                    .TS_trav(j).X2acier = .Lx
                                    .TS_trav(j).X2acierLS = .Lx
                                    .TS_trav(j).L23acier = ancrage
                                    .TS_trav(j).L22acier = 0
                                    .TS_trav(j).L21acier = 0
                                End If
                            Case 2
                                If appui = 1 Then
                                    ancrage = Math.Truncate(Lappui(1) * 0.5 * 100) / 100 ' ancrage = traction hyper.
                                    .LitInf(j).X1acier = 0
                                    .LitInf(j).X1acierLS = 0
                                    .LitInf(j).L13acier = ancrage
                                    .LitInf(j).L12acier = 0
                                    .LitInf(j).L11acier = 0
                                Else
                                    ancrage = Math.Truncate(Lappui(2) * 0.5 * 100) / 100 ' ancrage = traction hyper.
                                    .LitInf(j).X2acier = .Lx
                                    .LitInf(j).X2acierLS = .Lx
                                    .LitInf(j).L23acier = ancrage
                                    .LitInf(j).L22acier = 0
                                    .LitInf(j).L21acier = 0
                                End If
                        End Select
                        ' The first warning text, written to the report row after the Select.
                        Mens_Avert = " Agl > As1 et 1 seul lit d'armature dimensionné! "
                    Case 2
                        Select Case .Type_Acier_Travée
                            Case 1
                                If appui = 1 Then
                                    ancrage = Math.Truncate(Lappui(1) * 0.5 * 100) / 100 ' ancrage = traction hyper.
                                    ' Both layers receive the same half-width anchorage. The loop
                                    ' reads indexes 0 and 1, which a count of 2 provides.
                                    For j = 0 To 1
                                        .TS_trav(j).X1acier = 0
                                        .TS_trav(j).X1acierLS = 0
                                        .TS_trav(j).L13acier = ancrage
                                        .TS_trav(j).L12acier = 0
                                        .TS_trav(j).L11acier = 0
                                    Next
                                Else
                                    ancrage = Math.Truncate(Lappui(2) * 0.5 * 100) / 100 ' ancrage = traction hyper.
                                    For j = 0 To 1
                                        .TS_trav(j).X2acier = .Lx
                                        .TS_trav(j).X2acierLS = .Lx
                                        .TS_trav(j).L23acier = ancrage
                                        .TS_trav(j).L22acier = 0
                                        .TS_trav(j).L21acier = 0
                                    Next
                                End If
                            Case 2
                                If appui = 1 Then
                                    ancrage = Math.Truncate(Lappui(1) * 0.5 * 100) / 100 ' ancrage = traction hyper.
                                    For j = 0 To 1
                                        .LitInf(j).X1acier = 0
                                        .LitInf(j).X1acierLS = 0
                                        .LitInf(j).L13acier = ancrage
                                        .LitInf(j).L12acier = 0
                                        .LitInf(j).L11acier = 0
                                    Next
                                Else
                                    ancrage = Math.Truncate(Lappui(2) * 0.5 * 100) / 100 ' ancrage = traction hyper.
                                    For j = 0 To 1
                                        .LitInf(j).X2acier = .Lx
                                        .LitInf(j).X2acierLS = .Lx
                                        .LitInf(j).L23acier = ancrage
                                        .LitInf(j).L22acier = 0
                                        .LitInf(j).L21acier = 0
                                    Next
                                End If
                        End Select
                        ' Second warning text; it replaces nothing from the one-layer case because
                        ' only one Case runs.
                        Mens_Avert = " Agl > As1 + As2 et 2 lits d'armature dimensionnés! "
                End Select

                'cf03
                rtf.BeginRow(70, 70, 70, 70, 70)
                ' Writes the layer-count warning, or an empty cell, for the fallback branch.
                rtf.DeclareCell(8300, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)

                rtf.BeginCell()
                rtf.WriteString(Mens_Avert)
                rtf.EndCell()
                rtf.EndRow()

                ' Mens_Avert is reused for the side word and then for the full message. The report
                ' text was already written, so the overwrite only affects the queued warning.
                Select Case appui
                    Case 1
                        Mens_Avert = "gauche"
                    Case 2
                        Mens_Avert = "droit"
                End Select
                ' The queued message names the span number and the side, and states that extra
                ' bars or anchoring the second layer would be needed.
                Mens_Avert = "Ancrage appui Intermediaire travée n°" & i1.ToString _
                    & " :" & Environment.NewLine _
                    & " L'ancrage sur appui intemédiaire " & Mens_Avert & " nécessite soit des armatures complémentaires " _
                    & "ou soit l'ancrage du 2ième lit. " _
                    & "Disposition non implémentée dans cette version logicielle!"
                ' Added to the shared warning list only. The method still finishes normally and
                ' closes the RTF group.
                Aff.msg_Avertiss.Add(Mens_Avert)
            End If
        End With

        rtf.WriteEndGroup()

    End Sub

    Private Sub Frettage(ByVal verif As Boolean, ByVal i1 As Integer, ByVal appui As Integer, ByVal la() As Double, ByVal v1 As Double, ByVal v2 As Double, ByVal gamaS As Single)

    End Sub


#End Region


#Region "Longueur scellement droit pour les aciers longitudinaux"

    ''' <summary>
    ''' Returns the straight anchorage length of layer nLit (0-based) for bar type j of span i_trav
    ''' (1-based). It first picks the diameter and a 0.7/1 bond factor by j. Then it builds fbd =
    ''' 2.25·factor·η1·fctd/γc and the basic length Ø/4·σsd/fbd. It reduces that length by α6, from
    ''' cover and spacing, and by α7 for meshes in the running part. Finally it raises the result to
    ''' the §8.4.4(1) minimum and truncates it to two decimals.
    ''' </summary>
    Private Function Lscel_droit(ByVal nLit As Integer, ByVal j As Integer, ByVal i_trav As Integer, _
                                 ByVal ELU_ELS As Integer, ByVal σsd As Double, Optional ByVal Partie_courante As Boolean = False) As Double
        'Algorithme §8.4.2
        'Paramètres
        'nLit: Numéro du lit d'armatures
        'j:
        '   1-armatures longitudinales de trav inf
        '   2-armatures longitudinales d'appui sup gauche
        '   3-armatures longitudinales d'appui sup droit
        '   4-armatures longitudinales d'appui sup sur la largeur
        '   5-armatures longit appui gauche
        '   6-armatures longit appui droit
        '   7-armatures transers inf
        'i_trav: Numéro de la travée
        'ELU_ELS: 0 => ELS; 1 => ELU; 2 => Accidentel
        'σsd: Contrainte de traction à l'ELU; non armé
        'Partie_courante: True => Partie courante; False => milieu de portée

        'Evaluation de la contrainte d'adhérence: fbd=2.25.η1.η2.fctd => §8.4.2(2)
        Dim fbd As Double, Lscel_b As Double, Lsmin As Double
        ' Bar spacing of the layer. Half of it is compared with the cover to get Øb for α6.
        Dim Esp_l As Double
        Dim γc As Double, fctd As Double, cl As Double
        Dim η1 As Double, α4 As Double, α6 As Double, α7 As Double, α As Double

        ' bm is always True. It serves as the Case label that matches Partie_courante = True in
        ' the α7 selects below.
        Dim bm As Boolean = True
        Dim plan As Plancher = PlanCont(i_trav - 1)
        Dim Øφ As Double
        Dim Øb As Double, coef_Prefa As Double
        'type d'armatures
        Select Case j
            Case 1
                'Armatures de travée inf
                If plan.Type_Acier_Travée = 1 Then Øφ = aci.Ølong(plan.TS_trav(nLit).indTS) Else Øφ = plan.LitInf(nLit).φHA

                ' The 0.7 factor applies when the depth used exceeds 0.25. That depth is the full
                ' thickness H without a precast part (Prefa_h = 0), otherwise the precast
                ' thickness. H = 0.28 with no precast gives 0.7, and Prefa_h = 0.20 gives 1. This
                ' is the §8.4.2(2) good/poor bond choice.
                If plan.Prefa_h = 0 Then
                    If plan.H > 0.25 Then coef_Prefa = 0.7 Else coef_Prefa = 1
                Else
                    If plan.Prefa_h <= 0.25 Then coef_Prefa = 1 Else coef_Prefa = 0.7
                End If
            Case 2
                'Armatures d'appui sup gauche
                If plan.Type_Acier_Appui_Gauche = 1 Then Øφ = aci.Ølong(plan.TS_AppG(nLit).indTS) Else Øφ = plan.LitSupG(nLit).φHA

                ' Top support bars always take factor 1.
                coef_Prefa = 1
            Case 3
                'Armatures d'appui sup droit
                If plan.Type_Acier_Appui_Droit = 1 Then Øφ = aci.Ølong(plan.TS_AppD(nLit).indTS) Else Øφ = plan.LitSupD(nLit).φHA
                coef_Prefa = 1
            ' When both lists hold a layer, the second test wins, so TS_AppB or LitSupB sets the
            ' diameter over TS_AppH or LitSupH. When neither has entries, Øφ stays 0.
            Case 4
                If plan.Type_Acier_Travée = 1 Then
                    'bloc de chainage
                    If plan.TS_AppH.Count >= 1 Then Øφ = aci.Ølong(plan.TS_AppH(0).indTS)
                    'appui supp sur la largeur
                    If plan.TS_AppB.Count >= 1 Then Øφ = aci.Ølong(plan.TS_AppB(0).indTS)
                Else
                    'bloc de chainage
                    If plan.LitSupH.Count >= 1 Then Øφ = plan.LitSupH(0).φHA
                    'appui supp sur la largeur
                    If plan.LitSupB.Count >= 1 Then Øφ = plan.LitSupB(0).φHA
                End If
                coef_Prefa = 1
            Case 5
                'Armatures d'appui gauche
                Øφ = plan.LitAppG.φHA
                If plan.Prefa_h = 0 Then
                    If plan.H > 0.25 Then coef_Prefa = 0.7 Else coef_Prefa = 1
                Else
                    If plan.Prefa_h <= 0.25 Then coef_Prefa = 1 Else coef_Prefa = 0.7
                End If
            Case 6
                'Armatures d'appui droit
                Øφ = plan.LitAppD.φHA
                If plan.Prefa_h = 0 Then
                    If plan.H > 0.25 Then coef_Prefa = 0.7 Else coef_Prefa = 1
                Else
                    If plan.Prefa_h <= 0.25 Then coef_Prefa = 1 Else coef_Prefa = 0.7
                End If
            Case 7
                'Armatures transversales de travée inf
                If plan.Type_Acier_Travée = 1 Then Øφ = aci.Øtrans(plan.TS_trav(nLit).indTS) Else Øφ = plan.LitInf_Y(nLit).φHA
                If plan.Prefa_h = 0 Then
                    If plan.H > 0.25 Then coef_Prefa = 0.7 Else coef_Prefa = 1
                Else
                    If plan.Prefa_h <= 0.25 Then coef_Prefa = 1 Else coef_Prefa = 0.7
                End If
        End Select


        'Coefficient de bonne adhérence η1 au tableau §8.4.2(2)
        Select Case Øφ
            Case Is > 0.032
                η1 = (132.0 - Øφ * 1000) / 100
            Case Else
                η1 = 1.0
        End Select


        'fctd=fctk,005/γC donc calcul de γC
        fctd = bet.fctk05          'pas de sur-résistance du béton; Ac = 1
        If bet.fctk05 > 3.1 Then fctd = 3.1
        ' Only ELU_ELS values 1 and 2 assign γc, taking bet.γcd and bet.γca respectively.
        Select Case ELU_ELS
            Case 1
                γc = bet.γcd 'γc est le cœff partiel s/béton; simplification par rapport à l'annexe nationale
            Case 2
                γc = bet.γca 'γc est le cœff partiel s/béton; simplification par rapport à l'annexe nationale
        End Select
        ' Example: fctk05 = 1.8, γc = 1.5 and both factors 1 give fbd = 2.25·1.8/1.5 = 2.7.
        fbd = 2.25 * coef_Prefa * η1 * fctd / γc
        'Longueur d'ancrage minimale = Øφ/4.σsd/fpd
        Lscel_b = Øφ / 4 * (σsd / fbd)
        'Calcul de α1=0.7 ou 1.0=f(position>300mm)
        α = 1.0
        'Calcul de la grandeur géométrique _dans le plan perpendiculaire aux armatures longitudinales tendues_ k
        'min(50mm; Øcal); Øcal est le plus petit diamètre des armatures longitudinales tendues de la couche considérée.
        'Calcul de la grandeur géométrique _dans le plan parallèle aux armatures longitudinales tendues_ k
        'min(50mm; Øb); Øb est le plus petit de l'espacement s des armatures et le double de l'enrobage c min.

        Select Case j
            ' Bottom bars use enrInf unchanged; every other type adds 0.01 to its cover.
            Case 1
                'Armatures de travée inf
                cl = plan.enrInf

                ' For loose bottom bars the spacing comes from layer 0 whatever nLit is, while the
                ' mesh case uses nLit.
                If plan.Type_Acier_Travée = 1 Then Esp_l = aci.Esp_Long(plan.TS_trav(nLit).indTS) Else Esp_l = plan.LitInf(0).Scourant

            Case 2
                'Armatures d'appui sup gauche
                cl = plan.enrSup + 0.01

                If plan.Type_Acier_Appui_Gauche = 1 Then Esp_l = aci.Esp_Long(plan.TS_AppG(nLit).indTS) Else Esp_l = plan.LitSupG(nLit).Scourant

            Case 3
                'Armatures d'appui sup droit
                cl = plan.enrSup + 0.01

                If plan.Type_Acier_Appui_Droit = 1 Then Esp_l = aci.Esp_Long(plan.TS_AppD(nLit).indTS) Else Esp_l = plan.LitSupD(nLit).Scourant
            Case 4
                ' Type 4 takes the smaller of the top and side covers, each plus 0.01.
                cl = Math.Min(plan.enrSup + 0.01, plan.enrLat + 0.01)

                If plan.Type_Acier_Travée = 1 Then
                    ' LappH > 0.05 selects the chaining-block list, otherwise the width-support
                    ' list. Unlike the diameter step above, this one indexes with nLit and has no
                    ' Count test.
                    If plan.LappH > 0.05 Then
                        Esp_l = aci.Esp_Long(plan.TS_AppH(nLit).indTS)
                    Else
                        Esp_l = aci.Esp_Long(plan.TS_AppB(nLit).indTS)
                    End If
                Else
                    If plan.LappH > 0.05 Then
                        Esp_l = plan.LitSupH(nLit).Scourant
                    Else
                        Esp_l = plan.LitSupB(nLit).Scourant
                    End If
                End If
            Case 5, 6


                ' Side cover plus 0.01 is used for both support bar types.
                cl = plan.enrLat + 0.01
                'Calcul de la grandeur géométrique _dans le plan parallèle aux armatures-longitudinales latérales tendues_ k
                'min(50mm; Øb); Øb est le plus petit de l'espacement s des armatures et le double de l'enrobage c min.
                'l'enrobage latéral pour les aciers tendus de l'appui intermédiaire est supposé comme l'enrobage des armatures d'âme (eco100/200).
                Esp_l = 200
            Case 7
                cl = plan.enrInf + 0.01

                ' Transverse mesh spacing comes from Esp_trans. For loose bars it comes from layer
                ' 0 of LitInf_Y.
                If plan.Type_Acier_Travée = 1 Then Esp_l = aci.Esp_trans(plan.TS_trav(nLit).indTS) Else Esp_l = plan.LitInf_Y(0).Scourant

        End Select


        Øb = Math.Min(Esp_l / 2.0, cl)
        'Calcul de α2 = 1-0.15.(Øb-Øφ)/Øφ
        '0.7 <= α2 <= 1
        α6 = 1.0 - 0.15 * (Øb - Øφ) / Øφ
        ' α6 is clamped to [0.7, 1]. With cl = 0.03, Esp_l = 0.15 and Ø = 0.012, Øb = 0.03 and α6
        ' = 1 − 0.15·1.5 = 0.775. An Øb at or below Ø is capped at 1.
        If α6 < 0.7 Then α6 = 0.7
        If α6 > 1.0 Then α6 = 1.0
        'Calcul du coefficient %aire α4 pour les cas d'armatures de compression
        'en milieu de portée, donc on suppose que toutes les armatures tendues sont ancrées au-delà de la section considérée (appui de part et d'autre) 
        α4 = 1.0
        α7 = 1.0
        ' α7 drops to 0.7 only for mesh reinforcement (steel type 1) in the running part with j
        ' from 1 to 4. Loose bars, and j from 5 to 7, keep 1.
        Select Case j
            Case 1
                'Armatures de travée inf
                If plan.Type_Acier_Travée = 1 Then
                    Select Case Partie_courante
                        Case False
                            'Milieu de travée
                            α7 = 1.0
                        ' Because bm is True, this case catches Partie_courante = True.
                        Case bm
                            'Partie courante
                            α7 = 0.7
                    End Select
                End If
            Case 2
                'Armatures d'appui sup gauche
                If plan.Type_Acier_Appui_Gauche = 1 Then
                    Select Case Partie_courante
                        Case False
                            'Milieu de travée
                            α7 = 1.0
                        Case bm
                            'Partie courante
                            α7 = 0.7
                    End Select
                End If
            Case 3
                'Armatures d'appui sup droit
                If plan.Type_Acier_Appui_Droit = 1 Then
                    Select Case Partie_courante
                        Case False
                            'Milieu de travée
                            α7 = 1.0
                        Case bm
                            'Partie courante
                            α7 = 0.7
                    End Select
                End If
            Case 4
                If plan.Type_Acier_Travée = 1 Then
                    Select Case Partie_courante
                        Case False
                            'Milieu de travée
                            α7 = 1.0
                        Case bm
                            'Partie courante
                            α7 = 0.7
                    End Select
                End If
        End Select


        ' α and α4 are fixed at 1, so only α6 and α7 reduce the basic length. Example: 0.483·0.775
        ' ≈ 0.375.
        Lscel_droit = α * α6 * α4 * α7 * Lscel_b
        plan = Nothing
        'justification du §8.4.4(1)

        Lsmin = Math.Max(0.3 * Lscel_b, 10.0 * Øφ)
        ' The minimum is the largest of 0.3 times the unreduced basic length, 10·Ø, and 0.1.
        ' Example: max(0.145, 0.12, 0.1) = 0.145, which is below 0.375, so the length is
        ' unchanged.
        If Lsmin < 0.1 Then Lsmin = 0.1
        If Lscel_droit < Lsmin Then Lscel_droit = Lsmin
        ' Truncated down to two decimals, so 0.3746 becomes 0.37. This can take the result
        ' slightly under a minimum that has more than two decimals.
        Lscel_droit = Math.Truncate(Lscel_droit * 100) / 100
    End Function

#End Region


End Module
