' Computes the design moment Mu at the left and right supports of a span of a continuous slab, and
' writes the chosen reinforcement into an RTF report. Span i1 is 1-based and maps to PlanCont(i1 -
' 1). The moment envelopes Mmin, Mmax and the shears V are sampled per centimetre along the span.
' When Aff.Ecretage_Moment is set, both support routines call Calcul_Ecretage_Moment to get a
' reduction ΔM from the shears on each side of the support. Ferraillage_Pratique is separate: it
' prints welded mesh (TS) or bar (HA) layers for one zone of the span. While doing so it also
' writes bar and lap lengths back onto the span's steel objects.
Imports To_Rtf

Partial Module Code_Eurocode

    ''' <summary>
    ''' Mu is returned as a positive value: hogging moments in Mmin are negative and get negated. x
    ''' is reset to 0 and stays 0, because the left support sits at the start of the span's
    ''' sampling. M2dTab receives the unreduced support moment only when moment capping applies.
    ''' </summary>
    Private Sub Determination_Mu_Appui_Gauche(ByVal ELU_ELS As Integer, ByVal i1 As Integer, ByVal IMmin(,) As Integer, ByVal Mmax(,,) As Double, ByVal Mmin(,,) As Double, ByVal V(,,) As Double, ByVal x1Max(,) As Integer, ByRef Mu As Double, ByRef ΔM(,) As Double, Optional ByRef x As Integer = 0, Optional ByRef M2dTab As Double = 0)
        Dim p As Plancher = PlanCont(i1 - 1)
        ' Index, in centimetres from the span origin, of the face of a monolithic support. For
        ' example, a1 = 0.12 m gives index 12.
        Dim decalage As Integer = Math.Truncate(p.a1 * 100)
        x = 0

        ' The first span's left support is an end support. Its moment is taken as 15% of the
        ' span's maximum sagging moment at x1Max when a partial fixity option is on. Otherwise it
        ' is a tiny non-zero value rather than zero.
        If i1 = 1 Then

            If Aff.Reprise_M0_1_porteur Or Aff.EncastPartiel_1_porteur Then
                Mu = 0.15 * Mmax(ELU_ELS, i1, x1Max(ELU_ELS, i1))
            Else
                Mu = 0.000001
            End If
        Else
            ' On the last span with a right support narrower than 5 cm, the left support moment is
            ' taken unreduced at the axis.
            If i1 = PlanCont.Count And p.LappD < 0.05 Then
                Mu = -Mmin(ELU_ELS, i1, 0)
            Else
                If Aff.Ecretage_Moment Then
                    ' ΔM(i1, 2) stores the left-support reduction for this span, so the caller
                    ' gets it through the ByRef array. Because i1 > 1 here, span i1 - 1 exists for
                    ' the shear lookup.
                    Call Calcul_Ecretage_Moment(IMmin, 1, i1, V, ELU_ELS, ΔM(i1, 2))
                    M2dTab = -Mmin(ELU_ELS, i1, 0)
                    ' For a monolithic support, the smaller of the capped axis moment and the
                    ' moment at the support face is kept. For example, Mmin(0) = -50 with ΔM = 6
                    ' gives 44, and Mmin(12) = -40 gives 40, so Mu = 40.
                    If p.App_Monolith Then
                        Mu = Math.Min((-Mmin(ELU_ELS, i1, 0) - ΔM(i1, 2)), -Mmin(ELU_ELS, i1, decalage))
                    Else
                        Mu = -Mmin(ELU_ELS, i1, 0) - ΔM(i1, 2)
                    End If
                Else
                    If p.App_Monolith Then
                        Mu = -Mmin(ELU_ELS, i1, decalage)
                    Else
                        Mu = -Mmin(ELU_ELS, i1, 0)
                    End If
                End If
            End If
        End If

        p = Nothing
    End Sub

    ''' <summary>
    ''' Mirror of the left-support routine, working at the end of the span. Here x is an output: it
    ''' reports the centimetre index where the retained Mu was read, either the span end or the face
    ''' of a monolithic support.
    ''' </summary>
    Private Sub Determination_Mu_Appui_Droit(ByVal ELU_ELS As Integer, ByVal i1 As Integer, ByVal IMmin(,) As Integer, ByVal Mmax(,,) As Double, ByVal Mmin(,,) As Double, ByVal V(,,) As Double, ByVal x1Max(,) As Integer, ByRef Mu As Double, ByRef ΔM(,) As Double, Optional ByRef x As Integer = 0, Optional ByRef M3dTab As Double = 0)
        Dim p As Plancher = PlanCont(i1 - 1)
        x = Math.Truncate(p.Lcx * 100)
        ' Face of the right support, measured back from the span end. For example, Lcx = 5.00 m
        ' and a2 = 0.15 m give x = 500 and decalage = 485.
        Dim decalage As Integer = Math.Truncate((p.Lcx - p.a2) * 100)

        ' A first span whose left support is narrower than 5 cm uses the unreduced moment at its
        ' right end, with x left at the span end.
        If i1 = 1 And p.LappG < 0.05 Then
            Mu = -Mmin(ELU_ELS, i1, x)
        Else
            ' The last span's right support is an end support and is treated like the first span's
            ' left support.
            If i1 = PlanCont.Count Then
                If Aff.Reprise_M0_1_porteur Or Aff.EncastPartiel_1_porteur Then
                    Mu = 0.15 * Mmax(ELU_ELS, i1, x1Max(ELU_ELS, i1))
                Else
                    Mu = 0.000001
                End If
            Else
                If Aff.Ecretage_Moment Then
                    ' Only reached when i1 is below PlanCont.Count, so span i1 + 1 exists for the
                    ' shear lookup. The result is stored in ΔM(i1, 3).
                    Call Calcul_Ecretage_Moment(IMmin, 2, i1, V, ELU_ELS, ΔM(i1, 3))
                    M3dTab = -Mmin(ELU_ELS, i1, x)
                    If p.App_Monolith Then
                        ' An explicit comparison is used instead of Math.Min so that x can record
                        ' which section governed.
                        If -Mmin(ELU_ELS, i1, x) - ΔM(i1, 3) < -Mmin(ELU_ELS, i1, decalage) Then
                            Mu = -Mmin(ELU_ELS, i1, x) - ΔM(i1, 3)
                            x = Math.Truncate(p.Lcx * 100)
                        Else
                            Mu = -Mmin(ELU_ELS, i1, decalage)
                            x = decalage
                        End If
                    Else
                        Mu = -Mmin(ELU_ELS, i1, x) - ΔM(i1, 3)
                        x = Math.Truncate(p.Lcx * 100)
                    End If
                Else
                    If p.App_Monolith Then
                        Mu = -Mmin(ELU_ELS, i1, decalage)
                        x = decalage
                    Else
                        Mu = -Mmin(ELU_ELS, i1, x)
                        x = Math.Truncate(p.Lcx * 100)
                    End If
                End If
            End If
        End If

        p = Nothing
    End Sub

    ''' <summary>
    ''' Computes ΔM = (|V just left of the support| + |V just right of the support|) × support width
    ''' / 8. Both shears come from the load case IMmin(ELU_ELS, span) that produced the minimum
    ''' moment. For example, shears of 60 and 50 with a 0.20 m support give 110 × 0.20 / 8 = 2.75.
    ''' Any appui value other than 1 or 2 leaves ΔM unchanged.
    ''' </summary>
    Private Sub Calcul_Ecretage_Moment(ByVal IMmin(,) As Integer, ByVal appui As Integer, ByVal i1 As Integer, ByVal V(,,) As Double, ByVal ELU_ELS As Integer, ByRef ΔM As Double)
        Dim x As Integer
        Dim p As Plancher = PlanCont(i1 - 1)

        Select Case appui

            ' Left support of span i1: the end of span i1 - 1, at that span's own length index,
            ' and the start of span i1. The load case is taken from span i1 - 1, and the width is
            ' LappG.
            Case 1

                'Appui gauche
                x = Math.Truncate(PlanCont(i1 - 2).Lcx * 100)
                ΔM = (Math.Abs(V(IMmin(ELU_ELS, i1 - 1), i1 - 1, x)) + Math.Abs(V(IMmin(ELU_ELS, i1 - 1), i1, 0))) * p.LappG / 8

            ' Right support of span i1: the end of span i1 and the start of span i1 + 1. The load
            ' case is taken from span i1, and the width is LappD.
            Case 2

                'Appui droit
                x = Math.Truncate(p.Lcx * 100)
                ΔM = (Math.Abs(V(IMmin(ELU_ELS, i1), i1, x)) + Math.Abs(V(IMmin(ELU_ELS, i1), i1 + 1, 0))) * p.LappD / 8

        End Select

        p = Nothing
    End Sub

#Region "Ferraillage pratique"

    ''' <summary>
    ''' j selects the zone: 1 for the span, 2 for the left support, 3 for the right support, and 4
    ''' for the top and bottom supports. Inside each zone, steel type 1 means mesh taken from the
    ''' aci catalogue by index, and type 2 means HA bar layers. Areas are held in m² and multiplied
    ''' by 10000 for printing in cm². Bar diameters in metres are multiplied by 1000 for mm, and
    ''' spacings by 100 for cm.
    ''' </summary>
    Private Sub Ferraillage_Pratique(ByVal i1 As Integer, ByVal j As Integer, ByRef rtf As RtfAnsiTextWriter)
        ' Opening a group here and closing it at the end keeps the font size set below local to
        ' this block of the report.
        rtf.WriteStartGroup()
        rtf.FontSize = 12

        rtf.FontSize = 9

        Dim Aser As Double, section As Double

        Dim p As Plancher = PlanCont(i1 - 1)

        rtf.NewLine()
        rtf.WriteString("Ferraillage retenu (de la génératrice extérieure vers l'intérieur de la dalle):")
        rtf.NewLine()


        Select Case j

            Case 1

                'Travée
                Select Case p.Type_Acier_Travée

                    Case 1

                        ' Aser accumulates the longitudinal mesh area across layers, while section
                        ' accumulates the transverse area that is printed at the end.
                        Aser = aci.As_long(p.TS_trav(0).indTS)
                        rtf.WriteString("Lit n°1: TS " & ACI.nomTS(p.TS_trav(0).indTS))
                        rtf.WriteString(" - section = " & (Aser * 10000).ToString("#,##0.00") & " cm²/ml.")
                        rtf.NewLine()

                        section = aci.As_trans(p.TS_trav(0).indTS)

                        p.TS_trav(0).L33acier = p.LapHA
                        p.TS_trav(0).L33acier = p.LapHA

                        ' When the span plus 0.5 m exceeds the mesh sheet length, the portfolio
                        ' list is reset to a single entry with the same mesh. For example, Lx =
                        ' 5.8 against a 6.0 sheet gives 6.3 > 6.0. Clearing first prevents entries
                        ' from building up across repeated calls.
                        If aci.Position_Portefeuille Then
                            If p.Lx + 0.5 > aci.Long_TS(p.TS_trav(0).indTS) Then
                                Dim TSPF As New Ferraillage_TS
                                TSPF.indTS = p.TS_trav(0).indTS
                                p.TS_trav_Portefeuille.Clear()
                                p.TS_trav_Portefeuille.Add(TSPF)
                            End If
                        End If

                        ' A second mesh layer is only read when exactly two are present. The
                        ' printed total then covers both layers.
                        If p.TS_trav.Count = 2 Then
                            Aser += aci.As_long(p.TS_trav(1).indTS)
                            rtf.WriteString("Lit n°2: TS " & ACI.nomTS(p.TS_trav(1).indTS) & " - section = " & (aci.As_long(p.TS_trav(1).indTS) * 10000).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()
                            rtf.WriteString("Soit une section totale = " & (Aser * 10000).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()

                            section += aci.As_trans(p.TS_trav(1).indTS)
                            p.TS_trav(1).L33acier = p.LapHA
                            p.TS_trav(1).L33acier = p.LapHA
                        End If
                        ' The note about a doubled layer is printed only for prefabricated slabs
                        ' whose type_prefa is False and whose first Prefa_Lx exceeds 5.8.
                        If p.Prefa Then
                            If Not p.type_prefa Then
                                If p.Prefa_Lx(0) > 5.8 Then
                                    rtf.WriteString("La portée dépasse la longueur commerciale disponible, le lit n°1 sera doublé et disposé en portefeuille (voir plan de ferraillage).")
                                    rtf.NewLine()
                                End If
                            End If
                        End If
                        rtf.WriteString("Total section transversale (suivant Y):  " & (section * 10000).ToString("#,##0.00") & " cm²/ml.")
                        rtf.NewLine()

                    Case 2

                        'Acier Inférieur longitudinal
                        rtf.WriteString("Longitudinal porteur (suivant X): " & p.LitInf(0).nbar.ToString & " HA" & (p.LitInf(0).φHA * 1000).ToString("#") & " - ")
                        rtf.WriteString("s = " & (p.LitInf(0).Scourant * 100).ToString("#0.0") & " cm ")

                        ' Bars along X spread their total area over the width Ly to give cm² per
                        ' metre. The Y bars below use Lx instead.
                        Aser = p.LitInf(0).Aire / p.Ly
                        rtf.WriteString(" soit Aire totale = " & (p.LitInf(0).Aire * 10000).ToString("#0.00") & " cm² et Aire répartie = " & (Aser * 10000).ToString("#,##0.00") & " cm²/ml.")
                        rtf.NewLine()

                        'Acier Inférieur transversal
                        rtf.WriteString("Transversal NON porteur (suivant Y):  " & p.LitInf_Y(0).nbar.ToString & " HA" & (p.LitInf_Y(0).φHA * 1000).ToString("#") & " - ")
                        rtf.WriteString("s = " & (p.LitInf_Y(0).Scourant * 100).ToString("#0.0") & " cm ")

                        Aser = p.LitInf_Y(0).Aire / p.Lx
                        rtf.WriteString(" soit Aire totale = " & (p.LitInf_Y(0).Aire * 10000).ToString("#0.00") & " cm² et Aire répartie = " & (Aser * 10000).ToString("#,##0.00") & " cm²/ml.")
                        rtf.NewLine()

                        ' In portfolio mode, layer 0 of the Y bars takes the full commercial
                        ' length HA_Lg_Max, and layer 1 covers the rest of Ly plus an anchorage
                        ' allowance. This branch reads and writes LitInf_Y(1), so that list needs
                        ' at least two entries.
                        If aci.Position_Portefeuille Then
                            p.LitInf_Y(0).L13acier = p.LapHA
                            p.LitInf_Y(0).Lacier2 = aci.HA_Lg_Max - p.LitInf_Y(0).L13acier : p.LitInf_Y(0).Lacier1 = aci.HA_Lg_Max : p.LitInf_Y(0).X1acier = 0
                            p.LitInf_Y(0).X1acier = aci.HA_Lg_Max - p.LitInf_Y(0).L13acier

                            ' Layer 1 copies the bar count, diameter, spacings and mandrel
                            ' diameters of layer 0, so both layers print and detail identically.
                            p.LitInf_Y(1).nbar = p.LitInf_Y(0).nbar : p.LitInf_Y(1).φHA = p.LitInf_Y(0).φHA
                            p.LitInf_Y(1).Scourant = p.LitInf_Y(0).Scourant : p.LitInf_Y(1).S1 = p.LitInf_Y(0).S1 : p.LitInf_Y(1).S2 = p.LitInf_Y(0).S2
                            p.LitInf_Y(1).φDM1 = p.LitInf_Y(0).φDM1 : p.LitInf_Y(1).φDM2 = p.LitInf_Y(0).φDM2

                            p.LitInf_Y(1).L23acier = p.LapHA : p.LitInf_Y(1).L22acier = p.LitInf_Y(0).L22acier
                            p.LitInf_Y(1).L21acier = p.LitInf_Y(0).L21acier : p.LitInf_Y(1).L13acier = 0 : p.LitInf_Y(1).L12acier = 0 : p.LitInf_Y(1).L11acier = 0
                            p.LitInf_Y(1).Lacier2 = p.Ly - p.LitInf_Y(0).Lacier2 + 1.5 * Lscel_droit(0, 7, i1, 1, 434.7826086956522, False)
                            ' Rounds the length up to the next centimetre, always adding one. For
                            ' example, 2.343 becomes 2.35 and 2.34 also becomes 2.35. Lacier1 then
                            ' adds the lap length.
                            p.LitInf_Y(1).Lacier2 = (Fix(p.LitInf_Y(1).Lacier2 * 100) + 1) / 100 : p.LitInf_Y(1).X1acier = p.LitInf_Y(1).Lacier2 : p.LitInf_Y(1).Lacier1 = p.LitInf_Y(1).Lacier2 + p.LitInf_Y(1).L23acier
                            rtf.WriteString("La longueur de barre suivant Y dépasse la longueur commerciale disponible, les barres sont doublées et disposées en portefeuille (voir plan de ferraillage).")
                            rtf.NewLine()
                        Else
                            ' Without portfolio mode, a single Y bar spans Ly with a lap at each
                            ' end, so Lacier1 = Ly + 2 × LapHA.
                            p.LitInf_Y(0).L13acier = p.LapHA
                            p.LitInf_Y(0).L23acier = p.LapHA
                            p.LitInf_Y(0).Lacier1 = p.Ly + 2 * p.LapHA
                            p.LitInf_Y(0).Lacier2 = p.Ly
                        End If
                End Select

            Case 2

                'Appui gauche
                Select Case p.Type_Acier_Appui_Gauche

                    ' Same mesh accumulation as in the span case, but without the portfolio or
                    ' prefabrication handling.
                    Case 1

                        Aser = aci.As_long(p.TS_AppG(0).indTS)
                        rtf.WriteString("Lit n°1: TS " & ACI.nomTS(p.TS_AppG(0).indTS))
                        rtf.WriteString(" - section = " & (Aser * 10000).ToString("#,##0.00") & " cm²/ml.")
                        rtf.NewLine()

                        section = aci.As_trans(p.TS_AppG(0).indTS)
                        If p.TS_AppG.Count = 2 Then
                            Aser += aci.As_long(p.TS_AppG(1).indTS)
                            rtf.WriteString("Lit n°2: TS " & ACI.nomTS(p.TS_AppG(1).indTS) & " - section = " & (aci.As_long(p.TS_AppG(1).indTS) * 10000).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()
                            rtf.WriteString("Soit une section totale = " & (Aser * 10000).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()

                            section += aci.As_trans(p.TS_AppG(1).indTS)
                        End If

                    Case 2

                        'Acier Supérieur gauche longitudinal
                        rtf.WriteString("Longitudinal porteur (suivant X): Lit n°1: " & p.LitSupG(0).nbar.ToString & " HA" & (p.LitSupG(0).φHA * 1000).ToString("#") & " - ")
                        rtf.WriteString("s = " & (p.LitSupG(0).Scourant * 100).ToString("#0.0") & " cm ")

                        ' Aser is reused: it holds the X per-metre area here and is overwritten by
                        ' the Y per-metre area when a transverse layer exists.
                        Aser = p.LitSupG(0).Aire / p.Ly
                        rtf.WriteString(" soit Aire totale = " & (p.LitSupG(0).Aire * 10000).ToString("#0.00") & " cm² et Aire répartie = " & (Aser * 10000).ToString("#,##0.00") & " cm²/ml.")
                        rtf.NewLine()

                        'Acier Supérieur gauche transversal
                        If p.LitSupG_Y.Count >= 1 Then
                            rtf.WriteString("Transversal NON porteur (suivant Y): Lit n°2: " & p.LitSupG_Y(0).nbar.ToString & " HA" & (p.LitSupG_Y(0).φHA * 1000).ToString("#") & "/ - ")
                            Aser = p.LitSupG_Y(0).Aire / p.Lx
                            rtf.WriteString(" soit Aire totale = " & (p.LitSupG_Y(0).Aire * 10000).ToString("#0.00") & " cm² et Aire répartie = " & (Aser * 10000).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()
                        End If

                End Select

            Case 3

                'Appui droit
                Select Case p.Type_Acier_Appui_Droit

                    ' Right-support mesh output follows the same rules as the left support, using
                    ' TS_AppD.
                    Case 1

                        'Acier porteur
                        Aser = aci.As_long(p.TS_AppD(0).indTS)
                        rtf.WriteString("Lit n°1: TS " & ACI.nomTS(p.TS_AppD(0).indTS))
                        rtf.WriteString(" - section = " & (Aser * 10000).ToString("#,##0.00") & " cm²/ml.")
                        rtf.NewLine()

                        section = aci.As_trans(p.TS_AppD(0).indTS)
                        If p.TS_AppD.Count = 2 Then
                            Aser += aci.As_long(p.TS_AppD(1).indTS)
                            rtf.WriteString("Lit n°2: TS " & ACI.nomTS(p.TS_AppD(1).indTS) & " - section = " & (aci.As_long(p.TS_AppD(1).indTS) * 10000).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()
                            rtf.WriteString("Soit une section totale = " & (Aser * 10000).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()

                            section += aci.As_trans(p.TS_AppD(1).indTS)
                        End If

                    Case 2

                        'Acier Supérieur droit longitudinal
                        rtf.WriteString("Longitudinal porteur (suivant X): Lit n°1: " & p.LitSupD(0).nbar.ToString & " HA" & (p.LitSupD(0).φHA * 1000).ToString("#") & " - ")
                        rtf.WriteString("s = " & (p.LitSupD(0).Scourant * 100).ToString("#0.0") & " cm ")

                        Aser = p.LitSupD(0).Aire / p.Ly
                        rtf.WriteString(" soit Aire totale = " & (p.LitSupD(0).Aire * 10000).ToString("#0.00") & " cm² et Aire répartie = " & (Aser * 10000).ToString("#,##0.00") & " cm²/ml.")
                        rtf.NewLine()

                        'Acier Supérieur droit transversal
                        If p.LitSupD_Y.Count >= 1 Then
                            rtf.WriteString("Transversal NON porteur (suivant Y): Lit n°2: " & p.LitSupD_Y(0).nbar.ToString & " HA" & (p.LitSupD_Y(0).φHA * 1000).ToString("#") & " - ")
                            Aser = p.LitSupD_Y(0).Aire / p.Lx
                            rtf.WriteString(" soit Aire totale = " & (p.LitSupD_Y(0).Aire * 10000).ToString("#0.00") & " cm² et Aire répartie = " & (Aser * 10000).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()
                        End If

                End Select
            ' The top and bottom support outputs are chosen by the span's steel type,
            ' Type_Acier_Travée.
            Case 4

                'Appui haut
                Select Case p.Type_Acier_Travée

                    Case 1

                        'Acier Supérieur haut
                        Aser = aci.As_long(p.TS_AppH(0).indTS)
                        rtf.WriteString("Lit appui haut: TS " & ACI.nomTS(p.TS_AppH(0).indTS) & " - section = " & (Aser * 10000).ToString("#,##0.00") & " cm²/ml.")
                        rtf.NewLine()
                        'Acier Supérieur bas
                        Aser = aci.As_long(p.TS_AppB(0).indTS)
                        rtf.WriteString("Lit appui bas: TS " & ACI.nomTS(p.TS_AppB(0).indTS) & " - section = " & (Aser * 10000).ToString("#,##0.00") & " cm²/ml.")
                        rtf.NewLine()

                    Case 2

                        'Acier Supérieur haut
                        If p.LappH > 0.05 And Aff.EncastPartiel_1_porteur Then
                            rtf.WriteString("sur appui Haut " & p.LitSupH(0).nbar.ToString & " HA" & (p.LitSupH(0).φHA * 1000).ToString("#") & " - ")
                            rtf.WriteString("s = " & (p.LitSupH(0).Scourant * 100).ToString("#0.0") & " cm ")

                            Aser = p.LitSupH(0).Aire / p.Lx
                            rtf.WriteString(" soit Aire totale = " & (p.LitSupH(0).Aire * 10000).ToString("#0.00") & " cm² et Aire répartie = " & (Aser * 10000).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()
                        End If
                        'Acier Supérieur bas
                        If p.LappB > 0.05 Then
                            ' When the top support has already been printed, the bottom one is
                            ' reported as identical instead of being written out again from
                            ' LitSupB.
                            If p.LappH > 0.05 And Aff.EncastPartiel_1_porteur Then
                                rtf.WriteString("sur appui Bas: identique à l'appui haut. ")
                                rtf.NewLine()
                            Else
                                rtf.WriteString("sur appui Bas " & p.LitSupB(0).nbar.ToString & " HA" & (p.LitSupB(0).φHA * 1000).ToString("#") & " - ")
                                rtf.WriteString("s = " & (p.LitSupB(0).Scourant * 100).ToString("#0.0") & " cm ")

                                Aser = p.LitSupB(0).Aire / p.Lx
                                rtf.WriteString(" soit Aire totale = " & (p.LitSupB(0).Aire * 10000).ToString("#0.00") & " cm² et Aire répartie = " & (Aser * 10000).ToString("#,##0.00") & " cm²/ml.")
                                rtf.NewLine()
                            End If
                        End If
                End Select
        End Select
        p = Nothing

        rtf.WriteEndGroup()


    End Sub

#End Region

End Module
