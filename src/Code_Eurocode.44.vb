' Checks reinforced concrete slab spans in PlanCont for serviceability deflection and for ultimate
' shear, and writes each result into an RTF report through the writer passed in.
' Calcul_Fleche_4appuis derives uncracked and cracked inertias per metre width from each span's
' tension steel. It interpolates a deflection between those two states and hands the figures to
' Tab_Intermediaire_Fleche. Effort_Tranchant_4appuis derives the shear resistances of each span
' and prints them through Tab_Tranchant_4appuis. Only when the design shear exceeds Vrdc without
' exceeding VrdMax does it call Calcul_Ferraillage_Tranchant_4appuis, which sizes shear bars and
' stores them in the span's HATr. All routines read the shared Aci, Bet, Aff and PlanCont data and
' report spans in order 1 to PlanCont.Count.
Option Strict Off
Option Explicit On

Imports To_Rtf

Partial Module Code_Eurocode


#Region "Module de calcul de section de béton armé aux ELUs et ELS"


    ''' <summary>
    ''' Fleche is read at indices 1 to PlanCont.Count, so it needs an entry at each of those
    ''' indices. A False entry means the span failed the slenderness check and gets an explicit
    ''' deflection calculation. A True entry only prints a confirmation.
    ''' </summary>
    Private Sub Calcul_Fleche_4appuis(ByVal Fleche() As Boolean, ByRef rtf As RtfAnsiTextWriter)

        Dim n, nx As Integer
        Dim indice_Mfiss As Integer
        Dim As1 As Double
        Dim d As Double
        Dim Δ, b, c As Double
        Dim a_cal As Double
        Dim Ecm_Long As Double
        Dim fctm As Double
        Dim Ix_fis_0, Ix_fis_inf, Ix_Transf, I_fis As Double
        Dim Y_C, I_C As Double
        Dim M_min, Mfiss As Double
        Dim Φ_0ELS, Φ_fis_ELS, Φ_ELSQP_moy As Double
        Dim Coef_αs As Double
        Dim Coef_αt_0, Coef_αt_Transf, Coef_αt_fis, Coef_αt_fis_Transf As Double

        ' Coefficient β of the distribution factor Kζ; being fixed at 0.5 means only the Case 0.5
        ' branch further down ever runs.
        Dim γt As Double = 1 / 2
        Dim Coef_Eq_Long1, Coef_Eq_Long2, Coef_Eq_Long3 As Double

        ' With a forced ratio n, the creep coefficient is back-computed from n = Es(1+φ)/Ecm,
        ' giving φ = n·Ecm/Es − 1. For example n = 15, Ecm = 33000 and Es = 200000 give φ = 1.475
        ' and Ecm_Long ≈ 13333.
        If Aci.n_Forcer_Fl Then
            Coef_Eq_Long1 = Aci.n_Fl
            Coef_Eq_Long2 = Aci.n_Fl

            Coef_Eq_Long3 = (Aci.n_Fl * Bet.Ecm) / Aci.Es - 1
            Ecm_Long = Bet.Ecm / (1 + Coef_Eq_Long3)
            Call Tab_Initial_Fleche(True, Coef_Eq_Long3, γt, Ecm_Long, Coef_Eq_Long1, Coef_Eq_Long2, rtf)

        Else
            ' Short-term ratio Es/Ecm. The value Coef_Eq_Long3 holds after Calcul_Coef_Fluage is
            ' then used as the creep coefficient, giving the long-term ratio Es/Ecm_Long.
            Coef_Eq_Long1 = Aci.Es / Bet.Ecm
            'Le coefficient d'équivalence varie avec le temps coefficient de fluage dû au béton. 
            Call Calcul_Coef_Fluage(Aff.t0_Fl, Aff.RH_Fl, Aff.tinf_Fl, Coef_Eq_Long3, rtf)
            Ecm_Long = Bet.Ecm / (1 + Coef_Eq_Long3)
            Coef_Eq_Long2 = Aci.Es / Ecm_Long
            Call Tab_Initial_Fleche(False, Coef_Eq_Long3, γt, Ecm_Long, Coef_Eq_Long1, Coef_Eq_Long2, rtf)
        End If

        Dim Kζ As Double

        For n = 1 To PlanCont.Count

            With PlanCont.Item(n - 1)

                If Fleche(n) = False Then

                    rtf.WriteStartGroup()
                    rtf.FontSize = 12
                    rtf.FontSize = 9

                    rtf.NewLine()

                    rtf.WriteString("Travée n°" & n.ToString & ": les élancements dépassent les limites autorisées par l'Eurocode, le calcul explicite des flèches est exigé.")
                    rtf.NewLine()
                    rtf.WriteEndGroup()

                    ' An ELSQP value of zero means there is no quasi-permanent combination to take
                    ' deflections from, so the span gets only a warning.
                    If Aff.ELSQP = 0 Then
                        rtf.WriteStartGroup()
                        rtf.FontSize = 12
                        rtf.FontSize = 9

                        rtf.NewLine()

                        rtf.WriteString("Aucune combinaison ELS quasi-permanente de charges n'a été renseignée - La verification vis à vis de la flèche n'est pas établie.")
                        rtf.NewLine()
                        rtf.NewLine()
                        rtf.WriteEndGroup()

                    Else

                        ' An end span whose support length is under 0.05 takes the top steel and
                        ' depth of its other support, while every other span uses its bottom span
                        ' steel and dInf. Because of ElseIf, a single-span slab (n = 1 = Count)
                        ' only ever takes this first branch.
                        If n = 1 And .LappG < 0.05 Then
                            Select Case .Type_Acier_Appui_Droit
                                Case 1
                                    ' Type 1 adds As_long for one or two TS entries. Type 2 adds
                                    ' the areas of one or two layers and divides by Ly to get an
                                    ' area per metre width.
                                    As1 = Aci.As_long(.TS_AppD(0).indTS)
                                    If .TS_AppD.Count = 2 Then As1 += Aci.As_long(.TS_AppD(1).indTS)
                                Case 2
                                    If .LitSupD.Count = 2 Then
                                        As1 = (.LitSupD(0).Aire + .LitSupD(1).Aire) / .Ly
                                    Else
                                        As1 = .LitSupD(0).Aire / .Ly
                                    End If
                            End Select

                            d = .dSupD
                        ElseIf n = PlanCont.Count And .LappD < 0.05 Then
                            Select Case .Type_Acier_Appui_Gauche
                                Case 1
                                    As1 = Aci.As_long(.TS_AppG(0).indTS)
                                    If .TS_AppG.Count = 2 Then As1 += Aci.As_long(.TS_AppG(1).indTS)
                                Case 2
                                    If .LitSupG.Count = 2 Then
                                        As1 = (.LitSupG(0).Aire + .LitSupG(1).Aire) / .Ly
                                    Else
                                        As1 = .LitSupG(0).Aire / .Ly
                                    End If
                            End Select

                            d = .dSupG
                        Else
                            Select Case .Type_Acier_Travée
                                Case 1
                                    As1 = Aci.As_long(.TS_trav(0).indTS)
                                    If .TS_trav.Count = 2 Then As1 += Aci.As_long(.TS_trav(1).indTS)
                                Case 2
                                    If .LitInf.Count = 2 Then
                                        As1 = (.LitInf(0).Aire + .LitInf(1).Aire) / .Ly
                                    Else
                                        As1 = .LitInf(0).Aire / .Ly
                                    End If
                            End Select
                            d = .dInf
                        End If

                        'Section homogénéisée non fissurée
                        Coef_αs = 1 * .H + (Coef_Eq_Long1 - 1) * As1
                        'neutre fibre supérieure
                        Coef_αt_0 = (1 * .H ^ 2 / 2 + (Coef_Eq_Long1 - 1) * As1 * d) / Coef_αs
                        'Inertie/axe neutre
                        Ix_fis_0 = 1 * .H ^ 3 / 12 + 1 * .H * (.H / 2 - Coef_αt_0) ^ 2 + (Coef_Eq_Long1 - 1) * As1 * (d - Coef_αt_0) ^ 2

                        'Section homogénéisée non fissurée
                        Coef_αs = 1 * .H + (Coef_Eq_Long2 - 1) * As1
                        'neutre fibre supérieure
                        Coef_αt_Transf = (1 * .H ^ 2 / 2 + (Coef_Eq_Long2 - 1) * As1 * d) / Coef_αs
                        'Inertie/axe neutre
                        Ix_Transf = 1 * .H ^ 3 / 12 + 1 * .H * (.H / 2 - Coef_αt_Transf) ^ 2 + (Coef_Eq_Long2 - 1) * As1 * (d - Coef_αt_Transf) ^ 2

                        'Calcul inertie fissurée
                        a_cal = 0.5
                        'on calcule la position de l'axe neutre de la section fissurée par eq du second degrée
                        b = Coef_Eq_Long1 * As1
                        ' The cracked neutral axis x solves 0.5x² + nAs·x − nAs·d = 0 with width
                        ' 1, so the compressed concrete and the steel balance about x. For example
                        ' n = 6, As = 0.0005 and d = 0.15 give b = 0.003, c = −0.00045, √Δ ≈
                        ' 0.03015 and x ≈ 0.0272.
                        c = -Coef_Eq_Long1 * (As1) * d
                        Δ = (b ^ 2) - 4 * a_cal * c
                        Δ = Math.Sqrt(Δ)
                        'position de l'axe neutre Coef_Eq_Long1 = Es/Ecm
                        Coef_αt_fis = (-b + Δ) / (2 * a_cal)

                        ' Cracked inertia with the short-term ratio, x³/3 + nAs(d−x)². With the
                        ' numbers above this gives about 6.7e-6 + 4.53e-5 ≈ 5.2e-5.
                        Ix_fis_inf = 1 * (Coef_αt_fis ^ 3) / 3 + Coef_Eq_Long1 * As1 * (d - Coef_αt_fis) ^ 2

                        'Calcul inertie fissurée
                        'on calcule la position de l'axe neutre de la section fissurée par eq du second degrée
                        b = Coef_Eq_Long2 * As1
                        ' The same quadratic again, now with the long-term ratio Coef_Eq_Long2.
                        c = -Coef_Eq_Long2 * (As1) * d
                        Δ = (b ^ 2) - 4 * a_cal * c
                        Δ = Math.Sqrt(Δ)
                        Coef_αt_fis_Transf = (-b + Δ) / (2 * a_cal)

                        ' Long-term cracked inertia. Its ratio to the long-term uncracked
                        ' Ix_Transf is what scales the deflection further down.
                        I_fis = 1 * (Coef_αt_fis_Transf ^ 3) / 3 + Coef_Eq_Long2 * As1 * (d - Coef_αt_fis_Transf) ^ 2

                        ' Tensile strength raised for thin slabs by the factor (1.6 − H), but
                        ' never below fctm. H = 0.2 gives 1.4·fctm, and H ≥ 0.6 leaves fctm
                        ' unchanged.
                        fctm = Math.Max((1.6 - .H) * Bet.fctm, Bet.fctm)

                        'position de l'axe neutre Section non fissurée
                        Y_C = (1 * .H ^ 2 / 2 + Coef_Eq_Long2 * As1 * d) / (1 * .H + Coef_Eq_Long2 * As1)
                        'Inertie/axe neutre
                        I_C = 1 * .H ^ 3 / 12 + 1 * .H * (.H / 2 - Y_C) ^ 2 + Coef_Eq_Long2 * As1 * (d - Y_C) ^ 2
                        'moment de fissuration
                        M_min = fctm * I_C / (.H - Y_C)

                        'Dans la méthode de l’Eurocode, l’effet du chargement sur les courbures est pris en compte en interpolant
                        'entre les courbures en section fissurée (1/r) est calculée par l’équation 7.18 et non fissurée (1/r).

                        Dim M_min_courant As Double = 0
                        ' Both peaks are reset for each span. If no combination has a non-zero
                        ' deflection, Mfiss stays 0 and Kζ comes out as 0.
                        Mfiss = 0

                        ' Picks the combination with the largest |W_fl_min.wfl|, keeps that
                        ' magnitude in M_min_courant and records its index for the report.
                        For n_Comb As Integer = 1 To .ELS_QP.Count
                            If M_min_courant < Math.Abs(.ELS_QP(n_Comb - 1).W_fl_min.wfl) Then
                                M_min_courant = Math.Abs(.ELS_QP(n_Comb - 1).W_fl_min.wfl)
                                indice_Mfiss = n_Comb - 1
                                ' Mx and W_fl are read with the same index, so Mfiss is the moment
                                ' at the point whose coordinates match the extreme deflection.
                                ' This relies on both lists being ordered point by point.
                                For nx = 1 To .ELS_QP.Item(n_Comb - 1).Mx.Count
                                    If (.ELS_QP(n_Comb - 1).W_fl_min.x = .ELS_QP(n_Comb - 1).W_fl(nx - 1).x And .ELS_QP(n_Comb - 1).W_fl_min.y = .ELS_QP(n_Comb - 1).W_fl(nx - 1).y) Then
                                        Mfiss = Math.Abs(.ELS_QP(n_Comb - 1).Mx(nx - 1).M)
                                    End If
                                Next
                            End If
                        Next

                        ' Kζ = 1 − β(Mcr/M)² applies only above cracking. For example M_min = 20
                        ' and Mfiss = 40 give 1 − 0.5·0.25 = 0.875.
                        If Mfiss > M_min Then
                            Kζ = 1 - γt * (M_min / Mfiss) ^ 2
                        Else
                            Kζ = 0
                        End If

                        ' The extreme quasi-permanent deflection is taken as the uncracked value,
                        ' and the cracked value scales it by Ix_Transf/I_fis. For example 10 with
                        ' a ratio of 3 gives 30, and with Kζ = 0.875 the mean is 26.25 + 1.25 =
                        ' 27.5.
                        Select Case γt
                            Case 1
                            Case 0.5
                                Φ_fis_ELS = M_min_courant * (Ix_Transf / I_fis)
                                Φ_0ELS = M_min_courant
                        End Select
                        Φ_ELSQP_moy = Kζ * Φ_fis_ELS + (1 - Kζ) * Φ_0ELS

                        ' Sends every intermediate inertia, axis position, moment and deflection
                        ' of the span to the report table, along with the literal −10 and the
                        ' span's Lcx.
                        Call Tab_Intermediaire_Fleche(n, Ix_fis_0, Coef_αt_0, Ix_Transf, Coef_αt_Transf, Ix_fis_inf, Coef_αt_fis, I_fis, Coef_αt_fis_Transf, M_min, Mfiss, -10, indice_Mfiss, Kζ, Φ_0ELS, Φ_fis_ELS, Φ_ELSQP_moy, .Lcx, rtf)

                    End If
                Else
                    rtf.WriteStartGroup()
                    rtf.FontSize = 12
                    rtf.FontSize = 9

                    rtf.NewLine()

                    rtf.WriteString("Travée n°" & n.ToString & ": Les élancements ne dépassent pas les limites autorisées par l'Eurocode, les conditions de flèche sont vérifiées.")
                    rtf.NewLine()
                    rtf.WriteEndGroup()

                End If
            End With
        Next

    End Sub
    ''' <summary>
    ''' Checks shear span by span. The envelope gives VEd in MN, displayed ×1000 as kN, while Vrdc1
    ''' and Vmin_Rd come out directly in kN per metre and VrdMax in MN. The comparisons below scale
    ''' VEd accordingly before testing it against each resistance.
    ''' </summary>
    Private Sub Effort_Tranchant_4appuis(ByVal Num_Chap As Integer, ByRef verif As Boolean, ByRef rtf As RtfAnsiTextWriter)


        ' --- Declaration of variables ---
        Dim fywd As Double = Aci.fyk / Aci.γsd
        ' CRd,c = 0.18/γc.
        Dim coef_CRdc As Double = 0.18 / Bet.γcd

        Dim VEdx, VEdy, VEdMax As Double
        Dim x_Vx, y_Vx, x_Vy, y_Vy As Double

        Dim VrdMax, Vrdc1 As Double

        Dim d As Double
        Dim k, vmin, Vmin_Rd, Vrdcmin As Double
        Dim ρwmin As Double

        Dim n As Integer

        ' Strength reduction factor ν1 for concrete cracked in shear, used in VrdMax.
        Dim ν1 As Double = 0.6 * (1 - Bet.fck / 250)
        Dim fcd As Double = Bet.fck / (Bet.γcd)

        ' Minimum shear reinforcement ratio 0.08√fck/fyk, later passed as ρwmin. For example fck =
        ' 25 and fyk = 500 give 0.08·5/500 = 0.0008.
        Dim Ast_Ecart_Max As Double = 0.08 * ((Bet.fck) ^ 0.5) / Aci.fyk

        For n = 1 To PlanCont.Count

            rtf.WriteStartGroup()
            rtf.NewParagraph()
            rtf.FontSize = 11
            rtf.Underline = True

            ' The chapter number is followed by n + 1, so span sub-headings start at sub-number 2.
            rtf.WriteString(Num_Chap.ToString & " - " & (n + 1).ToString & "  Travée n°" & n.ToString)
            rtf.FontSize = 9
            rtf.NewLine()

            ' 1 - - - - Efforts tranchant capacitif - - - -

            rtf.NewLine()
            rtf.Bold = True
            rtf.WriteString("Vérification de l'effort tranchant résistant de calcul")
            rtf.NewLine()

            rtf.Underline = False
            rtf.Bold = False

            rtf.WriteEndGroup()

            With PlanCont.Item(n - 1)

                With .ELU_Str_Env
                    ' Keeps the larger magnitude of the envelope maximum and minimum together with
                    ' its coordinates, so the table can say where it occurs. The same is done for
                    ' Vy below.
                    VEdx = Math.Abs(.Vx_Max.V)
                    x_Vx = .Vx_Max.x
                    y_Vx = .Vx_Max.y
                    If VEdx < Math.Abs(.Vx_min.V) Then
                        VEdx = Math.Abs(.Vx_min.V)
                        x_Vx = .Vx_min.x
                        y_Vx = .Vx_min.y
                    End If
                End With

                With .ELU_Str_Env
                    VEdy = Math.Abs(.Vy_Max.V)
                    x_Vy = .Vy_Max.x
                    y_Vy = .Vy_Max.y
                    If VEdy < Math.Abs(.Vy_min.V) Then
                        VEdy = Math.Abs(.Vy_min.V)
                        x_Vy = .Vy_min.x
                        y_Vy = .Vy_min.y
                    End If
                End With

                d = .dInf

                ' Despite its name, ρwmin here first holds the longitudinal steel area per metre
                ' from the first mesh or layer only, and is turned into a ratio below.
                If .Type_Acier_Travée = 1 Then
                    ρwmin = Aci.As_long(.TS_trav(0).indTS)
                Else
                    ρwmin = .LitInf(0).Aire / .Ly
                End If

                VEdMax = Math.Max(VEdx, VEdy)

                'EC2 §6.2.2 (1)
                k = 1 + (200 / (d * 1000)) ^ 0.5
                ' For example d = 0.25 gives 1 + √0.8 ≈ 1.894, and any d of 0.2 or less hits the
                ' cap of 2.
                If k > 2 Then k = 2

                ρwmin = ρwmin / (1 * d)
                ' ρ = As/(1·d) is capped at 0.02. In the resistance lines that follow, fck is in
                ' MPa and width and d are in mm, so Vmin_Rd and Vrdc1 come out in kN per metre,
                ' while VrdMax uses d in metres and gives MN.
                If ρwmin > 0.02 Then ρwmin = 0.02

                'EC2 éq 6.3N
                vmin = 0.22666666666666668 * (Bet.fck ^ 0.5)
                'EC2 éq 6.3.a
                Vmin_Rd = vmin * 1000 * d * 1000 / 1000

                'EC2 éq 6.2.a
                Vrdc1 = coef_CRdc * k * (100 * ρwmin * Bet.fck) ^ (1 / 3) * 1000 * (d * 1000) / 1000

                'EC2 éq 6.2.b
                Vrdcmin = Math.Max(Vmin_Rd, Vrdc1)

                ' EC2 éq(NF) 6.9

                VrdMax = 0.9 * .dInf * ν1 * fcd / (Cotgt(.Θ_Tr) + Math.Tan(.Θ_Tr))

            End With

            ' Vmin_Rd is passed in the Vrdcmin slot, and the table takes the larger of it and
            ' Vrdc1 itself.
            Call Tab_Tranchant_4appuis(n, VEdx, x_Vx, y_Vx, VEdy, x_Vy, y_Vy, d, Vrdc1, Vmin_Rd, VrdMax, rtf)

            ' Both values are in MN here, so no scaling is needed; exceeding VrdMax stops the
            ' span's shear design with a geometry message.
            If VEdx > VrdMax Or VEdy > VrdMax Then
                rtf.WriteStartGroup()
                rtf.FontSize = 12
                rtf.FontSize = 9
                rtf.NewParagraph()
                rtf.WriteString("L'épaisseur de la dalle est insuffisante pour reprendre l'effort tranchant. Veuillez modifier la géométrie.")
                rtf.NewLine()
                rtf.WriteEndGroup()
            Else

                ' VEd is converted to kN before comparing with the concrete resistance. Only then
                ' are bars sized, using the larger direction VEdMax and the minimum ratio
                ' Ast_Ecart_Max.
                If VEdx * 1000 > Math.Max(Vrdc1, Vmin_Rd) Or VEdy * 1000 > Math.Max(Vrdc1, Vmin_Rd) Then

                    Calcul_Ferraillage_Tranchant_4appuis(n, VEdMax, fywd, Ast_Ecart_Max, rtf)

                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Prints a four-column table of depth, design shears and resistances for one span. Its two
    ''' conclusion texts repeat the caller's tests, so the table agrees with the branch taken there.
    ''' Column widths 1200 + 600 + 1000 + 6000 add up to the 8800 of the merged conclusion row.
    ''' </summary>
    Private Sub Tab_Tranchant_4appuis(ByVal i1 As Integer, ByVal V1 As Double, ByVal x1 As Double, ByVal y1 As Double, ByVal V2 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal d As Double, ByVal Vrdc1 As Double, ByVal Vrdcmin As Double, ByVal VrdMax As Double, ByRef rtf As RtfAnsiTextWriter)

        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 9

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Variables")
        rtf.EndCell()
        rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Unité")
        rtf.EndCell()
        rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Valeur")
        rtf.EndCell()
        rtf.DeclareCell(6000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Observations")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("d")
        rtf.EndCell()
        rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm")
        rtf.EndCell()
        rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' d is held in metres and shown in centimetres.
        rtf.WriteString((d * 100).ToString("#0.0"))
        rtf.EndCell()
        rtf.DeclareCell(6000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("bras de levier pour calcul eq. 6.2a 6.2b et armatures effort tranchant")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Ved_X")
        rtf.EndCell()
        rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kN")
        rtf.EndCell()
        rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' V1, V2 and VrdMax are in MN and are multiplied by 1000 for display in kN, whereas the
        ' two Vrdc values are already in kN.
        rtf.WriteString((V1 * 1000).ToString("#,##0.0"))
        rtf.EndCell()
        rtf.DeclareCell(6000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("║Ved║ suivant X aux coord. x= " & x1.ToString("#0.000") & " y= " & y1.ToString("#0.000") & "m.")
        rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Ved_Y")
        rtf.EndCell()
        rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kN")
        rtf.EndCell()
        rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((V2 * 1000).ToString("#,##0.0"))
        rtf.EndCell()
        rtf.DeclareCell(6000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("║Ved║ suivant Y aux coord. x= " & x2.ToString("#0.000") & " y= " & y2.ToString("#0.000") & "m.")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Vrdc min")
        rtf.EndCell()
        rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kN")
        rtf.EndCell()
        rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(Vrdcmin.ToString("#,##0.0"))
        rtf.EndCell()
        rtf.DeclareCell(6000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Effort tranchant résistant de calcul - valeur minimale Vrdc eq 6.2b")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Vrdc eq6.2a")
        rtf.EndCell()
        rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kN")
        rtf.EndCell()
        rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(Vrdc1.ToString("#,##0.0"))
        rtf.EndCell()
        rtf.DeclareCell(6000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Effort tranchant résistant de calcul - Vrdc suivant eq 6.2a")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Vrdc")
        rtf.EndCell()
        rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kN")
        rtf.EndCell()
        rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(Math.Max(Vrdc1, Vrdcmin).ToString("#,##0.0"))
        rtf.EndCell()
        rtf.DeclareCell(6000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Valeur retenue pour Effort tranchant résistant de calcul Vrdc")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(8800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' Same unit handling as the caller: VEd × 1000 against the larger concrete resistance in
        ' kN.
        If V1 * 1000 > Math.Max(Vrdc1, Vrdcmin) Or V2 * 1000 > Math.Max(Vrdc1, Vrdcmin) Then
            rtf.WriteString(" ║Ved║ > Vrdc -> nécessité armature d'effort tranchant")
        Else
            rtf.WriteString(" ║Ved║ < Vrdc - Plancher sans armature d'effort tranchant")
        End If
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Vrdmax")
        rtf.EndCell()
        rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kN")
        rtf.EndCell()
        rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((VrdMax * 1000).ToString("#,##0.0"))
        rtf.EndCell()
        rtf.DeclareCell(6000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        If V1 > VrdMax Or V2 > VrdMax Then
            rtf.WriteString("VrdMax eq 6.9 - ║Ved║ > Vrdmax -> section béton insuffisante")
            rtf.EndCell()
            rtf.EndRow()

        Else
            rtf.WriteString("VrdMax eq 6.9 - ║Ved║ < Vrdmax -> compression bielle OK")

            rtf.EndCell()
            rtf.EndRow()

        End If

        rtf.WriteEndGroup()

    End Sub
    ''' <summary>
    ''' Sizes shear bars for span i1 and writes the spacings, stirrup length and model count into
    ''' HATr before printing them. ρwmin limits the longitudinal spacing, and VEdMax and fywd set
    ''' the required area.
    ''' </summary>
    Private Sub Calcul_Ferraillage_Tranchant_4appuis(ByVal i1 As Integer, ByVal VEdMax As Double, ByVal fywd As Double, ByVal ρwmin As Double, ByRef rtf As RtfAnsiTextWriter)

        Dim n As Integer
        Dim Message As String = String.Empty

        Dim Atot, Sw_ht, St_xmax, Sw_tot As Double
        Dim nx As Double
        Dim ny As Double
        Dim Dim_Section As Double
        Dim Nb_Esp As Double
        Dim ny_Modele As Double

        ' Sw_tot is the required area per unit length from EC2 6.8, VEd/(0.9·d·fywd·cotθ).
        With PlanCont.Item(i1 - 1)
            'EC2 Eq 6.8
            Sw_tot = VEdMax / (0.9 * .dInf * fywd * Cotgt(.Θ_Tr))
            ' Prefa spans carry 15 % more required area.
            If .Prefa Then
                Sw_tot = 1.15 * Sw_tot
            End If
            .HATr.d_Tr = .dInf

            'EC2 §9.3.2 (4): Espacement longitudinal maximum St,max ≤ 0.75 d pour les armatures à l'effort tranchant.
            'et espacement transversal max St,max = 1,5 d
            St_xmax = Math.Truncate(1.5 * .HATr.d_Tr * 100) / 100
            Sw_ht = 1 / St_xmax
            'Tout est interdépendant il faut donc itérer
            .HATr.φHA = Aci.Ø_Norm(0)

            n = 0
            Do
                ' Tries the standard diameters in order, starting from the smallest index, until
                ' the provided area covers Sw_tot.
                .HATr.φHA = Aci.Ø_Norm(n)

                ny = 0.75 * .HATr.d_Tr

                ' Longitudinal spacing is the smaller of 0.75·d and the largest spacing at which
                ' Sw_ht·Aire per spacing still reaches ρwmin.
                ny = Math.Min(Sw_ht * .HATr.Aire() / (ρwmin * 1), ny)
                'on arrondi par défaut
                ny = Math.Truncate(ny * 100) / 100
                nx = 1 / ny

                ' Atot is the area provided per unit length from nx rows of Sw_ht bars.
                ' Dim_Section is the provided-to-required ratio, and the loop goes on while it
                ' stays under 1.
                Atot = nx * Sw_ht * .HATr.Aire
                Dim_Section = Atot / Sw_tot
                n = n + 1
                ' Reaching the third diameter always ends the loop and adds a warning to
                ' Aff.msg_Avertiss, so at most indices 0 to 2 are tried.
                If n = 3 Then
                    Message = "Calcul armature effort tranchant - travée n°" & i1.ToString & " : Ø trop élevé - Calcul continué mais faux!"
                    Aff.msg_Avertiss.Add(Message)
                    Exit Do
                End If
            Loop While Dim_Section < 1
            With .HATr
                .st_Long = ny
                .st_Trans = St_xmax
                ' The edge spacing is what is left of Lx after whole st_Long spaces, cut down to
                ' the centimetre. For example Lx = 5.00 with st_Long = 0.15 gives 33 spaces and
                ' roughly 0.05 m left over; Ly is treated the same way with st_Trans.
                Nb_Esp = Math.Truncate(PlanCont.Item(i1 - 1).Lx / .st_Long)

                Dim_Section = PlanCont.Item(i1 - 1).Lx - Nb_Esp * .st_Long
                .st_Long_about = Math.Truncate(Dim_Section * 100) / 100

                Nb_Esp = Math.Truncate(PlanCont.Item(i1 - 1).Ly / .st_Trans)
                Dim_Section = PlanCont.Item(i1 - 1).Ly - Nb_Esp * .st_Trans
                .st_Trans_About = Math.Truncate(Dim_Section * 100) / 100
            End With

            ' n now holds the steel index for dmT and is used by LtCadre before it is overwritten
            ' with the bar count in x.
            n = Indice_Acier(.HATr.φHA)

            .HATr.LtCadre = 0.1 + 2 * (.HATr.d_Tr - .enrSup) + .HATr.st_Trans + 1.426 * Aci.dmT(n)

            ' Rounds to the nearest centimetre, half up. For example 0.4561 becomes 0.46 and
            ' 0.4537 becomes 0.45.
            .HATr.LtCadre = Math.Truncate((.HATr.LtCadre + 0.005) * 100) / 100

            ' Models in x are whole spaces plus one and models in y are whole spaces. For example
            ' Lx = 5, st_Long = 0.15, Ly = 1 and st_Trans = 0.25 give 34 × 4 = 136.
            n = CInt(Math.Truncate(.Lx / .HATr.st_Long) + 1)
            ny_Modele = Math.Truncate(.Ly / .HATr.st_Trans)
            ny_Modele = CInt(Math.Round(ny_Modele))
            .HATr.nModele = CInt(n * ny_Modele)

            rtf.WriteStartGroup()
            rtf.FontSize = 12
            rtf.FontSize = 10
            rtf.Underline = True
            rtf.Bold = True
            rtf.WriteString(" Détermination des armatures")

            rtf.Underline = False
            rtf.Bold = False

            rtf.NewLine()
            ' φHA is held in metres and printed in millimetres.
            rtf.WriteString("Armatures d'effort tranchant retenues: " & .HATr.nModele.ToString & " modèles n°1 avec HA" & (.HATr.φHA * 1000).ToString)

            rtf.NewLine()
            rtf.WriteString("Répartition: " & n.ToString & " modèles dnas le sens x et " & ny_Modele.ToString & " modèles dans le sens y soit un total de " & .HATr.nModele.ToString & " modèles.")

            rtf.NewLine()
            rtf.WriteString("Espacement sens X: " & (.HATr.st_Long_about * 100).ToString("#0.0") & " cm en about et " & (.HATr.st_Long * 100).ToString("#0.0") & " cm en partie courante.")

            rtf.NewLine()
            rtf.WriteString("Espacement sens Y: " & (.HATr.st_Trans_About * 100).ToString("#0.0") & " cm en about et " & (.HATr.st_Trans * 100).ToString("#0.0") & " cm en partie courante.")

            rtf.NewLine()
            rtf.WriteEndGroup()

        End With

    End Sub
#End Region


End Module
