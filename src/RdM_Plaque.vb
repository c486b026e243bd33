' Computes bending moments, twisting moments, shears and deflections of rectangular plates using
' the Navier double sine series, then writes them to an RTF report. Calcul_Lagrange_Navier first
' derives a long-term modulus g. For each plate and each combination entry, it passes every
' matching patch load to Module_Calcul_Navier and merges the returned grids by combination number
' into three result lists on the plate. It then walks those grids strip by strip along y to build
' envelopes, reduces them to plate extremes, and calls Ecriture_Resultats, which may go on to
' Ndc_Affichage_Moments_Flexion. The steps share the globals PlanCont, Combinaisons, aci, bet, Aff
' and det_Ndc, and the report reads only what the calculation stored on each plate.
Imports To_Rtf

Module RdM_Plaque
    ''' <summary>
    ''' For every plate in PlanCont and every combination in Combinaisons, computes the Navier
    ''' results of the loads that combination puts on that plate. These are summed per combination
    ''' number into ELU_Str (type 1), ELS_Car (type 3) or ELS_QP (type 4). It then builds per-strip
    ''' envelopes along y, then the plate extremes, and finally writes the report. The result and
    ''' envelope lists of each plate are emptied first, since an entry that already has the same
    ''' combination number is added into.
    ''' </summary>
    Public Sub Calcul_Lagrange_Navier(ByRef rtf As RtfAnsiTextWriter)
        ' a and b hold the x edges of the current patch load and c and d its y edges, in plate
        ' coordinates. St2 to St5 turn them into angles for the series.
        Dim a As Double, b As Double, c As Double, d As Double
        Dim P0 As Double
        Dim St2 As Double, St3 As Double, St4 As Double, St5 As Double
        Dim ab As Integer, ax As Integer
        Dim W(,), Mx(,) As Double
        Dim D_plaque As Double
        Dim coef_b() As Double = New Double(17) {}

        ' 1 - Déclaration types
        Dim n As Double, g As Double, fl As Double
        Dim Coef_Red As Double = 0.5
        ' cht_P0 is the factor KPsi takes when degression applies. With the value 1, P0 comes out
        ' the same as in the default case.
        Const cht_P0 As Double = 1
        ' KPsi is never initialised explicitly, so it is 0 if no load matches any combination.
        ' Otherwise it keeps the value set for the last load processed, and that single value is
        ' what Ecriture_Resultats prints as αa.
        Dim KPsi As Double
        ' cpt is 1 only while the first result of a list is scanned, and only that pass may append
        ' strip slots. cpt_Comb counts the list entries already checked while merging a result by
        ' combination number.
        Dim cpt As Integer, cpt_Comb As Integer
        Dim Me_x As M_x, Mi_x As M_x, Me_y As M_y, Mi_y As M_y
        Dim Ve_x As V_x, Vi_x As V_x, Ve_y As V_y, Vi_y As V_y
        Dim nbr_MxMin As Integer
        Dim ii_MxMin() As Integer
        Dim ii As Integer
        Dim Shx As Double
        ' 2 - Calcul coefficients usuels
        aci.Initialisation()
        bet.Initialisation()
        ' 2 - 1 Coefficient d'équivalence n ( Es=n.Ecm) ou (n=Es/Ecm)
        If aci.n_Forcer_Fl = True Then
            n = aci.n_Fl
            Shx = aci.n_Fl
            fl = aci.n_Fl * bet.Ecm / aci.Es - 1
            g = bet.Ecm / (1 + fl)
        Else
            ' Here n is the short-term ratio Es/Ecm. g and Shx are built from whatever fl holds
            ' after Calcul_Coef_Fluage, so Shx = Es·(1+fl)/Ecm. Example: fl = 2 and Ecm = 32000
            ' give g ≈ 10667, and with Es = 200000, Shx = 18.75.
            n = aci.Es / bet.Ecm
            ' 2 - Calcul coef de Fluage
            Calcul_Coef_Fluage(Aff.t0_Fl, Aff.RH_Fl, Aff.tinf_Fl, fl, rtf)
            g = bet.Ecm / (1 + fl)
            Shx = aci.Es / g
        End If

        ' 5 - Combinaisons 
        ' 5 - 1 - Valeurs des moments suivant X et Y et des efforts tranchant pour chaque combinaisons
        ' 4 - 2 Initialisation de la progression
        Dim ProgBar As New frmTaskProgress
        Try
        ProgBar.Show()
        ProgBar.Refresh()
        With ProgBar.ProgressIndicator
            .Minimum = 0
            ' There is one step per plate and combination-entry pair, and the value is bumped once
            ' per Cb, so it reaches Maximum exactly when both loops end. Example: 3 plates and 8
            ' entries give 24 steps.
            .Maximum = PlanCont.Count * Combinaisons.Count
        End With

        For Each P1 In PlanCont
            Dim Pl = P1
            Pl.ELU_Str.Clear() : Pl.ELS_Car.Clear() : Pl.ELS_QP.Clear()
            ' The envelope code below only appends strip slots. Replacing the three envelopes with
            ' new Result objects therefore discards the slots and extremes of any earlier run.
            Pl.ELU_Str_Env = New Result : Pl.ELS_Car_Env = New Result : Pl.ELS_QP_Env = New Result
            For Each Cb In Combinaisons
                ' coef_K stays 0 throughout, so every stored result gets R_angle = 0.
                Dim coef_K As Double = 0
                ' D_plaque is the flexural rigidity g·H³/(12·(1−ν_fl²)), using the long-term
                ' modulus. Example: g ≈ 13333, H = 0.2, ν_fl = 0.2 give 13333·0.008/11.52 ≈ 9.26.
                D_plaque = g * Pl.H ^ 3 / (12 * (1 - Pl.ν_fl ^ 2))
                ReDim W(Pl.Rang, Pl.Rang)
                ReDim Mx(Pl.Rang, Pl.Rang)
                ' Loads are read from the current plate's Chge list. An entry whose Trav names
                ' another plate, or whose Charge matches no load Num, adds nothing here, but it
                ' still counts as a progress step.
                For Each charg In PlanCont(PlanCont.IndexOf(P1)).Chge
                    ' Trav is a 1-based plate position, so the plate at index 0 is matched by Trav
                    ' = 1. Several loads sharing the same Num would each be computed for the
                    ' entry.
                    If Cb.Trav = PlanCont.IndexOf(P1) + 1 And Cb.Charge = charg.Num Then

                        ' A new Result is created for each matched load. Module_Calcul_Navier
                        ' fills it, and for the first occurrence of a combination number the
                        ' object itself is put into the plate's list.
                        Dim Res As New Result
                        ' 4 - 2 - 2  - Initialisation
                        KPsi = 1
                        ' KPsi is reset to 1 for every load. It takes cht_P0 only for loads of
                        ' nature 2 or 3 with schem 1, and only while Aff.degression is set.
                        If Aff.degression = True And (charg.Nature = 2 Or charg.Nature = 3) And charg.schem = 1 Then
                            KPsi = cht_P0
                        End If
                        ' charg.P1 is a field of the load, not the plate variable P1. Example:
                        ' charg.P1 = 5, Pond = 1.35 and KPsi = 1 give P0 = 6.75.
                        P0 = KPsi * charg.P1 * Cb.Pond
                        ' 4 - 2 - 3 Constantes du chargemet 
                        a = charg.Ox
                        ' charg.Lx and charg.Ly are the patch sizes, while P1.Lx and P1.Ly below
                        ' are the plate spans. The patch therefore runs from Ox to Ox+Lx and from
                        ' Oy to Oy+Ly.
                        b = charg.Ox + charg.Lx
                        c = charg.Oy
                        d = charg.Oy + charg.Ly
                        ' Each edge becomes an angle edge·π/span. Example: plate span 4 with patch
                        ' Ox = 1 and Lx = 2 gives a = 1, b = 3, St2 = π/4 and St3 = 3π/4; a patch
                        ' over the whole span gives 0 and π.
                        St2 = a * Math.PI / P1.Lx
                        St3 = b * Math.PI / P1.Lx
                        St4 = c * Math.PI / P1.Ly
                        St5 = d * Math.PI / P1.Ly
                        ' The arguments go in the order x start, y start, x end, y end (St2, St4,
                        ' St3, St5), matching U3, U4, U5, U6. Cb.Type selects the ratio nu used
                        ' inside for the moments.
                        Call Module_Calcul_Navier(P1, P0, St2, St4, St3, St5, D_plaque, Cb.Type, Res)
                        ' 4 - 2 - 5 Creation du Result
                        Select Case Cb.Type

                            Case 1
                                ' ELU
                                If Pl.ELU_Str.Count = 0 Then
                                    Pl.ELU_Str.Add(Res)
                                    Pl.ELU_Str(0).R_angle = coef_K
                                    Pl.ELU_Str(0).Num = Cb.Num
                                Else
                                    ' cpt_Comb counts entries checked. Example: the list holds Num
                                    ' 1 and 2 and Cb.Num = 3; after the first entry it is 2, after
                                    ' the second it is 3, which exceeds Count, so Res is appended
                                    ' as a new entry.
                                    cpt_Comb = 1
                                    For Each rt In Pl.ELU_Str
                                        If rt.Num = Cb.Num Then
                                            ' The point-by-point sum relies on both Results
                                            ' holding the same grid in the same order, which holds
                                            ' because Module_Calcul_Navier built both for this
                                            ' plate. Res.Mx.Count bounds all six lists because
                                            ' each grid point appends one item to each.
                                            For ii = 0 To Res.Mx.Count - 1
                                                rt.Mx(ii).M += Res.Mx(ii).M
                                                rt.My(ii).M += Res.My(ii).M
                                                rt.Vx(ii).V += Res.Vx(ii).V
                                                rt.Vy(ii).V += Res.Vy(ii).V
                                                rt.Cz(ii).Cz += Res.Cz(ii).Cz
                                                rt.W_fl(ii).wfl += Res.W_fl(ii).wfl
                                            Next
                                            rt.R_angle = coef_K
                                            Exit For
                                        End If
                                        cpt_Comb += 1
                                        ' The append happens only after the last entry failed to
                                        ' match. Exit For then stops the loop from going on over
                                        ' the list it has just grown.
                                        If cpt_Comb > Pl.ELU_Str.Count Then
                                            Pl.ELU_Str.Add(Res)
                                            Pl.ELU_Str(Pl.ELU_Str.Count - 1).R_angle = coef_K
                                            Pl.ELU_Str(Pl.ELU_Str.Count - 1).Num = Cb.Num
                                            Exit For
                                        End If
                                    Next
                                End If
                            Case 2

                            Case 3
                                ' ELS
                                If Pl.ELS_Car.Count = 0 Then
                                    Pl.ELS_Car.Add(Res)
                                    Pl.ELS_Car(0).R_angle = coef_K
                                    Pl.ELS_Car(0).Num = Cb.Num
                                Else
                                    cpt_Comb = 1
                                    For Each rt In Pl.ELS_Car
                                        If rt.Num = Cb.Num Then
                                            For ii = 0 To Res.Mx.Count - 1
                                                rt.Mx(ii).M += Res.Mx(ii).M
                                                rt.My(ii).M += Res.My(ii).M
                                                rt.Vx(ii).V += Res.Vx(ii).V
                                                rt.Vy(ii).V += Res.Vy(ii).V
                                                rt.Cz(ii).Cz += Res.Cz(ii).Cz
                                                rt.W_fl(ii).wfl += Res.W_fl(ii).wfl
                                            Next
                                            rt.R_angle = coef_K
                                            Exit For
                                        End If
                                        cpt_Comb += 1
                                        If cpt_Comb > Pl.ELS_Car.Count Then
                                            Pl.ELS_Car.Add(Res)
                                            Pl.ELS_Car(Pl.ELS_Car.Count - 1).R_angle = coef_K
                                            Pl.ELS_Car(Pl.ELS_Car.Count - 1).Num = Cb.Num
                                            Exit For
                                        End If
                                    Next
                                End If
                            Case 4
                                'ELS_QP
                                If Pl.ELS_QP.Count = 0 Then
                                    Pl.ELS_QP.Add(Res)
                                    Pl.ELS_QP(0).R_angle = coef_K
                                    Pl.ELS_QP(0).Num = Cb.Num
                                Else
                                    cpt_Comb = 1
                                    For Each rt In Pl.ELS_QP
                                        If rt.Num = Cb.Num Then
                                            For ii = 0 To Res.Mx.Count - 1
                                                rt.Mx(ii).M += Res.Mx(ii).M
                                                rt.My(ii).M += Res.My(ii).M
                                                rt.Vx(ii).V += Res.Vx(ii).V
                                                rt.Vy(ii).V += Res.Vy(ii).V
                                                rt.Cz(ii).Cz += Res.Cz(ii).Cz
                                                rt.W_fl(ii).wfl += Res.W_fl(ii).wfl
                                            Next
                                            rt.R_angle = coef_K
                                            Exit For
                                        End If
                                        cpt_Comb += 1
                                        If cpt_Comb > Pl.ELS_QP.Count Then
                                            Pl.ELS_QP.Add(Res)
                                            Pl.ELS_QP(Pl.ELS_QP.Count - 1).R_angle = coef_K
                                            Pl.ELS_QP(Pl.ELS_QP.Count - 1).Num = Cb.Num
                                            Exit For
                                        End If
                                    Next
                                End If
                        End Select
                        ' Only the local reference is cleared here. An appended Result lives on in
                        ' the plate list, and a merged one has already been added into rt.
                        Res = Nothing
                    End If
                Next charg
                ProgBar.ProgressIndicator.Style = ProgressBarStyle.Blocks
                ProgBar.ProgressIndicator.Value += 1
            Next Cb

            ' Collects the 0-based positions of points with y = 0, one per x column, because each
            ' column is emitted from y = 0 upward. Slot 0 of ii_MxMin is never filled. The grid is
            ' read from the first ELU result, so every plate needs at least one type 1 combination
            ' that carries a load, or ELU_Str(0) fails.
            nbr_MxMin = 0
            ReDim ii_MxMin(1)
            For ii = 1 To Pl.ELU_Str(0).Mx.Count
                If Pl.ELU_Str(0).Mx(ii - 1).y = 0 Then
                    nbr_MxMin += 1
                    ' Example: 5 x positions with 5 y positions each give nbr_MxMin = 5 and
                    ' ii_MxMin(1..5) = 0, 5, 10, 15, 20.
                    ReDim Preserve ii_MxMin(nbr_MxMin)
                    ii_MxMin(nbr_MxMin) = ii - 1
                End If
            Next

            ' 7 - Calcul Env ELU_Str
            Me_x = New M_x()
            Me_x.x = 0
            Me_x.y = 0
            Me_x.M = 0
            Me_y = New M_y()
            Me_y.x = 0
            Me_y.y = 0
            Me_y.M = 0
            Mi_x = New M_x()
            Mi_x.x = 0
            Mi_x.y = 0
            Mi_x.M = 0
            Mi_y = New M_y()
            Mi_y.x = 0
            Mi_y.y = 0
            Mi_y.M = 0
            P1.ELU_Str_Env.Mx_Interval_Max.Add(Me_x)
            P1.ELU_Str_Env.Mx_Interval_min.Add(Mi_x)
            P1.ELU_Str_Env.My_Interval_Max.Add(Me_y)
            P1.ELU_Str_Env.My_Interval_min.Add(Mi_y)
            Ve_x = New V_x()
            Ve_x.x = 0
            Ve_x.y = 0
            Ve_x.V = 0
            Ve_y = New V_y()
            Ve_y.x = 0
            Ve_y.y = 0
            Ve_y.V = 0
            Vi_x = New V_x()
            Vi_x.x = 0
            Vi_x.y = 0
            Vi_x.V = 0
            Vi_y = New V_y()
            Vi_y.x = 0
            Vi_y.y = 0
            Vi_y.V = 0
            P1.ELU_Str_Env.Vx_Interval_Max.Add(Ve_x)
            P1.ELU_Str_Env.Vx_Interval_min.Add(Vi_x)
            P1.ELU_Str_Env.Vy_Interval_Max.Add(Ve_y)
            P1.ELU_Str_Env.Vy_Interval_min.Add(Vi_y)
            Me_x = Nothing : Me_y = Nothing : Mi_x = Nothing : Mi_y = Nothing : Ve_x = Nothing : Ve_y = Nothing : Vi_x = Nothing : Vi_y = Nothing

            ' Strip slots are appended only while cpt = 1, that is, during the first result of the
            ' list.
            cpt = 1
            For Each Res In Pl.ELU_Str
                ax = 1
                ' ax is the 1-based strip number. Strip ax covers Interval·(ax−1) ≤ y <
                ' Interval·ax, and its extremes go to slot ax−1.
                Do
                    ii = 0
                    ab = 1
                    ' Each strip visits every x column in turn. ab is the 1-based column number
                    ' and ii the position in the flat point list, which lists each column from y =
                    ' 0 upward.
                    Do
                        ' From the second strip on, ii moves past the column's points lying below
                        ' the strip. In strip 1 no move is needed because each column starts at y
                        ' = 0.
                        If ax >= 2 Then
                            ' positionner ii
                            Do While (Res.Mx(ii).y < P1.Interval * (ax - 1))
                                ii += 1
                                ' Reaching the end of the list here means the last column has no
                                ' point at or above this strip's lower edge. The check just below
                                ' then ends the strip.
                                If ii = Res.Mx.Count Then Exit Do
                            Loop
                        End If

                        If ii = Res.Mx.Count Then Exit Do
                        ' Only this column's points inside the strip are scanned. The test reads
                        ' Mx's y, while My, Vx and Vy share the index because all the lists were
                        ' filled point by point in the same order.
                        Do While (Res.Mx(ii).y < P1.Interval * ax And Res.Mx(ii).y >= P1.Interval * (ax - 1))
                            ' Mx
                            With P1.ELU_Str_Env.Mx_Interval_Max
                                ' Strict comparisons keep the first point found on a tie, so
                                ' earlier columns, lower y and earlier combinations win.
                                If .Item(ax - 1).M < Res.Mx(ii).M Then
                                    .Item(ax - 1).M = Res.Mx(ii).M
                                    .Item(ax - 1).x = Res.Mx(ii).x
                                    .Item(ax - 1).y = Res.Mx(ii).y
                                    ' Only the moment strips record the combination number, and
                                    ' the strip table prints it.
                                    .Item(ax - 1).Num = Res.Num
                                End If
                            End With
                            With P1.ELU_Str_Env.Mx_Interval_min
                                If .Item(ax - 1).M > Res.Mx(ii).M Then
                                    .Item(ax - 1).M = Res.Mx(ii).M
                                    .Item(ax - 1).x = Res.Mx(ii).x
                                    .Item(ax - 1).y = Res.Mx(ii).y
                                    .Item(ax - 1).Num = Res.Num
                                End If
                            End With
                            ' My
                            With P1.ELU_Str_Env.My_Interval_Max
                                If .Item(ax - 1).M < Res.My(ii).M Then
                                    .Item(ax - 1).M = Res.My(ii).M
                                    .Item(ax - 1).x = Res.My(ii).x
                                    .Item(ax - 1).y = Res.My(ii).y
                                    .Item(ax - 1).Num = Res.Num
                                End If
                            End With
                            With P1.ELU_Str_Env.My_Interval_min
                                If .Item(ax - 1).M > Res.My(ii).M Then
                                    .Item(ax - 1).M = Res.My(ii).M
                                    .Item(ax - 1).x = Res.My(ii).x
                                    .Item(ax - 1).y = Res.My(ii).y
                                    .Item(ax - 1).Num = Res.Num
                                End If
                            End With
                            ' Vx
                            With P1.ELU_Str_Env.Vx_Interval_Max
                                ' The shear strips record position and value but no combination
                                ' number.
                                If .Item(ax - 1).V < Res.Vx(ii).V Then
                                    .Item(ax - 1).V = Res.Vx(ii).V
                                    .Item(ax - 1).x = Res.Vx(ii).x
                                    .Item(ax - 1).y = Res.Vx(ii).y
                                End If
                            End With
                            With P1.ELU_Str_Env.Vx_Interval_min
                                If .Item(ax - 1).V > Res.Vx(ii).V Then
                                    .Item(ax - 1).V = Res.Vx(ii).V
                                    .Item(ax - 1).x = Res.Vx(ii).x
                                    .Item(ax - 1).y = Res.Vx(ii).y
                                End If
                            End With
                            ' Vy
                            With P1.ELU_Str_Env.Vy_Interval_Max
                                If .Item(ax - 1).V < Res.Vy(ii).V Then
                                    .Item(ax - 1).V = Res.Vy(ii).V
                                    .Item(ax - 1).x = Res.Vy(ii).x
                                    .Item(ax - 1).y = Res.Vy(ii).y
                                End If
                            End With
                            With P1.ELU_Str_Env.Vy_Interval_min
                                If .Item(ax - 1).V > Res.Vy(ii).V Then
                                    .Item(ax - 1).V = Res.Vy(ii).V
                                    .Item(ax - 1).x = Res.Vy(ii).x
                                    .Item(ax - 1).y = Res.Vy(ii).y
                                End If
                            End With
                            ii += 1
                            ' The last point of the whole list belongs to the last column, so this
                            ' exit only fires when the scan of the last column reaches its top.
                            If ii = Res.Mx.Count Then Exit Do
                        Loop
                        ab += 1
                        ' After the last column the strip is done. Otherwise ii jumps to the next
                        ' column's y = 0 point, and from strip 2 on the positioning step moves it
                        ' up into the strip.
                        If ab > nbr_MxMin Then Exit Do
                        ii = ii_MxMin(ab)
                    Loop


                    ax += 1
                    ' ii equals Count only when the last column was scanned to its top, so this
                    ' strip reached the highest y and no more strips follow. Example: Ly = 4,
                    ' Taille = 1, Interval = 1 give y = 0, 0.5, 1.5, 2.5, 3.5 and four strips, the
                    ' first holding two points.
                    If ii = Res.Mx.Count Then Exit Do
                    ' A slot for the next strip is added only when another strip follows. Together
                    ' with the initial slot, the list length equals the strip count. Later results
                    ' share the grid and therefore the count, so they reuse the slots.
                    If cpt = 1 Then
                        Dim Me_x1 As New M_x()
                        Me_x1.x = 0
                        Me_x1.y = 0
                        Me_x1.M = 0
                        Dim Me_y1 As New M_y()
                        Me_y1.x = 0
                        Me_y1.y = 0
                        Me_y1.M = 0
                        Dim Mi_x1 As New M_x()
                        Mi_x1.x = 0
                        Mi_x1.y = 0
                        Mi_x1.M = 0
                        Dim Mi_y1 As New M_y()
                        Mi_y1.x = 0
                        Mi_y1.y = 0
                        Mi_y1.M = 0
                        Dim Ve_x1 As New V_x()
                        Ve_x1.x = 0
                        Ve_x1.y = 0
                        Ve_x1.V = 0
                        Dim Ve_y1 As New V_y()
                        Ve_y1.x = 0
                        Ve_y1.y = 0
                        Ve_y1.V = 0
                        Dim Vi_x1 As New V_x()
                        Vi_x1.x = 0
                        Vi_x1.y = 0
                        Vi_x1.V = 0
                        Dim Vi_y1 As New V_y()
                        Vi_y1.x = 0
                        Vi_y1.y = 0
                        Vi_y1.V = 0
                        P1.ELU_Str_Env.Mx_Interval_Max.Add(Me_x1)
                        P1.ELU_Str_Env.Mx_Interval_min.Add(Mi_x1)
                        P1.ELU_Str_Env.My_Interval_Max.Add(Me_y1)
                        P1.ELU_Str_Env.My_Interval_min.Add(Mi_y1)
                        P1.ELU_Str_Env.Vx_Interval_Max.Add(Ve_x1)
                        P1.ELU_Str_Env.Vx_Interval_min.Add(Vi_x1)
                        P1.ELU_Str_Env.Vy_Interval_Max.Add(Ve_y1)
                        P1.ELU_Str_Env.Vy_Interval_min.Add(Vi_y1)
                        Me_x1 = Nothing : Me_y1 = Nothing : Mi_x1 = Nothing : Mi_y1 = Nothing : Ve_x1 = Nothing : Ve_y1 = Nothing : Vi_x1 = Nothing : Vi_y1 = Nothing
                    End If
                Loop
                ' From the second result on, no slots are appended.
                cpt = 2
            Next
            ' Plate extremes are the extremes over all strip slots, again measured from zero. The
            ' strip count is taken from My_Interval_min, and all eight strip lists are appended
            ' together, so they have the same length.
            With Pl.ELU_Str_Env
                .Mx_max.M = 0 : .Mx_max.x = 0 : .Mx_max.y = 0
                .Mx_min.M = 0 : .Mx_min.x = 0 : .Mx_min.y = 0
                .My_Max.M = 0 : .My_Max.x = 0 : .My_Max.y = 0
                .My_min.M = 0 : .My_min.x = 0 : .My_min.y = 0
                For ii = 0 To P1.ELU_Str_Env.My_Interval_min.Count - 1
                    If .Mx_max.M < .Mx_Interval_Max(ii).M Then
                        .Mx_max.M = .Mx_Interval_Max(ii).M
                        .Mx_max.x = .Mx_Interval_Max(ii).x
                        .Mx_max.y = .Mx_Interval_Max(ii).y
                    End If
                    If .Mx_min.M > .Mx_Interval_min(ii).M Then
                        .Mx_min.M = .Mx_Interval_min(ii).M
                        .Mx_min.x = .Mx_Interval_min(ii).x
                        .Mx_min.y = .Mx_Interval_min(ii).y
                    End If

                    If .My_Max.M < .My_Interval_Max(ii).M Then
                        .My_Max.M = .My_Interval_Max(ii).M
                        .My_Max.x = .My_Interval_Max(ii).x
                        .My_Max.y = .My_Interval_Max(ii).y
                    End If
                    If .My_min.M > .My_Interval_min(ii).M Then
                        .My_min.M = .My_Interval_min(ii).M
                        .My_min.x = .My_Interval_min(ii).x
                        .My_min.y = .My_Interval_min(ii).y
                    End If

                    If .Vx_Max.V < .Vx_Interval_Max(ii).V Then
                        .Vx_Max.V = .Vx_Interval_Max(ii).V
                        .Vx_Max.x = .Vx_Interval_Max(ii).x
                        .Vx_Max.y = .Vx_Interval_Max(ii).y
                    End If
                    If .Vx_min.V > .Vx_Interval_min(ii).V Then
                        .Vx_min.V = .Vx_Interval_min(ii).V
                        .Vx_min.x = .Vx_Interval_min(ii).x
                        .Vx_min.y = .Vx_Interval_min(ii).y
                    End If

                    If .Vy_Max.V < .Vy_Interval_Max(ii).V Then
                        .Vy_Max.V = .Vy_Interval_Max(ii).V
                        .Vy_Max.x = .Vy_Interval_Max(ii).x
                        .Vy_Max.y = .Vy_Interval_Max(ii).y
                    End If
                    If .Vy_min.V > .Vy_Interval_min(ii).V Then
                        .Vy_min.V = .Vy_Interval_min(ii).V
                        .Vy_min.x = .Vy_Interval_min(ii).x
                        .Vy_min.y = .Vy_Interval_min(ii).y

                    End If
                Next
            End With

            ' 7 - Calcul Env ELS_Car
            cpt = 1
            ' The ELS_Car envelope tracks moments only, with no shear and no combination number.
            ' It uses the same strip walk and the column starts found on the ELU grid of the same
            ' plate.
            Dim MXC As New M_x()
            MXC.x = 0
            MXC.y = 0
            MXC.M = 0
            Dim MYC As New M_y()
            MYC.x = 0
            MYC.y = 0
            MYC.M = 0
            Dim mxC_i As New M_x()
            mxC_i.x = 0
            mxC_i.y = 0
            mxC_i.M = 0
            Dim MyC_i As New M_y()
            MyC_i.x = 0
            MyC_i.y = 0
            MyC_i.M = 0
            P1.ELS_Car_Env.Mx_Interval_Max.Add(MXC)
            P1.ELS_Car_Env.Mx_Interval_min.Add(mxC_i)
            P1.ELS_Car_Env.My_Interval_Max.Add(MYC)
            P1.ELS_Car_Env.My_Interval_min.Add(MyC_i)
            MXC = Nothing : MYC = Nothing : mxC_i = Nothing : MyC_i = Nothing

            ' With no type 3 entry for this plate, the loop body never runs, and the envelope
            ' keeps its single zero slot, so the plate extremes below stay 0.
            For Each Res In Pl.ELS_Car
                ax = 1
                Do
                    ii = 0
                    ab = 1
                    Do
                        If ax >= 2 Then
                            ' positionner ii
                            Do While (Res.Mx(ii).y < P1.Interval * (ax - 1))
                                ii += 1
                                If ii = Res.Mx.Count Then Exit Do
                            Loop
                        End If

                        If ii = Res.Mx.Count Then Exit Do
                        Do While (Res.Mx(ii).y < P1.Interval * ax And Res.Mx(ii).y >= P1.Interval * (ax - 1))
                            ' Mx
                            With P1.ELS_Car_Env.Mx_Interval_Max
                                If .Item(ax - 1).M < Res.Mx(ii).M Then
                                    .Item(ax - 1).M = Res.Mx(ii).M
                                    .Item(ax - 1).x = Res.Mx(ii).x
                                    .Item(ax - 1).y = Res.Mx(ii).y
                                End If
                            End With
                            With P1.ELS_Car_Env.Mx_Interval_min
                                If .Item(ax - 1).M > Res.Mx(ii).M Then
                                    .Item(ax - 1).M = Res.Mx(ii).M
                                    .Item(ax - 1).x = Res.Mx(ii).x
                                    .Item(ax - 1).y = Res.Mx(ii).y
                                End If
                            End With
                            ' My
                            With P1.ELS_Car_Env.My_Interval_Max
                                If .Item(ax - 1).M < Res.My(ii).M Then
                                    .Item(ax - 1).M = Res.My(ii).M
                                    .Item(ax - 1).x = Res.My(ii).x
                                    .Item(ax - 1).y = Res.My(ii).y
                                End If
                            End With
                            With P1.ELS_Car_Env.My_Interval_min
                                If .Item(ax - 1).M > Res.My(ii).M Then
                                    .Item(ax - 1).M = Res.My(ii).M
                                    .Item(ax - 1).x = Res.My(ii).x
                                    .Item(ax - 1).y = Res.My(ii).y
                                End If
                            End With
                            ii += 1
                            If ii = Res.Mx.Count Then Exit Do
                        Loop
                        ab += 1
                        If ab > nbr_MxMin Then Exit Do
                        ii = ii_MxMin(ab)
                    Loop


                    ax += 1
                    If ii = Res.Mx.Count Then Exit Do
                    If cpt = 1 Then
                        Dim Me_x_ELS As New M_x()
                        Me_x_ELS.x = 0
                        Me_x_ELS.y = 0
                        Me_x_ELS.M = 0
                        Dim Me_y_ELS As New M_y()
                        Me_y_ELS.x = 0
                        Me_y_ELS.y = 0
                        Me_y_ELS.M = 0
                        Dim Mi_x_ELS As New M_x()
                        Mi_x_ELS.x = 0
                        Mi_x_ELS.y = 0
                        Mi_x_ELS.M = 0
                        Dim Mi_y_ELS As New M_y()
                        Mi_y_ELS.x = 0
                        Mi_y_ELS.y = 0
                        Mi_y_ELS.M = 0
                        P1.ELS_Car_Env.Mx_Interval_Max.Add(Me_x_ELS)
                        P1.ELS_Car_Env.Mx_Interval_min.Add(Mi_x_ELS)
                        P1.ELS_Car_Env.My_Interval_Max.Add(Me_y_ELS)
                        P1.ELS_Car_Env.My_Interval_min.Add(Mi_y_ELS)
                        Me_x_ELS = Nothing : Me_y_ELS = Nothing : Mi_x_ELS = Nothing : Mi_y_ELS = Nothing
                    End If
                Loop
                cpt = 2
            Next
            ' Only moment extremes are derived for this envelope.
            With P1.ELS_Car_Env
                .Mx_max.M = 0 : .Mx_max.x = 0 : .Mx_max.y = 0
                .Mx_min.M = 0 : .Mx_min.x = 0 : .Mx_min.y = 0
                .My_Max.M = 0 : .My_Max.x = 0 : .My_Max.y = 0
                .My_min.M = 0 : .My_min.x = 0 : .My_min.y = 0
                For ii = 0 To P1.ELS_Car_Env.My_Interval_min.Count - 1
                    If .Mx_max.M < .Mx_Interval_Max(ii).M Then
                        .Mx_max.M = .Mx_Interval_Max(ii).M
                        .Mx_max.x = .Mx_Interval_Max(ii).x
                        .Mx_max.y = .Mx_Interval_Max(ii).y
                    End If
                    If .Mx_min.M > .Mx_Interval_min(ii).M Then
                        .Mx_min.M = .Mx_Interval_min(ii).M
                        .Mx_min.x = .Mx_Interval_min(ii).x
                        .Mx_min.y = .Mx_Interval_min(ii).y
                    End If

                    If .My_Max.M < .My_Interval_Max(ii).M Then
                        .My_Max.M = .My_Interval_Max(ii).M
                        .My_Max.x = .My_Interval_Max(ii).x
                        .My_Max.y = .My_Interval_Max(ii).y
                    End If
                    If .My_min.M > .My_Interval_min(ii).M Then
                        .My_min.M = .My_Interval_min(ii).M
                        .My_min.x = .My_Interval_min(ii).x
                        .My_min.y = .My_Interval_min(ii).y
                    End If
                Next
            End With

            ' 7 - Calcul Env ELS_QP
            cpt = 1
            ' The ELS_QP envelope repeats the moment-only strip walk and also records deflection
            ' extremes on each result.
            Dim MXqp As New M_x()
            MXqp.x = 0
            MXqp.y = 0
            MXqp.M = 0
            Dim MYqp As New M_y()
            MYqp.x = 0
            MYqp.y = 0
            MYqp.M = 0
            Dim mxqp_i As New M_x()
            mxqp_i.x = 0
            mxqp_i.y = 0
            mxqp_i.M = 0
            Dim Myqp_i As New M_y()
            Myqp_i.x = 0
            Myqp_i.y = 0
            Myqp_i.M = 0
            P1.ELS_QP_Env.Mx_Interval_Max.Add(MXqp)
            P1.ELS_QP_Env.Mx_Interval_min.Add(mxqp_i)
            P1.ELS_QP_Env.My_Interval_Max.Add(MYqp)
            P1.ELS_QP_Env.My_Interval_min.Add(Myqp_i)
            MXqp = Nothing : MYqp = Nothing : mxqp_i = Nothing : Myqp_i = Nothing

            For Each Res In Pl.ELS_QP
                ax = 1
                ' Deflection extremes are kept per combination on the Result itself, not per
                ' strip. They restart at 0 for each result, so W_fl_Max stays 0 when every
                ' deflection is negative.
                Res.W_fl_Max.wfl = 0
                Res.W_fl_min.wfl = 0
                Do
                    ii = 0
                    ab = 1
                    Do
                        If ax >= 2 Then
                            ' positionner ii
                            Do While (Res.Mx(ii).y < P1.Interval * (ax - 1))
                                ii += 1
                                If ii = Res.Mx.Count Then Exit Do
                            Loop
                        End If

                        If ii = Res.Mx.Count Then Exit Do
                        Do While (Res.Mx(ii).y < P1.Interval * ax And Res.Mx(ii).y >= P1.Interval * (ax - 1))
                            ' Mx
                            With P1.ELS_QP_Env.Mx_Interval_Max
                                If .Item(ax - 1).M < Res.Mx(ii).M Then
                                    .Item(ax - 1).M = Res.Mx(ii).M
                                    .Item(ax - 1).x = Res.Mx(ii).x
                                    .Item(ax - 1).y = Res.Mx(ii).y
                                End If
                            End With
                            With P1.ELS_QP_Env.Mx_Interval_min
                                If .Item(ax - 1).M > Res.Mx(ii).M Then
                                    .Item(ax - 1).M = Res.Mx(ii).M
                                    .Item(ax - 1).x = Res.Mx(ii).x
                                    .Item(ax - 1).y = Res.Mx(ii).y
                                End If
                            End With
                            ' My
                            With P1.ELS_QP_Env.My_Interval_Max
                                If .Item(ax - 1).M < Res.My(ii).M Then
                                    .Item(ax - 1).M = Res.My(ii).M
                                    .Item(ax - 1).x = Res.My(ii).x
                                    .Item(ax - 1).y = Res.My(ii).y
                                End If
                            End With
                            With P1.ELS_QP_Env.My_Interval_min
                                If .Item(ax - 1).M > Res.My(ii).M Then
                                    .Item(ax - 1).M = Res.My(ii).M
                                    .Item(ax - 1).x = Res.My(ii).x
                                    .Item(ax - 1).y = Res.My(ii).y
                                End If
                            End With
                            ' Wfl
                            If Res.W_fl_Max.wfl < Res.W_fl(ii).wfl Then
                                Res.W_fl_Max.wfl = Res.W_fl(ii).wfl
                                Res.W_fl_Max.x = Res.W_fl(ii).x
                                Res.W_fl_Max.y = Res.W_fl(ii).y
                            End If
                            If Res.W_fl_min.wfl > Res.W_fl(ii).wfl Then
                                Res.W_fl_min.wfl = Res.W_fl(ii).wfl
                                Res.W_fl_min.x = Res.W_fl(ii).x
                                Res.W_fl_min.y = Res.W_fl(ii).y
                            End If

                            ii += 1
                            If ii = Res.Mx.Count Then Exit Do
                        Loop
                        ab += 1
                        If ab > nbr_MxMin Then Exit Do
                        ii = ii_MxMin(ab)
                    Loop

                    ax += 1
                    If ii = Res.Mx.Count Then Exit Do
                    If cpt = 1 Then
                        Dim Me_x_ELSqp As New M_x()
                        Me_x_ELSqp.x = 0
                        Me_x_ELSqp.y = 0
                        Me_x_ELSqp.M = 0
                        Dim Me_y_ELSqp As New M_y()
                        Me_y_ELSqp.x = 0
                        Me_y_ELSqp.y = 0
                        Me_y_ELSqp.M = 0
                        Dim Mi_x_ELSqp As New M_x()
                        Mi_x_ELSqp.x = 0
                        Mi_x_ELSqp.y = 0
                        Mi_x_ELSqp.M = 0
                        Dim Mi_y_ELSqp As New M_y()
                        Mi_y_ELSqp.x = 0
                        Mi_y_ELSqp.y = 0
                        Mi_y_ELSqp.M = 0
                        P1.ELS_QP_Env.Mx_Interval_Max.Add(Me_x_ELSqp)
                        P1.ELS_QP_Env.Mx_Interval_min.Add(Mi_x_ELSqp)
                        P1.ELS_QP_Env.My_Interval_Max.Add(Me_y_ELSqp)
                        P1.ELS_QP_Env.My_Interval_min.Add(Mi_y_ELSqp)
                        Me_x_ELSqp = Nothing : Me_y_ELSqp = Nothing : Mi_x_ELSqp = Nothing : Mi_y_ELSqp = Nothing
                    End If
                Loop
                cpt = 2
            Next
            With P1.ELS_QP_Env
                .Mx_max.M = 0 : .Mx_max.x = 0 : .Mx_max.y = 0
                .Mx_min.M = 0 : .Mx_min.x = 0 : .Mx_min.y = 0
                .My_Max.M = 0 : .My_Max.x = 0 : .My_Max.y = 0
                .My_min.M = 0 : .My_min.x = 0 : .My_min.y = 0
                For ii = 0 To P1.ELS_QP_Env.My_Interval_min.Count - 1
                    If .Mx_max.M < .Mx_Interval_Max(ii).M Then
                        .Mx_max.M = .Mx_Interval_Max(ii).M
                        .Mx_max.x = .Mx_Interval_Max(ii).x
                        .Mx_max.y = .Mx_Interval_Max(ii).y
                    End If
                    If .Mx_min.M > .Mx_Interval_min(ii).M Then
                        .Mx_min.M = .Mx_Interval_min(ii).M
                        .Mx_min.x = .Mx_Interval_min(ii).x
                        .Mx_min.y = .Mx_Interval_min(ii).y
                    End If

                    If .My_Max.M < .My_Interval_Max(ii).M Then
                        .My_Max.M = .My_Interval_Max(ii).M
                        .My_Max.x = .My_Interval_Max(ii).x
                        .My_Max.y = .My_Interval_Max(ii).y
                    End If
                    If .My_min.M > .My_Interval_min(ii).M Then
                        .My_min.M = .My_Interval_min(ii).M
                        .My_min.x = .My_Interval_min(ii).x
                        .My_min.y = .My_Interval_min(ii).y
                    End If
                Next
            End With
        Next
        Finally
        ' This runs whether the loops finish or throw, so the progress form never stays on screen.
        ProgBar.Hide()
        ProgBar.Dispose()
        End Try

        ' 5 - Affichage
        Ecriture_Resultats(KPsi, rtf)
    End Sub

    ''' <summary>
    ''' Sums the Navier double series for one rectangular patch load on a plate simply supported on
    ''' all four edges. It fills R with Mx, My, twisting moment, shears Vx and Vy, and deflection at
    ''' every grid point. U3 and U5 are the patch start and end in x as angles (x·π/Lx), and U4 and
    ''' U6 are the same in y. R's lists are cleared first, and the caller keeps the R object itself
    ''' in its combination lists.
    ''' </summary>
    Private Sub Module_Calcul_Navier(ByVal dalle As Plancher, ByVal P0 As Double, ByVal U3 As Double, ByVal U4 As Double, ByVal U5 As Double, ByVal U6 As Double, ByVal D_pl As Double, ByVal Type As Integer, ByRef R As Result)
        Dim nu As Double
        Dim a As Double, b As Double, c As Double, d As Double, e As Double, g As Double, h As Double, i As Double, j As Double, k As Double, n As Double, o As Double
        Dim Mx(,), My(,) As Double
        Dim ii As Integer, jj As Integer, cpt As Integer
        With dalle
            ' nu weights the moment terms: 0 for types 1 and 2, the plate's ν_eff for 3 and 4, and
            ' 0 for any other type. D_pl was built by the caller with ν_fl and is separate.
            Select Case Type
                Case 1, 2   '  ELU
                    nu = 0
                Case 3, 4   ' ELS
                    nu = .ν_eff
            End Select

            ' Clearing first means a reused Result receives only this load's grid, not points
            ' appended after older ones.
            R.Mx.Clear()
            R.My.Clear()
            R.Vx.Clear()
            R.Vy.Clear()
            R.Cz.Clear()
            R.W_fl.Clear()

            ' a chaque pas 
            j = 0
            ' The grid along x starts at j = 0, takes one half step Taille/2, then full steps of
            ' Taille, and stops once past Lx. Example: Lx = 4 and Taille = 1 give x = 0, 0.5, 1.5,
            ' 2.5, 3.5. The post-test loop always yields x = 0, and Taille must be positive for j
            ' to advance.
            Do
                k = 0
                ' pas caractéristique
                cpt = 1
                ' y is the inner loop, so the list runs column by column with y rising from 0. The
                ' envelope walk and ii_MxMin depend on that order.
                Do
                    Dim R_wfl As New W_fl()
                    ' n and o are x·π/Lx and y·π/Ly at the current point, so sin(ii·n) is
                    ' sin(ii·π·x/Lx).
                    n = j * Math.PI / .Lx
                    o = k * Math.PI / .Ly

                    a = 0
                    b = 0
                    c = 0
                    d = 0
                    e = 0
                    ReDim Mx(.Rang, .Rang)
                    ReDim My(.Rang, .Rang)

                    ' Rang sets the number of terms in each direction, giving Rang² terms per grid
                    ' point.
                    For ii = 1 To dalle.Rang
                        For jj = 1 To dalle.Rang
                            ' Mx(ii, jj) holds the load's Fourier coefficient q, not a moment.
                            ' Example: a load over the whole plate has U3 = 0 and U5 = π, so the x
                            ' factor 1−cos(ii·π) is 2 for odd ii and 0 for even ii, and ii = jj =
                            ' 1 gives 16·P0/π².
                            Mx(ii, jj) = (4 * P0) / (ii * jj * Math.PI ^ 2) * (Math.Cos(ii * U3) - Math.Cos(ii * U5)) * (Math.Cos(jj * U4) - Math.Cos(jj * U6))
                            g = (ii ^ 2 / dalle.Lx ^ 2 + jj ^ 2 / dalle.Ly ^ 2) ^ 2
                            ' My(ii, jj) holds the deflection coefficient −q/(D·π⁴·g), where g =
                            ' (ii²/Lx² + jj²/Ly²)². The minus sign makes W_fl opposite in sign to
                            ' the load.
                            My(ii, jj) = (-1 / (D_pl * Math.PI ^ 4)) * (Mx(ii, jj) / g)


                            g = (ii ^ 2 / .Lx ^ 2 + jj ^ 2 / .Ly ^ 2) ^ 2
                            h = Math.Sin(ii * n) * Math.Sin(jj * o)
                            i = Math.Cos(ii * n) * Math.Cos(jj * o)
                            R_wfl.wfl += My(ii, jj) * h
                            ' a and b sum q·(ii²/Lx² + nu·jj²/Ly²)/g and its swap, weighted by
                            ' sin·sin. Divided by π² below, they give Mx and My, which are zero on
                            ' the edges because the sines vanish there.
                            a += Mx(ii, jj) * (ii ^ 2 / .Lx ^ 2 + nu * jj ^ 2 / .Ly ^ 2) * h / g
                            b += Mx(ii, jj) * (jj ^ 2 / .Ly ^ 2 + nu * ii ^ 2 / .Lx ^ 2) * h / g
                            ' The twisting sum uses cos·cos with factor (1−nu), so it peaks at the
                            ' corners. With nu = 0 for ELU, the full mixed term remains.
                            c += Mx(ii, jj) * (1 - nu) * ((ii * jj) / (.Ly * .Lx)) * i / g
                            ' Dividing by √g leaves one power of (ii²/Lx² + jj²/Ly²). d and e
                            ' divided by π give Vx and Vy. At x = 0, cos(ii·n) = 1, so Vx is
                            ' largest near an edge where the moments vanish.
                            d += Mx(ii, jj) * (ii / .Lx) / Math.Sqrt(g) * Math.Cos(ii * n) * Math.Sin(jj * o)
                            e += Mx(ii, jj) * (jj / .Ly) / Math.Sqrt(g) * Math.Sin(ii * n) * Math.Cos(jj * o)
                        Next
                    Next
                    Dim R_Mx As New M_x()
                    Dim R_My As New M_y()
                    Dim R_Vx As New V_x()
                    Dim R_Vy As New V_y()
                    Dim Cz_r As New C_z()
                    ' moment dans la plaque
                    R_Mx.M = a / Math.PI ^ 2
                    R_Mx.x = j
                    R_Mx.y = k
                    R_My.M = b / Math.PI ^ 2
                    R_My.x = j
                    R_My.y = k
                    Cz_r.Cz = c / Math.PI ^ 2
                    Cz_r.x = j
                    Cz_r.y = k
                    ' effort tranchant
                    R_Vx.V = d / Math.PI
                    R_Vx.x = j
                    R_Vx.y = k
                    R_Vy.V = e / Math.PI
                    R_Vy.x = j
                    R_Vy.y = k
                    ' Wfl
                    R_wfl.x = j
                    R_wfl.y = k

                    R.Mx.Add(R_Mx)
                    R.My.Add(R_My)
                    R.Vx.Add(R_Vx)
                    R.Vy.Add(R_Vy)
                    R.Cz.Add(Cz_r)
                    R.W_fl.Add(R_wfl)
                    If k = 0 Then
                        ' The same half-step rule applies along y, so each column holds points at
                        ' 0, Taille/2, 3·Taille/2 and so on up to Ly.
                        k += .Taille / 2
                    Else
                        k += .Taille
                    End If
                    R_Mx = Nothing
                    R_My = Nothing
                    R_Vx = Nothing
                    R_Vy = Nothing
                    Cz_r = Nothing
                    R_wfl = Nothing
                Loop While k <= .Ly

                If j = 0 Then
                    j += .Taille / 2
                Else
                    j += .Taille
                End If
            Loop While j <= .Lx
        End With
    End Sub

    ''' <summary>
    ''' Writes the results section of the report: a heading, the factor αa when Aff.degression is
    ''' set, and then for each plate in PlanCont its ELU plate extremes and the deflection extremes
    ''' of each ELS_QP entry. The strip tables follow when det_Ndc.Moment_Flexion is 1. It only
    ''' reads what Calcul_Lagrange_Navier stored.
    ''' </summary>
    Private Sub Ecriture_Resultats(ByVal αa As Double, ByRef rtf As RtfAnsiTextWriter)

        Dim bt As Integer
        ' This group is closed before the strip tables, which open their own group.
        rtf.WriteStartGroup()
        ' A - Initialisation
        rtf.NewLine()

        With rtf
            .FontSize = 12
            .Bold = True
            .Underline = True
            .WriteString("2 - Résultats du calcul Résistance des Matériaux")
            .Underline = False
            .Bold = False
            ' headers
            .FontSize = 9
            If Aff.degression = True Then
                .NewLine()
                .NewLine()
                ' '#0.000' prints three decimals, so a factor of 1 prints as 1.000.
                .WriteString(" Dégression appliquée à la charge αa=" & αa.ToString("#0.000"))
            End If
            .NewLine()
            .NewLine()
            .WriteString(" Valeurs maximales et minimales pour chaque dalle.")
            .NewLine()

            ' bt numbers plates from 1 in PlanCont order, the same numbering Trav uses in
            ' combination entries.
            bt = 0
            For Each Pl In PlanCont
                Dim R_Env = Pl.ELU_Str_Env
                bt += 1
                rtf.WriteString(" Dalle n°" & bt.ToString & ":")
                rtf.NewLine()
                ' Values are multiplied by 1000 before being printed with kN labels, and positions
                ' print with two decimals. An extreme still at its zero start prints 0.000 at x =
                ' 0.00, y = 0.00.
                .WriteString(" - Mx Max = " & (R_Env.Mx_max.M * 1000).ToString("#0.000") & "kN.m/ml x = " & R_Env.Mx_max.x.ToString("#0.00") & "m, y = " & R_Env.Mx_max.y.ToString("#0.00") & "m.")
                rtf.NewLine()
                .WriteString(" - Mx Min = " & (R_Env.Mx_min.M * 1000).ToString("#0.000") & "kN.m/ml x = " & R_Env.Mx_min.x.ToString("#0.00") & "m, y = " & R_Env.Mx_min.y.ToString("#0.00") & "m.")
                rtf.NewLine()
                .WriteString(" - My Max = " & (R_Env.My_Max.M * 1000).ToString("#0.000") & "kN.m/ml x = " & R_Env.My_Max.x.ToString("#0.00") & "m, y = " & R_Env.My_Max.y.ToString("#0.00") & "m.")
                rtf.NewLine()
                .WriteString(" - My Min = " & (R_Env.My_min.M * 1000).ToString("#0.000") & "kN.m/ml x = " & R_Env.My_min.x.ToString("#0.00") & "m, y = " & R_Env.My_min.y.ToString("#0.00") & "m.")
                rtf.NewLine()
                .WriteString(" - Vx Max = " & (R_Env.Vx_Max.V * 1000).ToString("#0.000") & "kN/ml x = " & R_Env.Vx_Max.x.ToString("#0.00") & "m, y = " & R_Env.Vx_Max.y.ToString("#0.00") & "m.")
                rtf.NewLine()
                .WriteString(" - Vx Min = " & (R_Env.Vx_min.V * 1000).ToString("#0.000") & "kN/ml x = " & R_Env.Vx_min.x.ToString("#0.00") & "m, y = " & R_Env.Vx_min.y.ToString("#0.00") & "m.")
                rtf.NewLine()
                .WriteString(" - Vy Max = " & (R_Env.Vy_Max.V * 1000).ToString("#0.000") & "kN/ml x = " & R_Env.Vy_Max.x.ToString("#0.00") & "m, y = " & R_Env.Vy_Max.y.ToString("#0.00") & "m.")
                rtf.NewLine()
                .WriteString(" - Vy Min = " & (R_Env.Vy_min.V * 1000).ToString("#0.000") & "kN/ml x = " & R_Env.Vy_min.x.ToString("#0.00") & "m, y = " & R_Env.Vy_min.y.ToString("#0.00") & "m.")
                rtf.NewLine()
                R_Env = Nothing

                With Pl.ELS_QP
                    ' There is one block per ELS_QP entry, in the order its combination numbers
                    ' were first met. Deflections are multiplied by 1000 and printed as mm.
                    For cht As Integer = 1 To .Count
                        rtf.WriteString("Combinaison n°" & .Item(cht - 1).Num.ToString)
                        rtf.NewLine()
                        rtf.WriteString(" - Wfl positif = " & (.Item(cht - 1).W_fl_Max.wfl * 1000).ToString("#0.00") & "mm x = " & .Item(cht - 1).W_fl_Max.x.ToString("#0.00") & "m, y = " & .Item(cht - 1).W_fl_Max.y.ToString("#0.00") & "m.")
                        rtf.NewLine()
                        rtf.WriteString(" - Wfl négatif = " & (.Item(cht - 1).W_fl_min.wfl * 1000).ToString("#0.00") & "mm x = " & .Item(cht - 1).W_fl_min.x.ToString("#0.00") & "m, y = " & .Item(cht - 1).W_fl_min.y.ToString("#0.00") & "m.")
                        rtf.NewLine()
                    Next
                End With

            Next
        End With
        rtf.WriteEndGroup()

        '' B -------- Affichage des moments le long des plans de ferraillages ---------
        If det_Ndc.Moment_Flexion = 1 Then
            Ndc_Affichage_Moments_Flexion(rtf)
        End If

    End Sub
    ''' <summary>
    ''' For each plate, writes a four-column table of ELU strip extremes: one row per strip for Mx
    ''' max, then Mx min, My max and My min. Each row shows the value times 1000, its x and y, and
    ''' its combination number.
    ''' </summary>
    Private Sub Ndc_Affichage_Moments_Flexion(ByRef rtf As RtfAnsiTextWriter)

        rtf.WriteStartGroup()
        ' A - Initialisation
        rtf.NewLine()
        With rtf
            .FontSize = 12
            ' headers
            .FontSize = 10
            .NewLine()
            .NewLine()
            .WriteString(" Valeurs maximales et minimales suivant maillage retenu pour chaque bande:")
            Dim M_max, x_max, y_max As Double
            Dim cpt As Integer = 0
            Dim Comb As Integer = 0
            For Each Pl1 In PlanCont
                Dim Pl = Pl1
                .Bold = True
                ' Plates are labelled by their 1-based position in PlanCont.
                .WriteString("Travée n°" & (PlanCont.IndexOf(Pl1) + 1).ToString("#"))
                .Bold = False
                .NewLine()
                .NewParagraph()
                .FontSize = 12
                .FontSize = 9

                ' The four cell widths 1200 + 1000 + 1000 + 5500 sum to 8700, the width of the
                ' single ELU banner cell below, so every row lines up.
                .BeginRow(70, 70, 70, 70, 70)
                .DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                .BeginCell(True)
                .WriteString("Variables")
                .EndCell()
                .DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                .BeginCell(True)
                .WriteString("Unité")
                .EndCell()
                .DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                .BeginCell(True)
                .WriteString("Valeur")
                .EndCell()
                .DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                .BeginCell(True)
                .WriteString("Observations")
                .EndCell()
                .EndRow()

                .BeginRow(70, 70, 70, 70, 70)
                .DeclareCell(8700, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                .BeginCell(True)
                .WriteString("ELU")
                .EndCell()
                .EndRow()

                Dim Chaine As String
                ' The strip count is taken from My_Interval_min. The four moment strip lists read
                ' here all have that length, one slot per strip.
                For cpt = 0 To Pl1.ELU_Str_Env.My_Interval_min.Count - 1

                    .BeginRow(70, 70, 70, 70, 70)
                    .DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    .BeginCell(True)
                    .WriteString("Mx - Max")
                    .EndCell()
                    .DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    .BeginCell(True)
                    .WriteString("KN.m ")
                    .EndCell()
                    With Pl.ELU_Str_Env.Mx_Interval_Max
                        M_max = .Item(cpt).M
                        x_max = .Item(cpt).x
                        y_max = .Item(cpt).y
                        ' Comb = Max(Num−1, 0) is printed as Comb+1, so Num 3 prints 3 while a Num
                        ' of 0 or less prints 1.
                        Comb = Math.Max(.Item(cpt).Num - 1, 0)
                    End With
                    .DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    .BeginCell(True)
                    .WriteString((M_max * 1000).ToString("#0.000"))
                    .EndCell()
                    ' Positions print with three decimals here, against two in the plate summary.
                    Chaine = "pour x= " & x_max.ToString("#0.000") & " m et y= " & y_max.ToString("#0.000") & " m - comb. n°" & (Comb + 1).ToString
                    .DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    .BeginCell(True)
                    .WriteString(Chaine)
                    .EndCell()
                    .EndRow()

                Next
                ' These rows print the Mx minimum per strip, laid out like the rows above.
                For cpt = 0 To Pl1.ELU_Str_Env.My_Interval_min.Count - 1

                    .BeginRow(70, 70, 70, 70, 70)
                    .DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    .BeginCell(True)
                    .WriteString("Mx - min")
                    .EndCell()
                    .DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    .BeginCell(True)
                    .WriteString("KN.m ")
                    .EndCell()
                    With Pl.ELU_Str_Env.Mx_Interval_min
                        M_max = .Item(cpt).M
                        x_max = .Item(cpt).x
                        y_max = .Item(cpt).y
                        Comb = Math.Max(.Item(cpt).Num - 1, 0)
                    End With
                    .DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    .BeginCell(True)
                    .WriteString((M_max * 1000).ToString("#0.000"))
                    .EndCell()
                    Chaine = "pour x= " & x_max.ToString("#0.000") & " m et y= " & y_max.ToString("#0.000") & " m - comb. n°" & (Comb + 1).ToString
                    .DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    .BeginCell(True)
                    .WriteString(Chaine)
                    .EndCell()
                    .EndRow()
                Next
                ' These rows print the My maximum per strip, laid out the same way.
                For cpt = 0 To Pl1.ELU_Str_Env.My_Interval_min.Count - 1

                    .BeginRow(70, 70, 70, 70, 70)
                    .DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    .BeginCell(True)
                    .WriteString("My - Max")
                    .EndCell()
                    .DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    .BeginCell(True)
                    .WriteString("KN.m ")
                    .EndCell()
                    With Pl.ELU_Str_Env.My_Interval_Max
                        M_max = .Item(cpt).M
                        x_max = .Item(cpt).x
                        y_max = .Item(cpt).y
                        Comb = Math.Max(.Item(cpt).Num - 1, 0)
                    End With
                    .DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    .BeginCell(True)
                    .WriteString((M_max * 1000).ToString("#0.000"))
                    .EndCell()
                    Chaine = "pour x= " & x_max.ToString("#0.000") & " m et y= " & y_max.ToString("#0.000") & " m - comb. n°" & (Comb + 1).ToString
                    .DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    .BeginCell(True)
                    .WriteString(Chaine)
                    .EndCell()
                    .EndRow()
                Next
                ' These rows print the My minimum per strip, which closes the plate's table.
                For cpt = 0 To Pl1.ELU_Str_Env.My_Interval_min.Count - 1

                    .BeginRow(70, 70, 70, 70, 70)
                    .DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    .BeginCell(True)
                    .WriteString("My - min")
                    .EndCell()
                    .DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    .BeginCell(True)
                    .WriteString("KN.m ")
                    .EndCell()
                    With Pl.ELU_Str_Env.My_Interval_min
                        M_max = .Item(cpt).M
                        x_max = .Item(cpt).x
                        y_max = .Item(cpt).y
                        Comb = Math.Max(.Item(cpt).Num - 1, 0)
                    End With
                    .DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    .BeginCell(True)
                    .WriteString((M_max * 1000).ToString("#0.000"))
                    .EndCell()
                    Chaine = "pour x= " & x_max.ToString("#0.000") & " m et y= " & y_max.ToString("#0.000") & " m - comb. n°" & (Comb + 1).ToString
                    .DeclareCell(5500, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    .BeginCell(True)
                    .WriteString(Chaine)
                    .EndCell()
                    .EndRow()
                Next

            Next
        End With
        rtf.WriteEndGroup()
    End Sub
    ''' <summary>
    ''' Has an empty body, so a call does nothing.
    ''' </summary>
    Private Sub Poubelle()
    End Sub

End Module
