Partial Module Code_Eurocode
    ''' <summary>
    ''' Flags for opening i_tremie, which is 1-based. A flag is only ever set to True, so the caller
    ''' must reset all three first. Bout_dal means the opening is within 0.3 of either x end.
    ''' Chevauchant means it reaches or passes the slab edge in x or y. Rive means it is within 0.3
    ''' of either y edge.
    ''' </summary>
    Private Sub Verification_Positionnement_dalle(ByVal dalle As Plancher, ByVal i_tremie As Integer, ByRef Rive As Boolean, ByRef Chevauchant As Boolean, ByRef Bout_dal As Boolean)
        With dalle
            If ._Tremie(i_tremie - 1)._xA < 0.3 Or ._Tremie(i_tremie - 1)._xA + ._Tremie(i_tremie - 1)._Lx > .Lx - 0.3 Then Bout_dal = True
            If ._Tremie(i_tremie - 1)._yA <= 0 Or ._Tremie(i_tremie - 1)._yA + ._Tremie(i_tremie - 1)._Ly >= .Ly Then Chevauchant = True
            If ._Tremie(i_tremie - 1)._xA <= 0 Or ._Tremie(i_tremie - 1)._xA + ._Tremie(i_tremie - 1)._Lx >= .Lx Then Chevauchant = True
            If ._Tremie(i_tremie - 1)._yA + ._Tremie(i_tremie - 1)._Ly >= .Ly - 0.3 Then Rive = True
            If ._Tremie(i_tremie - 1)._yA <= 0.3 Then Rive = True
        End With
    End Sub
    ''' <summary>
    ''' Gives opening i of span j one HA12 bar in each direction. Each bar is the opening side plus
    ''' two anchorage lengths plus 2 cm.
    ''' </summary>
    Private Sub Renforcement_Tremie_barresHA12(ByVal i As Integer, ByVal j As Integer)
        Dim Ha As New Ferraillage_HA
        Ha.φHA = 12 / 1000
        Dim X_fb As Double = 0.7
        ' fctd holds fctk05 capped at 3.1, so stronger concrete gives no more bond than 3.1 does.
        ' The division by γcd is done in fbd.
        Dim fctd As Double = bet.fctk05
        If bet.fctk05 > 3.1 Then fctd = 3.1
        Dim fbd As Double = 2.25 * X_fb * 1 * fctd / bet.γcd
        ' 0.003 is φ/4 for a 12 mm bar. Example: fctk05 = 2.2, γcd = 1.5, fyk = 500 gives fbd =
        ' 2.31, LscSup = 0.584 and Lac_ancr = 0.409.
        Dim LscSup As Double = 0.003 * (0.9 * aci.fyk / fbd)
        Dim Lac_ancr As Double
        Dim X_α1 As Double = 1 ' droit
        Dim X_α2 As Double = 0.7 ' enrobage
        Dim X_α3 As Double = 1 ' pas de confinement
        Lac_ancr = X_α1 * X_α2 * X_α3 * LscSup
        ' Anchorage is floored at 0.18 m and then truncated down to the centimetre, so 0.409
        ' becomes 0.40. With an opening Lx of 0.60 the bar is then 2 x 0.40 + 0.02 + 0.60 = 1.42
        ' m.
        Lac_ancr = Math.Truncate(Math.Max(Lac_ancr, Math.Max(0.18, 0.1)) * 100) / 100
        With PlanCont(j - 1)
            Ha.L13acier = Lac_ancr
            Ha.Lacier1 = Math.Truncate((2 * Lac_ancr + 0.02 + ._Tremie(i - 1)._Lx) * 100) / 100
            Ha.nbar = 1
            ._Tremie(i - 1)._HA_Lx = Ha
            Ha.Lacier1 = Math.Truncate((2 * Lac_ancr + 0.02 + ._Tremie(i - 1)._Ly) * 100) / 100
            ._Tremie(i - 1)._HA_Ly = Ha
        End With
    End Sub
    ''' <summary>
    ''' Sizes the extra bars on both sides of opening i in span j and writes them to the report. The
    ''' Y direction comes first, then the X direction scaled by dM.
    ''' </summary>
    Private Sub Renforcement_Tremie_ComplementbarresHA(ByVal i As Integer, ByVal j As Integer, ByVal As_coupe_X As Double, ByVal As_coupe_Y As Double, ByVal dM As Double, ByVal b_R_Lx As Double, ByRef rtf As To_Rtf.RtfAnsiTextWriter)
        Dim PL As Double ' charge linéaire: sur un coté
        Dim Lpx As Double ' position du nu des appuis du coté du bord/2
        Dim PLpanneau As Double ' Charge linéaire pour le panneau
        Dim Pusuelle3 As Double, Pusuelle4 As Double
        Dim Mtremie_Y As Double 'Moment au droit du bord/2
        Dim hc As Double ' hauteur utile du chevetre
        Dim X_fb, fctd, fbd, LscSup, Lac_ancr As Double
        Dim X_α1, X_α2, X_α3 As Double
        Dim fcd, fyd, CBR As Double ' résistance de calcul du béton, limite élastique de calcul, section calculée
        Dim Z, α2 As Double
        Dim Section_calc As Double ' section des barres essayées
        Dim numa, Diametre_num As Integer
        With PlanCont(j - 1)
            ' charge répartie pondérée
            Dim P_av As Double = 0
            Dim ChgLin As Charge
            For Each ChgLin In .Chge
                ' Only loads with schem = 1 count. Nature 1 is factored by 1.35 and Nature 2 to 7
                ' by 1.5. Nature 8 and above are left out.
                If ChgLin.Nature = 1 And ChgLin.schem = 1 Then P_av += 1.35 * ChgLin.P1
                If ChgLin.Nature > 1 And ChgLin.Nature < 8 And ChgLin.schem = 1 Then P_av += 1.5 * ChgLin.P1
            Next
            ' Lpx is the wider slab strip beside the opening. Example: slab Lx = 5, xA = 1,
            ' opening Lx = 1 gives strips of 1 and 3, so Lpx = 3. With P_av = 10 that gives PL =
            ' 15.
            Lpx = Math.Max(._Tremie(i - 1)._xA, .Lx - ._Tremie(i - 1)._Lx - ._Tremie(i - 1)._xA)
            PL = P_av * Lpx / 2
            ' calcul du Moment sur bord longitudinal, direction Y
            Mtremie_Y = PL * (._Tremie(i - 1)._Ly ^ 2) / 8
            fcd = bet.fck / bet.γcd
            fyd = aci.fyk / aci.γsd
            If ._Tremie(i - 1)._type_chevetre = 1 Then ' chevetre plaque
                hc = .H - .Prefa_h - 0.005
            Else
                hc = .H - 0.035
            End If
            ' Width 0.2 is used for the Y-direction μ. α is (1 - √(1 - 2μ)) / 0.8, so μ above 0.5
            ' makes the root argument negative and the result NaN.
            ._Tremie(i - 1)._b_Ly = 0.2
            ' calcul de α2 pour la section donnée
            α2 = Mtremie_Y / (0.2 * (hc ^ 2) * fcd)
            α2 = (1 - (1 - 2 * α2) ^ 0.5) / 0.8
            ' calcul de Z (voir documents CEB)
            Z = hc * (1 - 0.8 * α2 / 2)
            ' calcul de As
            CBR = Mtremie_Y / (Z * fyd)
            Dim AsLy As Double
            ' Each side takes half of the cut bars, or the computed section if that is larger.
            AsLy = Math.Max(As_coupe_Y / 2, CBR)
            rtf.WriteStartGroup()
            rtf.FontSize = 12 : rtf.FontSize = 9 : rtf.WriteString("   ► Renfort sur coté // au sens NON porteur: aciers de répartition coupés = " & (As_coupe_Y / 2 * 10000).ToString("#0.00") & "cm² et section calculée = " & (CBR * 10000).ToString("#0.00") & "cm² " & _
                "soit section retenue = " & (AsLy * 10000).ToString("#0.00") & "cm² par côté.") : rtf.NewLine()
            ' ferraillage acier supp Y
            Dim SectionMiniTot As Double
            Dim Ha_Ly As Ferraillage_HA
            ' A start of 0.1 m² means the first candidate is always taken. Of the 2-bar and 3-bar
            ' options, the smaller one that reaches AsLy is kept; the 3-bar one replaces a 2-bar one short of it.
            SectionMiniTot = 0.1 ' ouverture de boucle avec cette section min
            For numa = 2 To 3 ' boucle si aciers choisis, 2 barres mini par côté
                Diametre_num = 0
                Do
                    Diametre_num += 1
                    ' A diameter with Ha_Lg false leaves Section_calc at its previous value. The
                    ' search stops at index 4 even when AsLy is not reached.
                    If aci.Ha_Lg(Diametre_num) Then Section_calc = numa * Math.PI * (aci.Ø_Norm(Diametre_num) ^ 2) / 4
                    If Diametre_num + 1 = 5 Then Exit Do
                Loop While Section_calc < AsLy
                If Section_calc < SectionMiniTot Or SectionMiniTot < AsLy Then
                    SectionMiniTot = Section_calc
                    Ha_Ly = ._Tremie(i - 1)._HA_Ly
                    Ha_Ly.φHA = aci.Ø_Norm(Diametre_num)
                    Ha_Ly.nbar = numa
                End If
            Next
            Ha_Ly = ._Tremie(i - 1)._HA_Ly
            ' detailpour le calcul du chevêtre et du complement d'armature dans le sens du chevetre
            X_fb = 0.7
            fctd = bet.fctk05
            If bet.fctk05 > 3.1 Then fctd = 3.1
            fbd = 2.25 * X_fb * 1 * fctd / bet.γcd
            LscSup = Ha_Ly.φHA / 4 * (0.9 * aci.fyk / fbd)
            X_α1 = 1 ' droit
            X_α2 = 0.7 ' enrobage
            X_α3 = 1 ' pas de confinement
            Lac_ancr = X_α1 * X_α2 * X_α3 * LscSup
            Lac_ancr = Math.Truncate(Math.Max(Lac_ancr, Math.Max(0.18, 0.1)) * 100) / 100
            ' allongement des aciers du chevetre (rotation du pan hors cisaillement)
            If Lac_ancr > b_R_Lx Then Ha_Ly.L13acier = Lac_ancr Else Ha_Ly.L13acier = b_R_Lx
            ' From here _b_Ly holds this anchorage length, and the X-direction μ divides by it as
            ' the section width. Moving this write changes that width.
            PlanCont(j - 1)._Tremie(i - 1)._b_Ly = Lac_ancr
            ' allongement vers le pied
            Ha_Ly.Lacier1 = Math.Truncate((2 * Lac_ancr + 0.02 + ._Tremie(i - 1)._Ly) * 100) / 100
            rtf.WriteString("     Soit " & Ha_Ly.nbar.ToString("#0") & "HA" & (Ha_Ly.φHA * 1000).ToString("#") & "x" & Ha_Ly.Lacier1.ToString("#0.00") & " totalisant " & (Ha_Ly.nbar * Math.PI * Ha_Ly.φHA ^ 2 / 4 * 10000).ToString("#0.00") & "cm² par côté (x2 pour la totalité du renfort).") : rtf.NewLine() : rtf.WriteEndGroup()
            Ha_Ly = Nothing

            ' calcul du Moment sur bord longitudinal, direction X
            Dim M_mur_d, M_mur_g, M_mur_f, M_f_X As Double
            Dim Lchg_prime_bord As Double
            ' Each half-strip load over Ly/2 acts as a point load at xA or at Lpx, and the moment
            ' is taken under each. Example: slab Lx = 5, xA = 1, opening Lx = 1, Ly = 1.2, P_av =
            ' 10. This gives P4 = 9 and P3 = 3, so the moment is 7.8 at xA and 12.6 at Lpx.
            Lpx = ._Tremie(i - 1)._Lx + ._Tremie(i - 1)._xA
            PLpanneau = P_av * (.Lx - ._Tremie(i - 1)._Lx - ._Tremie(i - 1)._xA) / 2
            Pusuelle4 = PLpanneau * ._Tremie(i - 1)._Ly / 2
            M_mur_d = Pusuelle4 * Lpx * (.Lx - Lpx) / .Lx
            M_mur_f = Pusuelle4 * ._Tremie(i - 1)._xA * (.Lx - Lpx) / .Lx
            Lchg_prime_bord = P_av * ._Tremie(i - 1)._xA / 2
            Pusuelle3 = Lchg_prime_bord * ._Tremie(i - 1)._Ly / 2
            M_mur_g = Pusuelle3 * ._Tremie(i - 1)._xA * ((.Lx - ._Tremie(i - 1)._xA) / .Lx)
            M_f_X = Pusuelle3 * ._Tremie(i - 1)._xA * (1 - Lpx / .Lx)
            ' The larger of the two section moments is kept, then scaled by the caller's dM.
            Mtremie_Y = Math.Max(M_mur_g + M_mur_f, M_mur_d + M_f_X)
            Mtremie_Y = Mtremie_Y * dM
            ' calcul de α2 pour la section donnée
            α2 = Mtremie_Y / (PlanCont(j - 1)._Tremie(i - 1)._b_Ly * (hc ^ 2) * fcd)
            α2 = (1 - (1 - 2 * α2) ^ 0.5) / 0.8
            ' calcul de Z (voir documents CEB)
            Z = hc * (1 - 0.8 * α2 / 2)
            ' calcul de As
            CBR = Mtremie_Y / (Z * fyd)
            Dim AsLx As Double
            AsLx = Math.Max(As_coupe_X / 2, CBR)
            rtf.WriteStartGroup()
            rtf.FontSize = 12 : rtf.FontSize = 9 : rtf.WriteString("   ► Renfort: aciers principaux coupés = " & (As_coupe_X / 2 * 10000).ToString("#0.00") & "cm² et section calculée = " & (CBR * 10000).ToString("#0.00") & "cm² " & _
                "soit section retenue = " & (AsLx * 10000).ToString("#0.00") & "cm² par côté.") : rtf.NewLine() : rtf.WriteEndGroup()
            ' ferraillage acier supp X
            Dim Ha_Lx As Ferraillage_HA
            SectionMiniTot = 0.1 ' ouverture de boucle avec cette section min
            For numa = 2 To 3 ' boucle si aciers choisis
                ' The search starts at the Y bars' diameter index, so X bars are never thinner.
                ' The exit test only fires at index 4, so this start must not exceed 4.
                Diametre_num = Indice_Acier(._Tremie(i - 1)._HA_Ly.φHA) - 1
                Do
                    Diametre_num += 1
                    If aci.Ha_Lg(Diametre_num) Then Section_calc = numa * Math.PI * (aci.Ø_Norm(Diametre_num) ^ 2) / 4
                    If Diametre_num + 1 = 5 Then Exit Do
                Loop While Section_calc < AsLx
                If Section_calc < SectionMiniTot Or SectionMiniTot < AsLx Then
                    SectionMiniTot = Section_calc
                    Ha_Lx = ._Tremie(i - 1)._HA_Lx
                    Ha_Lx.nbar = numa
                    Ha_Lx.φHA = aci.Ø_Norm(Diametre_num)
                End If
            Next
            Ha_Lx = ._Tremie(i - 1)._HA_Lx
            ' detailpour le calcul du chevêtre et du complement d'armature dans le sens du chevetre
            X_fb = 0.7
            fctd = bet.fctk05
            If bet.fctk05 > 3.1 Then fctd = 3.1
            fbd = 2.25 * X_fb * 1 * fctd / bet.γcd
            LscSup = Ha_Lx.φHA / 4 * (0.9 * aci.fyk / fbd)
            X_α1 = 1 ' droit
            X_α2 = 0.7 ' enrobage
            X_α3 = 1 ' pas de confinement
            Lac_ancr = X_α1 * X_α2 * X_α3 * LscSup
            Lac_ancr = Math.Truncate(Math.Max(Lac_ancr, Math.Max(0.18, 0.1)) * 100) / 100
            ' For an opening Ly of 0.6 or less, there is no end extension and the opening Ly is
            ' added into the bar length.
            If ._Tremie(i - 1)._Ly <= 0.6 Then ' longueur de renfort canté par rapport à l'étrier porteur: trop courts si c'est le coeur
                Ha_Lx.L13acier = 0 ' allongement des aciers du chevetre (rotation du pan hors cisaillement)
                Ha_Lx.Lacier1 = Math.Truncate((2 * Lac_ancr + PlanCont(j - 1)._Tremie(i - 1)._Lx + PlanCont(j - 1)._Tremie(i - 1)._Ly + 0.02) * 100) / 100
            Else
                ' Anchorage is capped to the shorter support length less the lateral cover.
                If Lac_ancr > Math.Min(PlanCont(j - 1).LappG - PlanCont(j - 1).enrLat, PlanCont(j - 1).LappD - PlanCont(j - 1).enrLat) Then Lac_ancr = Math.Min(PlanCont(j - 1).LappG - PlanCont(j - 1).enrLat, PlanCont(j - 1).LappD - PlanCont(j - 1).enrLat)
                Ha_Lx.L13acier = Lac_ancr ' allongement des aciers du chevetre (rotation du pan hors cisaillement)
                Ha_Lx.Lacier1 = Math.Truncate((2 * Lac_ancr + PlanCont(j - 1)._Tremie(i - 1)._Lx) * 100) / 100
            End If
            With Ha_Lx
                rtf.WriteString("     Soit " & .nbar.ToString("#0") & "HA" & (.φHA * 1000).ToString("#") & "x" & .Lacier1.ToString("#0.00") & " totalisant " & (.nbar * Math.PI * .φHA ^ 2 / 4 * 10000).ToString("#0.00") & "cm² par côté (x2 pour la totalité du renfort).") : rtf.NewLine()
            End With
            Ha_Lx = Nothing
        End With
    End Sub
    ''' <summary>
    ''' Same as the complement method, plus trimmer suspension stirrups sized against the strip
    ''' load. If HA8 is not enough, a warning is raised.
    ''' </summary>
    Private Sub Renforcement_Tremie_Chevetre_et_barresHA(ByVal i As Integer, ByVal j As Integer, ByVal As_coupe_X As Double, ByVal As_coupe_Y As Double, ByVal dM As Double, ByVal b_R_Lx As Double, ByRef rtf As To_Rtf.RtfAnsiTextWriter)
        Dim PL As Double ' charge linéaire: sur un coté
        Dim Lpx As Double ' position du nu des appuis du coté du bord/2
        Dim PLpanneau As Double ' Charge linéaire pour le panneau
        Dim Pusuelle3 As Double, Pusuelle4 As Double
        Dim Mtremie_Y As Double 'Moment au droit du bord/2
        Dim hc As Double ' hauteur utile du chevetre
        Dim X_fb, fctd, fbd, LscSup, Lac_ancr As Double
        Dim X_α1, X_α2, X_α3 As Double
        Dim fcd, fyd, CBR As Double ' résistance de calcul du béton, limite élastique de calcul, section calculée
        Dim Z, α2 As Double
        Dim Section_calc As Double ' section des barres essayées
        Dim numa, Diametre_num As Integer
        Dim Num_acier As Integer, k_st As Integer
        With PlanCont(j - 1)
            ' charge répartie pondérée
            Dim P_av As Double = 0
            Dim ChgLin As Charge
            For Each ChgLin In .Chge
                If ChgLin.Nature = 1 And ChgLin.schem = 1 Then P_av += 1.35 * ChgLin.P1
                If ChgLin.Nature > 1 And ChgLin.Nature < 8 And ChgLin.schem = 1 Then P_av += 1.5 * ChgLin.P1
            Next
            ' The suspension check further down uses this Lpx, so it must run before Lpx is
            ' reassigned for the X direction.
            Lpx = Math.Max(._Tremie(i - 1)._xA, .Lx - ._Tremie(i - 1)._Lx - ._Tremie(i - 1)._xA)
            If ._Tremie(i - 1)._Cloison Then  'Cloison extensible seulement
                PL = 0.005
            End If
            PL = (P_av + PL) * Lpx / 2
            ' calcul du Moment sur bord longitudinal, direction Y
            Mtremie_Y = PL * (._Tremie(i - 1)._Ly ^ 2) / 8
            fcd = bet.fck / bet.γcd
            fyd = aci.fyk / aci.γsd
            If ._Tremie(i - 1)._type_chevetre = 1 Then ' chevetre plaque
                hc = .H - .Prefa_h - 0.005
            Else
                hc = .H - 0.035
            End If
            ._Tremie(i - 1)._b_Ly = 0.2
            ' calcul de α2 pour la section donnée
            α2 = Mtremie_Y / (0.2 * (hc ^ 2) * fcd)
            α2 = (1 - (1 - 2 * α2) ^ 0.5) / 0.8
            ' calcul de Z (voir documents CEB)
            Z = hc * (1 - 0.8 * α2 / 2)
            ' calcul de As
            CBR = Mtremie_Y / (Z * fyd)
            Dim AsLy As Double
            AsLy = Math.Max(As_coupe_Y / 2, CBR)
            rtf.WriteStartGroup()
            rtf.FontSize = 12 : rtf.FontSize = 9 : rtf.WriteString("  . Renfort sur coté // au sens NON porteur: aciers de répartition coupés = " & (As_coupe_Y / 2 * 10000).ToString("#0.00") & "cm² et aciers calculés = " & (CBR * 10000).ToString("#0.00") & "cm² soit aciers retenus = " & (AsLy * 10000).ToString("#0.00") & "cm²") : rtf.NewLine() : rtf.WriteEndGroup()
            ' ferraillage acier supp Y
            Dim SectionMiniTot As Double
            Dim Ha_Ly As Ferraillage_HA
            SectionMiniTot = 0.1 ' ouverture de boucle avec cette section min
            For numa = 2 To 3 ' boucle si aciers choisis
                Diametre_num = 0
                Do
                    Diametre_num += 1
                    If aci.Ha_Lg(Diametre_num) Then Section_calc = numa * Math.PI * (aci.Ø_Norm(Diametre_num) ^ 2) / 4
                    If Diametre_num + 1 = 5 Then Exit Do
                Loop While Section_calc < AsLy
                If Section_calc < SectionMiniTot Or SectionMiniTot < AsLy Then
                    SectionMiniTot = Section_calc
                    Ha_Ly = ._Tremie(i - 1)._HA_Ly
                    Ha_Ly.nbar = numa
                    Ha_Ly.φHA = aci.Ø_Norm(Diametre_num)
                End If
            Next
            Ha_Ly = ._Tremie(i - 1)._HA_Ly
            ' detailpour le calcul du chevêtre et du complement d'armature dans le sens du chevetre
            X_fb = 0.7
            fctd = bet.fctk05
            If bet.fctk05 > 3.1 Then fctd = 3.1
            fbd = 2.25 * X_fb * 1 * fctd / bet.γcd
            LscSup = Ha_Ly.φHA / 4 * (0.9 * aci.fyk / fbd)
            X_α1 = 1 ' droit
            X_α2 = 0.7 ' enrobage
            X_α3 = 1 ' pas de confinement
            Lac_ancr = X_α1 * X_α2 * X_α3 * LscSup
            Lac_ancr = Math.Truncate(Math.Max(Lac_ancr, Math.Max(0.18, 0.1)) * 100) / 100
            ' allongement des aciers du chevetre (rotation du pan hors cisaillement)
            If Lac_ancr > b_R_Lx Then Ha_Ly.L13acier = Lac_ancr Else Ha_Ly.L13acier = b_R_Lx
            PlanCont(j - 1)._Tremie(i - 1)._b_Ly = Lac_ancr
            ' allongement vers le pied
            Ha_Ly.Lacier1 = Math.Truncate((2 * Lac_ancr + 0.02 + ._Tremie(i - 1)._Ly) * 100) / 100
            Ha_Ly = Nothing
            Dim Lca As Double ' distance entre cadres
            Dim FINAL_OK As Double
            ' Spacing is 0.9·H in cm plus 1 cm, truncated. H = 0.20 gives 0.19 m, and H = 0.25
            ' gives 0.23 m.
            Lca = Math.Truncate(0.9 * .H * 100 + 1) / 100
            ' numa is the count rounded up. Ly = 1.2 at 0.19 m gives 6, which is raised to 7
            ' because 6 x 0.19 < 1.2.
            numa = Math.Floor(._Tremie(i - 1)._Ly / Lca)
            If (numa * Lca) < ._Tremie(i - 1)._Ly Then numa = numa + 1
            ' hypothèse de cadres HA8 espacés de moins de 1.14m (5.2.5. CB pour classe B) permet de dire qu'il n'y a pas de moment hors des trémies quelque soit le chargement. DOnc le ferraillage est imposé dans les trémies
            ._Tremie(i - 1)._HA_Ly_Susp = New Ferraillage_HA_Tranchant With {.st = New Double(numa - 2) {}.ToList()}
            ._Tremie(i - 1)._HA_Ly_Susp.φHA = 6 / 1000
            ' Counts two legs per stirrup against the full strip load P_av·Lpx. If HA8 still falls
            ' short, HA8 is kept and only a warning is added.
            FINAL_OK = numa * 2 * Math.PI * (6 / 1000) ^ 2 / 4 * aci.fyk / aci.γsd
            If FINAL_OK < P_av * Lpx Then
                ._Tremie(i - 1)._HA_Ly_Susp.φHA = 8 / 1000
                FINAL_OK = numa * 2 * Math.PI * (8 / 1000) ^ 2 / 4 * aci.fyk / aci.γsd
                If FINAL_OK < P_av * Lpx Then
                    Dim txt As String = "Travée n°" & j.ToString & " - trémie n°" & i.ToString & ": les aciers de suspentes en HA8 espacés tous les " & (Lca * 100).ToString("#0") & "cm sont insuffisant pour suspendre la charge. A revoir."
                    Aff.msg_Avertiss.Add(txt)
                End If
            End If
            For k_st = 1 To numa - 1
                ._Tremie(i - 1)._HA_Ly_Susp.st(k_st - 1) = Lca
            Next
            Dim Lanc() As Single
            Num_acier = Indice_Acier(._Tremie(i - 1)._HA_Ly_Susp.φHA)
            Lanc = {0, 0.02, 0.03, 0.04, 0.05, 0.07, 0.1}
            ' Lanc is indexed by the Indice_Acier value of the stirrup diameter.
            If aci.fyk = 500 Then Lanc(1) = 0.03
            ' The next step rounds to the nearest centimetre by adding 5 mm and truncating, so
            ' 0.873 gives 0.87 and 0.876 gives 0.88.
            ._Tremie(i - 1)._HA_Ly_Susp.LtCadre = 2 * (.H + 0.02 - 4 * .enrLat + .enrSup + .enrInf) + 1.426 * Lanc(Num_acier) / 2 + 16.713 * ._Tremie(i - 1)._HA_Ly_Susp.φHA
            ' arrondi à 0.5cm au dessus
            ._Tremie(i - 1)._HA_Ly_Susp.LtCadre = Math.Truncate((._Tremie(i - 1)._HA_Ly_Susp.LtCadre + 0.005) * 100) / 100
            ' These stirrups have no ties.
            ._Tremie(i - 1)._HA_Ly_Susp.nepingle = 0
            ._Tremie(i - 1)._HA_Ly_Susp.LtEpingle = 0
            rtf.WriteStartGroup()
            rtf.FontSize = 12 : rtf.FontSize = 9 : rtf.WriteString("  . Chevêtre: aciers de suspente: cadres HA" & (._Tremie(i - 1)._HA_Ly_Susp.φHA * 1000).ToString("#") & " espacés de  " & (Lca * 100).ToString("#0") & "cm + 1 cadre dans la zone d'ancrage (voir schéma).") : rtf.NewLine() : rtf.WriteEndGroup()

            ' calcul du Moment sur bord longitudinal, direction X
            Dim M_mur_d, M_mur_g, M_mur_f, M_f_X As Double
            Dim Lchg_prime_bord As Double
            ' From here Lpx is the far edge of the opening, xA plus the opening Lx, not the strip
            ' width.
            Lpx = ._Tremie(i - 1)._Lx + ._Tremie(i - 1)._xA
            PLpanneau = P_av * (.Lx - ._Tremie(i - 1)._Lx - ._Tremie(i - 1)._xA) / 2
            Pusuelle4 = PLpanneau * ._Tremie(i - 1)._Ly / 2
            M_mur_d = Pusuelle4 * Lpx * (.Lx - Lpx) / .Lx
            M_mur_f = Pusuelle4 * ._Tremie(i - 1)._xA * (.Lx - Lpx) / .Lx
            Lchg_prime_bord = P_av * ._Tremie(i - 1)._xA / 2
            Pusuelle3 = Lchg_prime_bord * ._Tremie(i - 1)._Ly / 2
            M_mur_g = Pusuelle3 * ._Tremie(i - 1)._xA * ((.Lx - ._Tremie(i - 1)._xA) / .Lx)
            M_f_X = Pusuelle3 * ._Tremie(i - 1)._xA * (1 - Lpx / .Lx)
            Mtremie_Y = Math.Max(M_mur_g + M_mur_f, M_mur_d + M_f_X)
            Mtremie_Y = Mtremie_Y * dM
            ' calcul de α2 pour la section donnée
            α2 = Mtremie_Y / (PlanCont(j - 1)._Tremie(i - 1)._b_Ly * (hc ^ 2) * fcd)
            α2 = (1 - (1 - 2 * α2) ^ 0.5) / 0.8
            ' calcul de Z (voir documents CEB)
            Z = hc * (1 - 0.8 * α2 / 2)
            ' calcul de As
            CBR = Mtremie_Y / (Z * fyd)
            Dim AsLx As Double
            AsLx = Math.Max(As_coupe_X / 2, CBR)
            rtf.WriteStartGroup()
            rtf.FontSize = 12 : rtf.FontSize = 9 : rtf.WriteString("  . Renfort: aciers principaux coupés = " & (As_coupe_X / 2 * 10000).ToString("#0.00") & "cm² et aciers calculés = " & (CBR * 10000).ToString("#0.00") & "cm² soit aciers retenus = " & (AsLx * 10000).ToString("#0.00") & "cm²") : rtf.NewLine() : rtf.WriteEndGroup()
            ' ferraillage acier supp X
            Dim Ha_Lx As Ferraillage_HA
            SectionMiniTot = 0.1 ' ouverture de boucle avec cette section min
            For numa = 2 To 3 ' boucle si aciers choisis
                Diametre_num = Indice_Acier(._Tremie(i - 1)._HA_Ly.φHA) - 1
                Do
                    Diametre_num += 1
                    If aci.Ha_Lg(Diametre_num) Then Section_calc = numa * Math.PI * (aci.Ø_Norm(Diametre_num) ^ 2) / 4
                    If Diametre_num + 1 = 5 Then Exit Do
                Loop While Section_calc < AsLx
                If Section_calc < SectionMiniTot Or SectionMiniTot < AsLx Then
                    SectionMiniTot = Section_calc
                    Ha_Lx = ._Tremie(i - 1)._HA_Lx
                    Ha_Lx.nbar = numa
                    Ha_Lx.φHA = aci.Ø_Norm(Diametre_num)
                End If
            Next
            Ha_Lx = ._Tremie(i - 1)._HA_Lx
            ' detailpour le calcul du chevêtre et du complement d'armature dans le sens du chevetre
            X_fb = 0.7
            fctd = bet.fctk05
            If bet.fctk05 > 3.1 Then fctd = 3.1
            fbd = 2.25 * X_fb * 1 * fctd / bet.γcd
            LscSup = Ha_Lx.φHA / 4 * (0.9 * aci.fyk / fbd)
            X_α1 = 1 ' droit
            X_α2 = 0.7 ' enrobage
            X_α3 = 1 ' pas de confinement
            Lac_ancr = X_α1 * X_α2 * X_α3 * LscSup
            Lac_ancr = Math.Truncate(Math.Max(Lac_ancr, Math.Max(0.18, 0.1)) * 100) / 100
            ' Here the cap to the shorter support applies whatever the opening Ly.
            If Lac_ancr > Math.Min(PlanCont(j - 1).LappG - PlanCont(j - 1).enrLat, PlanCont(j - 1).LappD - PlanCont(j - 1).enrLat) Then Lac_ancr = Math.Min(PlanCont(j - 1).LappG - PlanCont(j - 1).enrLat, PlanCont(j - 1).LappD - PlanCont(j - 1).enrLat)
            Ha_Lx.L13acier = Lac_ancr ' allongement des aciers du chevetre (rotation du pan hors cisaillement)
            Ha_Lx.Lacier1 = Math.Truncate((2 * Lac_ancr + PlanCont(j - 1)._Tremie(i - 1)._Lx) * 100) / 100
            Ha_Lx = Nothing
        End With
    End Sub

End Module
