Partial Module Code_Eurocode

#Region "Vérification des prédalles"

    ''' <summary>
    ''' Sizes the reinforcement around opening i of span j (both 1-based): trimmer bars along Ly,
    ''' hanger stirrups, embedded band along Lx and their anchorage lengths. Results go to rtf and
    ''' warnings to the warning list. Areas are in m² and are reported ×10000 in cm².
    ''' </summary>
    Private Sub Renforcement_Tremie_Chevetre_BandeNoyé(ByVal i As Integer, ByVal j As Integer, ByVal As_coupe_X As Double, ByVal As_coupe_Y As Double, ByRef rtf As To_Rtf.RtfAnsiTextWriter)
        'la trémie est en dehors du chevetre
        Dim P1, M_ELU_Y, corde As Double

        ' The inner With bet and With aci blocks switch the implicit target. After their End With,
        ' members refer to PlanCont(j - 1) again.
        With PlanCont(j - 1)
            'Conditions 5.3.(10) la trémie est en dehors du chevetre
            'Calcul des charges du chevetre
            P1 = 0
            ' Only loads with schem 1 count. Nature 1 is factored 1.35, Nature 2 to 7 is factored
            ' 1.5, and any other nature is ignored.
            For Each ch As Charge In .Chge
                If ch.Nature = 1 And ch.schem = 1 Then
                    'cas charges permanentes
                    P1 += 1.35 * ch.P1
                End If
                If ch.Nature > 1 And ch.Nature < 8 And ch.schem = 1 Then
                    P1 += 1.5 * ch.P1
                End If
            Next

            ' The longer of the two solid zones either side of the opening carries the trimmer: Lx
            ' = 5, _xA = 1, _Lx = 1.2 gives max(1, 2.8) = 2.8.
            Dim Long_porteuse, L_ap As Double
            'Il faut prendre la zone la plus grande
            Long_porteuse = Math.Max(.[_Tremie](i - 1)._xA, .Lx - .[_Tremie](i - 1)._Lx - .[_Tremie](i - 1)._xA)
            If .[_Tremie](i - 1)._Cloison = True Then
                L_ap = 0.005
            End If
            'Calcul moment
            L_ap = (P1 + L_ap) * Long_porteuse / 2
            'Verification aciers principaux
            Dim Fd, Fyd As Double
            With bet
                Fd = .fck / .γcd
            End With
            With aci
                Fyd = .fyk / .γsd
            End With
            Dim d_eq2, z, As1, Mu_R As Double

            M_ELU_Y = L_ap * (.[_Tremie](i - 1)._Ly ^ 2) / 8 'dans le sens porteur
            ' For a type 1 trimmer, Prefa_h and 5 mm come off H. Otherwise 35 mm comes off H.
            If .[_Tremie](i - 1)._type_chevetre = 1 Then d_eq2 = .H - .Prefa_h - 0.005 Else d_eq2 = .H - 0.035
            ' A fixed 0.2 m width is used for the bending check. It is overwritten further down
            ' with the anchorage length of the Ly bars.
            .[_Tremie](i - 1)._b_Ly = 0.2

            Dim mu As Double

            ' Rectangular stress block: alpha = (1 - sqrt(1 - 2 mu))/0.8 and z = d(1 - 0.4 alpha).
            ' Example: mu = 0.0625 gives alpha = 0.081 and z = 0.968 d. For mu above 0.5 the root
            ' is NaN, and it carries through As1 and corde.
            mu = (M_ELU_Y / (.[_Tremie](i - 1)._b_Ly * (d_eq2 ^ 2) * Fd))
            Mu_R = (1 - ((1 - 2 * mu) ^ 0.5)) / 0.8      'alpha en flexion = 0.8 pour les HA
            z = d_eq2 * (1 - 0.8 * Mu_R / 2)
            As1 = M_ELU_Y / (z * Fyd)
            ' Half the cut distribution area is the lower bound on the trimmer steel.
            corde = Math.Max(As_coupe_Y / 2, As1)   'aciers coupés //aux troncons
            rtf.WriteStartGroup()
            rtf.FontSize = 12    'ugly patch pour éviter le bug du 1er mot en gras
            rtf.FontSize = 9
            rtf.WriteString("  . Renfort sur coté // au sens NON porteur: aciers de répartition coupés = " & (As_coupe_Y / 2 * 10000).ToString("#0.00") & "cm² et aciers calculés = " & (As1 * 10000).ToString("#0.00") & "cm²" & " soit aciers retenus = " & (corde * 10000).ToString("#0.00") & "cm²")
            rtf.NewLine()
            rtf.WriteEndGroup()

            'dimensionnement des aciers effort tranchant non vérifier - bande noyée

            'Vérification des contraintes pour les aciers en travée FND client
            'Pour une bande noyée seule est vérifiée la traction Nrd - cf FND client
            'calcul option bande_noyé

            'Recherche des aciers de suspentes: Air // Ly, donc porteur et par mètre de réservation

            'enrobage pris à 45/org le 30/03/07
            'comme 35mm piurl 1 lit puis 40mm pour 2 lits, et 44mm pour 3 lit
            Dim Aire_ss As Double = 0.1
            'un seul cadre autorisé en travée par mètre de trémie.
            'sauf si l'espacement est inf à 12 fois le diam
            'cadre en //
            For r As Integer = 2 To 3
                Dim v As Integer = 0
                Dim Aire_h As Double = 0
                ' For each bar count r, walk up the diameter table until r bars reach corde. Only
                ' diameters flagged in Ha_Lg update the area. The walk stops at index 4 even when
                ' corde is not reached; the 3-bar area then replaces a 2-bar one short of corde.
                Do
                    v += 1
                    If aci.Ha_Lg(v) = True Then Aire_h = (r * Math.PI * (aci.Ø_Norm(v) ^ 2) / 4)
                    If v + 1 = 5 Then Exit Do   'soit  jusqu'à HA32 max (12x20mm=24cm²,mais F221 vérifier avant)
                Loop While Aire_h < corde
                ' Aire_ss starts at 0.1 m² as a sentinel. Of the counts that reach corde, r giving the
                ' smaller total area wins, and on a tie the 2-bar set stays.
                If Aire_h < Aire_ss Or Aire_ss < corde Then
                    Aire_ss = Aire_h
                    With .[_Tremie](i - 1)._HA_Ly
                        .nbar = r
                        .φHA = aci.Ø_Norm(v)
                    End With
                End If
            Next

            'Vérification de l'espacement des cadres
            '0.9D dim courant (mais deux fois moins en mm)
            Dim St As Double = Math.Truncate(0.9 * .H * 10 ^ 2 + 1) / 10 ^ 2
            ' St is 0.9 H rounded up to the cm, adding a full cm when already whole: H = 0.20
            ' gives 18 + 1 = 19 cm. The stirrup count is _Ly / St rounded up, so _Ly = 1.0 gives 6
            ' stirrups.
            Dim Nb_cadre As Integer = Math.Floor(.[_Tremie](i - 1)._Ly / St)
            If Nb_cadre * St < .[_Tremie](i - 1)._Ly Then Nb_cadre += 1
            .[_Tremie](i - 1)._HA_Ly_Susp = New Ferraillage_HA_Tranchant With {.st = New Double(Nb_cadre - 2) {}.ToList()}
            .[_Tremie](i - 1)._HA_Ly_Susp.φHA = 0.006
            ' Two legs per stirrup at fyd. HA6 is tried first, and HA8 only if P1 × Long_porteuse
            ' is not carried. A warning follows if HA8 still falls short.
            Dim N_rd As Double = Nb_cadre * 2 * Math.PI * (0.006 ^ 2) / 4 * (aci.fyk / aci.γsd)

            If N_rd < P1 * Long_porteuse Then
                .[_Tremie](i - 1)._HA_Ly_Susp.φHA = 0.008
                N_rd = Nb_cadre * 2 * Math.PI * (0.008 ^ 2) / 4 * (aci.fyk / aci.γsd)
            End If

            If N_rd < P1 * Long_porteuse Then
                Dim tx As String = "Travée n°" & j.ToString & " - trémie n°" & i.ToString & ": les aciers de suspentes en HA8 espacés tous les " & (St * 100).ToString("#0") & "cm sont insuffisants pour suspendre la charge. A revoir."
                General.Aff.msg_Avertiss.Add(tx)
            End If
            ' This fills the Nb_cadre - 1 gaps. Nothing is written when Nb_cadre is 1 or less.
            For t As Integer = 1 To Nb_cadre - 1
                'construction du tableau d'espacement des cadres de suspentes
                .[_Tremie](i - 1)._HA_Ly_Susp.st(t - 1) = St
            Next
            ' Ind_Susp indexes Enrob below, which has 7 entries (0 to 6). An index beyond 6
            ' throws.
            Dim Ind_Susp As Integer = Indice_Acier(.[_Tremie](i - 1)._HA_Ly_Susp.φHA)

            'Longueur des cadres
            'calcul de l'écart des vides: as = bton: 2*Øv=0.5bton, il faut une majoration de 11.6%
            'de la longuuer soit 0% si φ=2cm, 3% si φ=3cm, 4.7% si φ=4cm, 6% φ=5cm, 10% φ=7cm
            'en prenant 1.58 comme 1.10 x1.44 => par cadre
            'crochet de 135° => 8.35*φ
            'mais au minimum 10φ , donc valable F401 et F500 ,F221 11.16*0.006 = 6.90cm ok En F500
            'par épingle posée à 135° (l'appui à l'intérieur et le recouvrement en biais)
            'largeur reservation - 4 enrobage (1 droit, 2 gauche, 1 supérieur),- 4 enrobage du plancher +   2 enrobage de la barre en cisaillement longi
            'plus la boucle du crochet extérieure à l'angle soit 2.a=1.414/2=0.707*φ*1.2 soit 8.5φ
            'C'est n'importe quoi car il n'y a pas d'enrobage vu la charge ponctuelle
            'd'ou un épingle posé sur la hauteur entre bord des aciers (l'intérieur est la verticale)
            'L'enrobage du supérieur c'est la distance cheveu au support des aciers supérieurs
            'l'épingle de 2 fois le supérieur et 6 fois l'inférieur/cheveu.
            Dim Enrob As Single() = {0, 0.02, 0.03, 0.04, 0.05, 0.07, 0.1}
            'Epingle posée dans la longueur
            If aci.fyk = 500 Then Enrob(1) = 0.03
            'crochet de 135° => 8.35*φ mais 10*φ minimum,soit 5cm,
            'peut être aussi mal positionnés, donc 10cm
            .[_Tremie](i - 1)._HA_Ly_Susp.LtCadre = 2 * (.H + 0.02 - 4 * .enrLat + .enrSup + .enrInf) + 1.426 * Enrob(Ind_Susp) / 2 + 16.713 * .[_Tremie](i - 1)._HA_Ly_Susp.φHA
            ' Rounds to the nearest cm, half up: 1.234 gives 1.23 and 1.236 gives 1.24.
            .[_Tremie](i - 1)._HA_Ly_Susp.LtCadre = Math.Truncate((.[_Tremie](i - 1)._HA_Ly_Susp.LtCadre + 0.005) * 10 ^ 2) / 10 ^ 2
            'Cette longueur de cadre couvre les x * 11.16*φ racine de 0.5/Pi
            .[_Tremie](i - 1)._HA_Ly_Susp.nepingle = 0
            .[_Tremie](i - 1)._HA_Ly_Susp.LtEpingle = 0
            rtf.WriteStartGroup()
            rtf.FontSize = 12    'ugly patch pour éviter le bug du 1er mot en gras
            rtf.FontSize = 9
            rtf.WriteString("  . Chevêtre: aciers de suspente: cadres HA" & (.[_Tremie](i - 1)._HA_Ly_Susp.φHA * 1000).ToString("#") & " espacés de  " & (St * 100).ToString("#0") & "cm + 1 cadre dans la zone d'ancrage (voir schéma).")
            rtf.NewLine()
            rtf.WriteEndGroup()

            'Zone d'applique de la charge; / tve = 100 mm
            long_porteuse = .[_Tremie](i - 1)._Lx + .[_Tremie](i - 1)._xA  'm
            'Dispositions constrcutives si Ap est entre supports et chevêtre facile!!!! non car poids de Ap * 1.35 sur moment de 0.1L 2 mètres linaires par 2m. 378kg par ml

            'Recherche du moment positif de Ap et Mpua en perimétrique
            'attention le moment de base est garni par la maçonnerie. 
            'on prend la moitié de la portée je dirais

            L_ap = P1 * (.Lx - .[_Tremie](i - 1)._Lx - .[_Tremie](i - 1)._xA) / 2
            ' VB names ignore case, so long_porteuse is the same variable as Long_porteuse. From
            ' here it holds _xA + _Lx, the far edge of the opening, while the hanger check above
            ' used the longer side zone.
            M_ELU_Y = L_ap * .[_Tremie](i - 1)._Ly / 2
            ' Point-load moment P a (L - a)/L at the far edge a = long_porteuse. The next line
            ' gives the same load's moment at x = _xA as P x (L - a)/L. Example: Lx = 5 and a =
            ' 2.2 give a factor of 1.232.
            Dim M_ELU_ApPos As Double = M_ELU_Y * long_porteuse * (.Lx - long_porteuse) / .Lx
            Dim M_ELU_ApCoupe As Double = M_ELU_Y * .[_Tremie](i - 1)._xA * (.Lx - long_porteuse) / .Lx

            'Recherche Charge surface de la trémie / portée // à M1 ci-dessus
            L_ap = P1 * .[_Tremie](i - 1)._xA / 2 * .[_Tremie](i - 1)._Ly
            'transmet la moitié de la charge (partie isostatique)
            'on prend aussi la partie béton, comme étant la moitié de la trémie
            L_ap = L_ap / 2 'Poids par ml de Ap
            ' Same pattern with the load at _xA: the moment at _xA itself, and the moment at
            ' long_porteuse via _xA (1 - x/Lx).
            Dim M_ELU_Y_Bpos As Double = L_ap * .[_Tremie](i - 1)._xA * ((.Lx - .[_Tremie](i - 1)._xA) / .Lx)
            Dim M_ELU_Y_BCoupe As Double = L_ap * .[_Tremie](i - 1)._xA * (1 - long_porteuse / .Lx)

            'Recherche du moment max coté porteur
            M_ELU_Y = Math.Max(M_ELU_Y_Bpos + M_ELU_ApCoupe, M_ELU_ApPos + M_ELU_Y_BCoupe)

            'Verification aciers principaux
            .[_Tremie](i - 1)._HA_Lx.nbar = 0

            '1)par défaut la bande noyée est à cheval sur les 2 prédalles.
            '2) calcul de portée  équivalente de portée réduite Lx1 = A1/(b1+0.5 Lx)

            Dim Larg_bande As Double = 0.15

            Do
                'Recalcul des sollicitations pour varier la hauteur des nervures
                'pour espacement appt 25 à 35 cm c'est le max.
                Larg_bande += 0.05
                ' The added self-weight term accumulates over the passes. The moment keeps every
                ' earlier pass's addition instead of being rebuilt from the value found before the
                ' loop.
                M_ELU_Y += P1 * Larg_bande * (.Lcx ^ 2) / 8
                'Recalcul de Mu
                mu = (M_ELU_Y / (Larg_bande * (d_eq2 ^ 2) * Fd))
                Mu_R = (1 - ((1 - 2 * mu) ^ 0.5)) / 0.8      'alpha en flexion = 0.8 pour les HA
                z = d_eq2 * (1 - 0.8 * Mu_R / 2)
                As1 = M_ELU_Y / (z * Fyd)
                corde = Math.Max(As_coupe_X / 2, As1)   'aciers coupés //aux troncons
                'recherche du diamètre
                Aire_ss = 0.1
                For r As Integer = 2 To 3
                    ' The band search starts at the diameter already chosen for the trimmer bars,
                    ' so band bars are never thinner than those. It stops at index 7.
                    Dim v As Integer = Indice_Acier(.[_Tremie](i - 1)._HA_Ly.φHA) - 1
                    Dim Aire_h As Double = 0
                    Do
                        v += 1
                        If aci.Ha_Lg(v) = True Then Aire_h = (r * Math.PI * (aci.Ø_Norm(v) ^ 2) / 4)
                        If v + 1 = 8 Then Exit Do   'soit  jusqu'à HA32 max (12x20mm=24cm²,mais F221 vérifier avant)
                    Loop While Aire_h < corde
                    If Aire_h >= corde And Aire_h < Aire_ss Then
                        Aire_ss = Aire_h
                        With .[_Tremie](i - 1)._HA_Lx
                            .nbar = r
                            .φHA = aci.Ø_Norm(v)
                        End With
                    End If
                Next
                ' nbar was set to 0 before the loop, so the loop stops at the first width where
                ' a stocked bar count reaches corde.
                If .[_Tremie](i - 1)._HA_Lx.nbar > 1 Then Exit Do
                'ok on repart
            Loop While Larg_bande < 0.35

            '2 boucles pas de solutions
            'algo habituel, 2^3=8em boucles
            PlanCont(j - 1)._Tremie(i - 1)._b_Lx = Larg_bande

            ' Reached only after all widths were tried. It falls back to 3 HA20 and a 0.30 m band,
            ' and raises a warning.
            If Larg_bande = 0.35 Then
                With .[_Tremie](i - 1)
                    ._HA_Lx.nbar = 3
                    ._HA_Lx.φHA = 0.02
                    ._b_Lx = 0.3    '0.25 avant
                End With
                Dim tx As String = "Travée n°" & j.ToString & " - trémie n°" & i.ToString & ": section bande noyée insuffisant pour reprendre la charge. A revoir."
                General.Aff.msg_Avertiss.Add(tx)
            End If
            rtf.WriteStartGroup()
            rtf.FontSize = 12    'ugly patch pour éviter le bug du 1er mot en gras
            rtf.FontSize = 9
            ' The As1 and corde shown are those of the last width tried.
            rtf.WriteString("  . Bande noyée: aciers principaux coupés = " & (As_coupe_X / 2 * 10000).ToString("#0.00") & "cm² et aciers calculés = " & (As1 * 10000).ToString("#0.00") & "cm²" & " soit aciers retenus = " & (corde * 10000).ToString("#0.00") & "cm²")
            rtf.NewLine()
            rtf.WriteEndGroup()

            'Détermination de l'ancrage
            With .[_Tremie](i - 1)
                'par defaut, par os futée, voir cas chevêtres...
                'Longueur d'ancrage Tableau H31 béton
                Dim fbd, Anc_lb, Anc_l1, Fctk05 As Double
                'cadre filant
                'bonne adhérence
                'cisaillement du béton

                Dim nita1 As Double = 0.7   'para(point) 8.4.2 diamètres 32 otpour maj, après HA
                ' Bond stress is 2.25 η1 η2 fctd with η1 = 0.7 and fctk05 capped at 3.1. Anchorage
                ' lb = φ/4 × 0.9 fyk / fbd. Example: fctk05 = 2.0, γc = 1.5, φ = 12 mm and fyk =
                ' 500 give fbd = 2.1 and lb = 0.64 m, then 0.45 m after α2 = 0.7.
                Fctk05 = bet.fctk05
                If bet.fctk05 > 3.1 Then Fctk05 = 3.1
                fbd = ((2.25 * nita1 * 1 * Fctk05) / bet.γcd)  'd'une barre tire
                'si c'est un ateau? On est être sur que ce soit une cornière
                Anc_lb = ((._HA_Lx.φHA / 4) * (0.9 * aci.fyk / fbd))    'tableau 
                Dim α1, α2, α3 As Double
                α1 = 1
                'α2=1-0.15 (P1-Øv)/Øv avec P1 = min des deux esp/2 d'axe
                'avec 8 * Øv < P1 < 5 * Øv  et α2 > 0.7 Avec ecrit recouvrement on parle de CP
                'Si bande d'about arrêt 10Øv avant coupure au droit partie vide d'alvéole,au delà P1 (maxi du tableau cf H31)
                '11.8 * Øv     'selon H31, avec la bande comme prescription, on parle pas de coupure
                α2 = 0.7
                'Coeff efficacité sans objet
                α3 = 1

                'construction du tableau nmax et Phi max pour seulement 1 HA
                'pour le constructeur
                'cf para 8.4 suite au 8.3 Philim=16mm si τbd<3.2 et 25 dans les autres cas , si 3.6,32 mm selon NA
                Anc_l1 = α1 * α2 * α3 * Anc_lb

                'Vérification Minimams selon 8.4.4 voir aussi 526
                Anc_l1 = Math.Truncate(Math.Max(Anc_l1, Math.Max(0.18, 0.1)) * 10 ^ 2) / 10 ^ 2
                ' Anchorage is at least 18 cm and truncated down to the cm. It is then capped to
                ' the shorter support length minus side cover.
                If Anc_l1 > Math.Min(PlanCont(j - 1).LappG - PlanCont(j - 1).enrLat, PlanCont(j - 1).LappD - PlanCont(j - 1).enrLat) Then Anc_l1 = Math.Min(PlanCont(j - 1).LappG - PlanCont(j - 1).enrLat, PlanCont(j - 1).LappD - PlanCont(j - 1).enrLat)
                ._HA_Lx.L13acier = Anc_l1
                'Solution B: suspente à 10 phi grand vide
                'solution C Aciers posés sur les nervures comme précontrainte à 5mm
                ._HA_Lx.Lacier1 = Math.Truncate((2 * Anc_l1 + PlanCont(j - 1)._Tremie(i - 1)._Lx) * 10 ^ 2) / 10 ^ 2
            End With

            'dimensionnement des aciers effort tranchant non vérifier - bande noyée
            'Vérification des contraintes pour les aciers en travée FND client
            'Pour une prédalle seule est vérifiée la traction Nrd
            'Recherche des aciers de suspentes: Air //Lx, donc porteur et par mètre de réservation
            With .[_Tremie](i - 1)._HA_Ly
                'par defaut, par os futée, voir cas chevêtres...
                'Longueur d'ancrage Tableau H31 béton
                Dim fbd, Anc_lb, Anc_l1, Fctk05 As Double
                'cadre filant
                'bonne adhérence
                'cisaillement du béton

                Dim nita1 As Double = 0.7   'para(point) 8.4.2 diamètres 32 otpour maj, après HA
                Fctk05 = bet.fctk05
                If bet.fctk05 > 3.1 Then Fctk05 = 3.1
                fbd = ((2.25 * nita1 * 1 * Fctk05) / bet.γcd)  'd'une barre tire
                'si c'est un ateau? On est être sur que ce soit une cornière
                Anc_lb = ((.φHA / 4) * (0.9 * aci.fyk / fbd))    'tableau 
                Dim α1, α2, α3 As Double
                α1 = 1
                'α2=1-0.15 (P1-Øv)/Øv avec P1 = min des deux esp/2 d'axe
                'avec 8 * Øv < P1 < 5 * Øv  et α2 > 0.7 Avec ecrit recouvrement on parle de CP
                'Si bande d'about arrêt 10Øv avant coupure au droit partie vide d'alvéole,au delà P1 (maxi du tableau cf H31)
                '11.8 * Øv     'selon H31, avec la bande comme prescription, on parle pas de coupure
                α2 = 0.7
                'Coeff efficacité sans objet
                α3 = 1

                Anc_l1 = α1 * α2 * α3 * Anc_lb
                'Vérification Minimams selon 8.4.4 voir aussi 526
                Anc_l1 = Math.Truncate(Math.Max(Anc_l1, Math.Max(0.18, 0.1)) * 10 ^ 2) / 10 ^ 2
                ' L13acier is at least the band width, but _b_Ly takes the anchorage length
                ' itself.
                If Anc_l1 > Larg_bande Then
                    .L13acier = Anc_l1
                Else
                    .L13acier = Larg_bande
                End If
                PlanCont(j - 1)._Tremie(i - 1)._b_Ly = Anc_l1

                ' Adds 2 cm besides the two anchorages and the opening width.
                .Lacier1 = Math.Truncate((2 * Anc_l1 + 2 * 0.01 + PlanCont(j - 1)._Tremie(i - 1)._Ly) * 10 ^ 2) / 10 ^ 2
            End With

            'dimensionnement des aciers effort tranchant non vérifier - bande noyée

            'Vérification des contraintes pour les aciers en travée FND client
            'sauf si la bande noyée n'est pas dans le même plan que les prédalles, auquel cas elle est calculée se comme une poutre
            'Une bande noyée seule

            'Utilisation probable des options, pour prendre être derrière les trémies
            rtf.WriteStartGroup()
            rtf.FontSize = 12    'ugly patch pour éviter le bug du 1er mot en gras
            rtf.FontSize = 9
            rtf.WriteString("  . Bande noyée: aciers effort tranchant non dimensionné - Calcul non implémenté")
            rtf.NewLine()
            rtf.WriteEndGroup()
        End With
    End Sub

    ''' <summary>
    ''' For each floor, chooses the joint mesh (Prefa_TS_joint) and the lateral edge mesh
    ''' (Prefa_TS_RiveLaterale), their lengths and the panel layout along Lx.
    ''' </summary>
    Private Sub Armatures_complementaires_predalles()

        Dim Long_Ap_Q_inst, long_Ap_Q, corde, corde_As1 As Double

        Dim FndDim As Double
        'Pour les armatures
        Dim PivA(1, General.PlanCont.Count, 0) As Double

        For Each Pl_c As Plancher In General.PlanCont
            With Pl_c
                Long_Ap_Q_inst = 0
                long_Ap_Q = 0
                ' Nature 1 adds to the permanent total and Nature 2 to 4 to the variable total.
                ' Only schem 1 loads count.
                For Each ch As Charge In General.PlanCont(General.PlanCont.IndexOf(Pl_c)).Chge
                    If ch.schem = 1 And ch.Nature = 1 Then
                        Long_Ap_Q_inst = Long_Ap_Q_inst + ch.P1 'charges dans la longueur d'appui au m2
                    End If
                    If ch.schem = 1 And ((ch.Nature >= 2) And (ch.Nature <= 4)) Then
                        long_Ap_Q = long_Ap_Q + ch.P1
                    End If
                Next
                'On rajoute le poids propre de la dalle
                Long_Ap_Q_inst += 0.025 * .H
                ' corde here is half the variable load. No extra joint steel is added while Q < 2
                ' G and Q/2 < 0.005.
                corde = long_Ap_Q * 0.5
                'Nécessité de mettre des aciers supplémentaires en joint?
                'Normalement La charge d'exploitation ou la charge permanente surimposée est uniforme sur plusieurs travées
                'Si non donc cette charge est spécifique à cette dalle on l'assimile à une charge d'exploitation.
                If long_Ap_Q < 2 * Long_Ap_Q_inst And corde < 0.005 Then
                    'aucun acier sup. Les aciers sont rajoutés par la confection (type de treillis plus lourd d'abausement par exemple) _
                    'Par contre un acier continu est rajouté pour assurer l'enrobage.
                    'géré par : .Prefa_TS_joint.indTS en fonction de .Prefa_TS_RiveLaterale
                    .Prefa_TS_joint.indTS = 0
                    'ajouté ci dessous le 20/03/09
                    ' With HA bars in the span (no TS_trav) the lap follows the joint mesh itself.
                    Dim iTS As Integer = If(.TS_trav.Count > 0, .TS_trav(0).indTS, .Prefa_TS_joint.indTS)
                    Select Case aci.Øtrans(iTS)
                        ' Lap length depends on transverse wire diameter. Up to 6 mm it is at
                        ' least 15 cm and 2 pitches, up to 8.5 mm 25 cm and 3 pitches, and beyond
                        ' that 35 cm and 4 pitches. A 0.10 pitch with 6 mm gives 0.20.
                        Case Is <= 0.006 : corde_As1 = 0.15 : If corde_As1 < 2 * aci.Esp_Long(iTS) Then corde_As1 = 2 * aci.Esp_Long(iTS)
                        Case Is <= 0.0085 : corde_As1 = 0.25 : If corde_As1 < 3 * aci.Esp_Long(iTS) Then corde_As1 = 3 * aci.Esp_Long(iTS)
                        Case Else : corde_As1 = 0.35 : If corde_As1 < 4 * aci.Esp_Long(iTS) Then corde_As1 = 4 * aci.Esp_Long(iTS)
                    End Select
                    'les aciers sont posés sur l'axe de la nervure pour la dalle suivante, donc cette dalle.
                    .Prefa_TS_joint.Lacier1 = Math.Truncate(((2 * corde_As1) + .Prefa_esp + .Prefa_h + 0.01) * 10 ^ 2) / 10 ^ 2   '10mm= enrobage inf. additionnel imposé par le profilé, et compris dans Prefa .H
                    'dans le cas du TS2 il est plus court et décalé et non continu
                Else
                    'Cas ou supplémentaire
                    'Calcul intensité charge répartie équivalent count mini=5
                    'tout en négligeant l'apport linéaire du bois (tolérance)
                    '2% charge répartie totale confiée à 3 nervures dont celle centrale,
                    'soit 3% par mètre linéaire sur la nervure
                    Dim Pourc3_1 As Double = 1 - ((.Prefa_h / .H) ^ 3)   'la partie bois = 3cm/30 n'interviend pas. Ok montage au 90/09
                    ' 2% of 1.5 Q Lcx², reduced by the precast share (Prefa_h/H)³: Prefa_h = 0.05
                    ' and H = 0.20 keep 98.4%.
                    Dim Peq As Double = (2 / 100) * Pourc3_1 * 1.5 * long_Ap_Q * (.Lcx ^ 2)
                    'Pas de charge locale vu que les éventuelles supplémentaires sont linéaires.
                    'ajouter le risque thermique positif et négatif sauf cas ou : Bel > béton des dalles
                    'Alors seul le positif subiste
                    Dim Mu_T As Double = bet.fctm * (.H ^ 2) / 6
                    ' The design moment is the larger of that and the cracking moment fctm H²/6
                    ' per metre width.
                    Dim L_Ap As Double = Math.Max(Peq, Mu_T)
                    ' corde is reused as the effective depth.
                    corde = .H - .Prefa_h - 0.005   'FC de 5mm due à l'emboit des prepredalles ou sous non-empilable (plaque colagène)
                    Calcul_ELU_armature_flexion_poutre_rectangulaire(1, _
                                                                     General.PlanCont.IndexOf(Pl_c) + 1, _
                                                                     0, L_Ap, corde, PivA, _
                                                                     0, 0, New Double(12) {}, 0, True)
                    'Choix du diamètre et du recouvrement
                    Dim bo As Integer
                    ' Takes the first of the six meshes whose As_long exceeds the area in PivA. If
                    ' none does, the heaviest is taken with a warning.
                    For bo = 1 To 6
                        If PivA(1, General.PlanCont.IndexOf(Pl_c) + 1, 0) < aci.As_long(bo - 1) Then
                            'ajouté ci dessous le 20/03/09
                            .Prefa_TS_joint.indTS = bo - 1
                            Exit For
                        End If
                    Next
                    If bo > 6 Then .Prefa_TS_joint.indTS = 5 : General.Aff.msg_Avertiss.Add("Travée n°" & (General.PlanCont.IndexOf(Pl_c) + 1).ToString & ": aciers de joint des prédalles supérieurs au treillis le plus lourd - A revoir")
                    Dim nita1 As Double = 0.7
                    Dim fctk05 As Double = bet.fctk05   'Pour les HA
                    If bet.fctk05 > 3.1 Then fctk05 = 3.1
                    Dim fbd As Double = (2.25 * nita1 * 1 * fctk05) / bet.γcd
                    Dim Anc_lb As Double = (aci.Ølong(.Prefa_TS_joint.indTS) / 4) * (0.9 * aci.fyk / fbd)
                    Dim Beta_a As Double = 1
                    Dim Beta_b As Double = 0.7
                    Dim Beta_c As Double = 1
                    Dim Beta_d As Double = 0.7
                    Dim Beta_e As Double = 1.5
                    ' The β factors multiply to 0.735, so Lr = 0.735 lb. The minimum below is the
                    ' largest of 0.45 lb, 15 φ and 0.20 m.
                    Dim Lr As Double = Beta_a * Beta_b * Beta_c * Beta_d * Beta_e * Anc_lb
                    'Minimams
                    Dim Lbbmin As Double = Math.Max(0.3 * Beta_e * Anc_lb, Math.Max(15 * aci.Ølong(.Prefa_TS_joint.indTS), 0.2))
                    If Lr < Lbbmin Then Lr = Lbbmin
                    .Prefa_TS_joint.Lacier1 = Math.Truncate(((2 * Lr) + .Prefa_esp + .Prefa_h + 0.01) * 10 ^ 2) / 10 ^ 2
                    'Solution B: suspente à 10 phi grand vide
                    'solution C Aciers posés sur les nervures comme précontrainte à 5mm
                End If

                'Ajout du26/03/2012
                'calcul du nombre de panneaux et largeur résiduelle
                Select Case .Prefa_TS_joint.indTS
                    ' Index 0 uses the sheet length and the others use its width as the panel
                    ' dimension.
                    Case 0 : FndDim = aci.Long_TS(.Prefa_TS_joint.indTS)
                    Case Else : FndDim = aci.Larg_TS(.Prefa_TS_joint.indTS)
                End Select

                ' Cleared first so repeated runs do not append to the list.
                .Prefa_TS_joint.LacierY.Clear()
                ' A panel larger than the first prefab length gives a single piece of that length.
                ' Otherwise there are full panels plus a remainder rounded up to the cm and raised
                ' to 0.6 m. Example: Lx = 5.0 and FndDim = 2.4 give 2 panels and 0.21 m, raised to
                ' 0.60.
                If FndDim > .Prefa_Lx(0) Then
                    'uniquement si l'ouverture est vers un mur, donc la table n'est pas bloquée par l'immeuble en l'état.
                    .Prefa_TS_joint.LacierY.Add(.Prefa_Lx(0))
                Else
                    .Prefa_TS_joint.LacierY.Add(FndDim)
                    Dim Lx1, Lxres As Double
                    Lx1 = .Lx Mod FndDim
                    .Prefa_TS_joint.nbrePanneaux = Fix(.Lx / FndDim)
                    Lxres = Math.Truncate((Lx1 * 100) + 1) / 100
                    .Prefa_TS_joint.LacierY.Add(Lxres)
                    'Pour obtenir le petit panneau connu.
                    If .Prefa_TS_joint.LacierY(1) < 0.6 Then .Prefa_TS_joint.LacierY(1) = 0.6
                End If

                'Armature coté chanant, rive acier autofreté selon texte de 2007
                '8 * Øv pour les HA et 60 * Diam chaine pour TS1
                'ajouter les dispositions constructives d'amarrage
                'avant j'avais 10 centimétres fixes ( à la rive des.Prefa..h +0.01= épaisseur des aciers au niveau de l'extrêmité inf)
                'le 20/03/2009
                'Rajout de la double tension à prendre en compte, ici le coté ou si il y a plusieurs Tts, le recouvremnt étant placé
                'du coté de l'axe de la poutre suivante mis suivant sens de poose
                'le 20/03/2009
                .Prefa_TS_RiveLaterale.indTS = .Prefa_TS_joint.indTS
                ' Edge anchorage is max(10φ, 0.10 m) plus 1 cm, truncated to the cm: φ = 7 mm
                ' gives 0.11.
                .Prefa_TS_RiveLaterale.L13acier = Math.Truncate((Math.Max(10 * aci.Ølong(.Prefa_TS_joint.indTS), 0.1) + 0.01) * 10 ^ 2) / 10 ^ 2
                .Prefa_TS_RiveLaterale.X1acier = 0
                ' Lacier1 is the transverse lap plus the anchorage, and Lacier2 is the same.
                .Prefa_TS_RiveLaterale.X2acier = Recouvrement_Trans_TS(.Prefa_TS_RiveLaterale.indTS)
                .Prefa_TS_RiveLaterale.Lacier1 = .Prefa_TS_RiveLaterale.X2acier + .Prefa_TS_RiveLaterale.L13acier
                .Prefa_TS_RiveLaterale.Lacier2 = .Prefa_TS_RiveLaterale.Lacier1

                .Prefa_TS_RiveLaterale.nbrePanneaux = .Prefa_TS_joint.nbrePanneaux

                ' Edge panels copy the joint layout, so this must follow the joint computation
                ' above.
                .Prefa_TS_RiveLaterale.LacierY.Clear()
                'mono dernier panneau les aciers collés au plus près.donc prise en compte du rive sans vide mécanique
                For n As Integer = 1 To .Prefa_TS_joint.LacierY.Count
                    .Prefa_TS_RiveLaterale.LacierY.Add(.Prefa_TS_joint.LacierY(n - 1))
                Next
            End With
        Next

    End Sub
#End Region

End Module
