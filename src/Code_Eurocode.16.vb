' Works out the three parts of a hooked anchorage (straight length l1, bend arc l2, tail l3) for
' one layer of bars or one mesh of a slab span taken from PlanCont, and checks the bend mandrel
' against the force left in the bar. The bar diameter and bond factor are chosen per reinforcement
' type j, then turned into a design bond stress, a basic anchorage length and a reduced length Lbd
' with a floor. The tail is fitted into the support length, the arc follows from the tabulated
' mandrel in aci, and whatever Lbd still needs goes into the straight part. When that straight
' part exceeds five diameters, the mandrel is checked and may be raised to an entry of aci.dmR,
' with chosen diameters written onto the layer and a warning or message box when things do not
' fit.
Option Strict Off
Option Explicit On

Imports System.Math
Partial Module Code_Eurocode

#Region "Ancrage"

    ''' <summary>
    ''' Diameters and lengths are in metres, as the 32/1000 threshold on φ shows. Verif is only ever
    ''' set to False here, so the caller must set it beforehand and read it afterwards. l1, l2 and
    ''' l3 are all assigned before any early return.
    ''' </summary>
    Private Sub Ancrage_courbe(ByVal lappui As Double, ByVal nlit As Integer, ByVal j As Integer, ByVal i_trav As Integer, ByVal ELU_ELS As Integer, ByVal σsd As Double, ByRef l1 As Double, ByRef l2 As Double, ByRef l3 As Double, ByRef Verif As Boolean, Optional ByVal appui As Integer = 1)
        '------------------------------------------------------------------
        'ENTREES
        'lappui Longueur d'appui
        'nlit     Numéro lit
        'j        Type armature 1 Inf trav, 2 Sup AG, 3 Sup AD, 4 Sup H/B, 5 App G, 6 App D
        'i_trav   Numéro de la travée
        'ELU_ELS =1 ELU sinon ELS
        'σsd     Contrainte de dimentionnement acier U/S
        'appui   Numéro d'appui
        'SORTIES
        'l1     Longueur droite ancrage ( mini = 5 cm)
        'l2     Longueur de la courbure
        'l3     Longueur du talon
        'Verif  False si aucun diamètre de mandrin ne convient
        '------------------------------------------------------------------
        Dim d As Double, c As Double, ab As Double
        Dim θ As Double, Fadh As Double, Fs As Double
        Dim η1 As Double
        Dim η2 As Double, η3 As Double, LbdT As Double
        Dim fcd As Double, Fbt As Double, fctd As Double
        Dim fbd As Double, β As Double, λ As Double
        Dim Lbd As Double, Lbmin As Double, r As Double
        ' γs receives bet.γcd or bet.γca according to ELU_ELS and divides both fck and the bond
        ' stress.
        Dim γs As Double
        Dim trav As Plancher
        Dim φI As Double
        Dim φtrav As Double
        Dim dmandrin As Double
        Dim k As Integer

        ' i_trav counts from 1 while PlanCont is indexed from 0.
        trav = PlanCont(i_trav - 1)
        ' Each branch sets φtrav, the diameter that drives every later formula, and η2, the
        ' bond-condition factor.
        Select Case j
            Case 1
                ' Type 1 is mesh: the wire diameter comes from aci through the mesh index of the
                ' first entry; otherwise the bars of layer nlit are used.
                If trav.Type_Acier_Travée = 1 Then
                    φtrav = aci.Ølong(trav.TS_trav(0).indTS)
                Else

                    φtrav = trav.LitInf(nlit).φHA
                    φI = trav.LitInf_Y(nlit).φHA
                    ' For appui above 2 the diameter of the matching LitInf_Y layer replaces the
                    ' LitInf one.
                    If appui > 2 Then
                        φtrav = trav.LitInf_Y(nlit).φHA
                    End If
                End If
                ' η2 is 0.7 when the governing depth exceeds 0.25, else 1; the precast depth
                ' Prefa_h governs when non-zero, otherwise the slab depth H. Example: H = 0.30
                ' with no precast gives 0.7; Prefa_h = 0.20 gives 1 whatever H is.
                If trav.Prefa_h = 0 Then
                    If trav.H > 0.25 Then
                        η2 = 0.7
                    Else
                        η2 = 1
                    End If
                Else
                    If trav.Prefa_h <= 0.25 Then
                        η2 = 1
                    Else
                        η2 = 0.7
                    End If
                End If
            ' Top reinforcement at the left support; η2 is fixed at 1 here, as in cases 3 and 4.
            Case 2
                If trav.Type_Acier_Appui_Gauche = 1 Then
                    φtrav = aci.Ølong(trav.TS_AppG(0).indTS)
                Else
                    φtrav = trav.LitSupG(nlit).φHA
                    ' The Y layer is read only when that list has entries; otherwise φI is set to
                    ' 0.
                    If trav.LitSupG_Y.Count >= 1 Then
                        φI = trav.LitSupG_Y(nlit).φHA
                    Else
                        φI = 0
                    End If

                End If
                η2 = 1
            Case 3
                If trav.Type_Acier_Appui_Droit = 1 Then
                    φtrav = aci.Ølong(trav.TS_AppD(0).indTS)
                Else
                    φtrav = trav.LitSupD(nlit).φHA
                    If trav.LitSupD_Y.Count >= 1 Then
                        φI = trav.LitSupD_Y(nlit).φHA
                    Else
                        φI = 0
                    End If
                End If
                η2 = 1
            ' When both H and B lists hold entries, the B one is read last and wins; when neither
            ' does, φtrav stays 0.
            Case 4
                If trav.Type_Acier_Travée = 1 Then
                    If trav.TS_AppH.Count >= 1 Then
                        φtrav = aci.Ølong(trav.TS_AppH(0).indTS)
                    End If
                    If trav.TS_AppB.Count >= 1 Then
                        φtrav = aci.Ølong(trav.TS_AppB(0).indTS)
                    End If
                Else
                    If trav.LitSupH.Count >= 1 Then
                        φtrav = trav.LitSupH(0).φHA
                    End If
                    If trav.LitSupB.Count >= 1 Then
                        φtrav = trav.LitSupB(0).φHA
                    End If
                End If
                η2 = 1
            ' Cases 5 and 6 read the single support layer and use the same η2 rule as case 1.
            Case 5
                φtrav = trav.LitAppG.φHA
                If trav.Prefa_h = 0 Then
                    If trav.H > 0.25 Then
                        η2 = 0.7
                    Else
                        η2 = 1
                    End If
                Else
                    If trav.Prefa_h <= 0.25 Then
                        η2 = 1
                    Else
                        η2 = 0.7
                    End If
                End If
            Case 6
                φtrav = trav.LitAppD.φHA
                If trav.Prefa_h = 0 Then
                    If trav.H > 0.25 Then
                        η2 = 0.7
                    Else
                        η2 = 1
                    End If
                Else
                    If trav.Prefa_h <= 0.25 Then
                        η2 = 1
                    Else
                        η2 = 0.7
                    End If
                End If
        End Select
        ' η3 lowers bond for diameters above 32 mm: φ = 0.040 gives (132 - 40)/100 = 0.92.
        If φtrav > (32 / 1000) Then
            η3 = (132 - φtrav * 1000) / 100
        Else
            η3 = 1
        End If
        ' fctd is taken straight from fctk05, capped at 3.1, and divided by γs only inside fbd.
        fctd = bet.fctk05
        If bet.fctk05 > 3.1 Then fctd = 3.1
        ' Values 1 and 2 each pick their own partial factor from bet for both fcd and fbd.
        Select Case ELU_ELS

            Case 1
                γs = bet.γcd
                '-----------
                'fcd
                '-----------
                fcd = bet.fck / γs


            Case 2
                γs = bet.γca
                '-----------
                'fcd
                '-----------
                fcd = bet.fck / γs
        End Select
        ' fcd is capped as if fck were 55: fck = 60 with γs = 1.5 gives 40, cut to 36.67. Example
        ' for the next two formulas: fctd = 2.0, η2 = η3 = 1, γs = 1.5 give fbd = 2.25 × 2.0/1.5 =
        ' 3.0; then φ = 0.012 and σsd = 435 give LbdT = 0.003 × 145 = 0.435.
        If fcd > (55 / γs) Then fcd = 55 / γs
        '----------------------
        'Contrainte ultime d'adhérence fbd
        '----------------------
        fbd = 2.25 * η2 * η3 * fctd / γs
        '----------
        'LbdT = (φ/4)(σsd/fbd)
        '-----------
        LbdT = φtrav / 4 * (σsd / fbd)

        '----------
        'd = Espacement entre barres
        '--------
        Select Case j
            ' d is the bar spacing in the layer: the mesh spacing from aci, or for bars the width
            ' left in 0.98 after both side covers and the bar widths, shared among nbar - 1 gaps.
            Case 1

                If trav.Type_Acier_Travée = 1 Then
                    d = aci.Esp_Long(trav.TS_trav(0).indTS)
                Else

                    ' Example: enrLat = 0.03, nbar = 5, φ = 0.012 give (0.98 - 0.06 - 0.06)/4 =
                    ' 0.215. With nbar = 1 the floating division by zero makes d infinite, so c
                    ' below falls back to enrLat + 0.01.
                    d = 0.98 - 2 * trav.enrLat - trav.LitInf(nlit).nbar * trav.LitInf(nlit).φHA
                    d = d / (trav.LitInf(nlit).nbar - 1)
                End If

            Case 2
                If trav.Type_Acier_Appui_Gauche = 1 Then
                    d = aci.Esp_Long(trav.TS_AppG(0).indTS)
                Else
                    d = 0.98 - 2 * trav.enrLat - trav.LitSupG(nlit).nbar * trav.LitSupG(nlit).φHA
                    d = d / (trav.LitSupG(nlit).nbar - 1)
                End If
            Case 3
                If trav.Type_Acier_Appui_Droit = 1 Then
                    d = aci.Esp_Long(trav.TS_AppD(0).indTS)
                Else
                    d = 0.98 - 2 * trav.enrLat - trav.LitSupD(nlit).nbar * trav.LitSupD(nlit).φHA
                    d = d / (trav.LitSupD(nlit).nbar - 1)
                End If
            ' As for φtrav, the B list overrides the H list when both are present.
            Case 4
                If trav.Type_Acier_Travée = 1 Then
                    If trav.TS_AppH.Count >= 1 Then
                        d = aci.Esp_Long(trav.TS_AppH(0).indTS)
                    End If
                    If trav.TS_AppB.Count >= 1 Then
                        d = aci.Esp_Long(trav.TS_AppB(0).indTS)
                    End If
                Else
                    If trav.LitSupH.Count >= 1 Then
                        d = 0.98 - 2 * trav.enrLat - trav.LitSupH(0).nbar * trav.LitSupH(0).φHA
                        d = d / (trav.LitSupH(0).nbar - 1)
                    End If
                    If trav.LitSupB.Count >= 1 Then
                        d = 0.98 - 2 * trav.enrLat - trav.LitSupB(0).nbar * trav.LitSupB(0).φHA
                        d = d / (trav.LitSupB(0).nbar - 1)
                    End If
                End If
            ' Support layers take d = 200, so d/2 = 100 leaves c to the side-cover term.
            Case 5, 6
                d = 200
        End Select

        '----------
        'c = minimum de la demi-distance entre barres et de l'enrobage latéral
        '--------
        c = Min(d / 2, trav.enrLat + 0.01)

        '---------------------------------
        'λ = 0.7 si c > 3φ, sinon 1
        '----------------------------------
        If c > 3 * φtrav Then
            λ = 0.7
        Else
            λ = 1
        End If

        '----------------------
        'β = 1 - 0.15 (c - 3φ)/ φtrav   borné entre 0.7 et 1
        '----------------------
        β = 1 - 0.15 * (c - 3 * φtrav) / φtrav
        ' Example: c = 0.04 and φ = 0.012 give c > 3φ = 0.036, so λ = 0.7, and β = 1 - 0.15 ×
        ' 0.004/0.012 = 0.95. A c below 3φ pushes β above 1 and a large c pushes it below 0.7,
        ' hence the clamp.
        If β < 0.7 Then β = 0.7
        If β > 1 Then β = 1
        η1 = 1
        ' Continuing the example with LbdT = 0.435: Lbd = 0.7 × 0.95 × 0.435 ≈ 0.289, since λ and
        ' β both apply.
        Lbd = λ * β * LbdT

        '----------------------
        'Longueur minimale : max(0.3 LbdT, 10 φ, 0.10 m)
        '----------------------
        Lbmin = Max(0.3 * LbdT, 10 * φtrav)
        ' The 0.10 floor is applied after the max of 0.3·LbdT and 10φ, then Lbd is raised to
        ' Lbmin. Example: 0.3 × 0.435 = 0.131 and 10 × 0.012 = 0.12 give Lbmin = 0.131, below
        ' 0.289, so Lbd stays.
        If Lbmin < 0.1 Then Lbmin = 0.1
        If Lbd < Lbmin Then Lbd = Lbmin

        '----------------------
        'l3 longueur du talon
        '----------------------
        If trav.Type_Acier_Travée = 1 Then
            ' The tail takes what is left of the support length after half the mandrel diameter
            ' and one bar diameter. The choice between mesh and bars here follows
            ' Type_Acier_Travée for every j, mesh using the mandrel of TS_trav(0).
            l3 = lappui - aci.dmTS(trav.TS_trav(0).indTS) / 2 - φtrav
        Else
            ' φtrav is looked up by exact value in aci.Ø_Norm, so it must equal one of its entries
            ' for the index into aci.dmL to be valid; the same lookup recurs below.
            l3 = lappui - aci.dmL(aci.Ø_Norm.IndexOf(φtrav)) / 2 - φtrav
        End If
        ' A negative tail means the hook does not fit in the support: a warning is queued and l3
        ' is set to 0. The shortfall shown is Abs(100·l3 + 1) with no decimals, so l3 = -0.034
        ' gives 2.4, shown as 2.
        If l3 < 0 Then
            Aff.msg_Avertiss.Add("Pb dimension crochet: travée n°" & i_trav.ToString() & " - appui n°" & appui.ToString() & ", type acier j = " & j.ToString() & " n° de lit: " & nlit.ToString() & " - La longueur d'appui n'est pas suffisante pour réaliser le crochet !!! - Il manque " & Abs(l3 * 100 + 1).ToString("#") & " cm. Modifiez la longeur d'appui")
            l3 = 0
        End If

        '----------------------
        'l2 longueur le long de la courbure
        '----------------------
        θ = aci.angl_Arma * PI / 180
        ' Each branch sets r to half the mandrel diameter plus one bar diameter and records that
        ' mandrel diameter on the layer as the starting value the check below may raise.
        Select Case j
            Case 1
                If trav.Type_Acier_Travée = 1 Then
                    r = aci.dmTS(trav.TS_trav(nlit).indTS) / 2 + φtrav
                    ' appui 2 writes φDM2; appui 1, 3 and 4 write φDM1.
                    Select Case appui
                        Case 1
                            trav.TS_trav(nlit).φDM1 = aci.dmTS(trav.TS_trav(nlit).indTS)
                        Case 2
                            trav.TS_trav(nlit).φDM2 = aci.dmTS(trav.TS_trav(nlit).indTS)
                        Case 3
                            trav.TS_trav(nlit).φDM1 = aci.dmTS(trav.TS_trav(nlit).indTS)
                        Case 4
                            trav.TS_trav(nlit).φDM1 = aci.dmTS(trav.TS_trav(nlit).indTS)
                    End Select
                Else
                    r = aci.dmL(aci.Ø_Norm.IndexOf(φtrav)) / 2 + φtrav
                    Select Case appui
                        Case 1
                            trav.LitInf(nlit).φDM1 = aci.dmL(aci.Ø_Norm.IndexOf(φtrav))
                        Case 2
                            trav.LitInf(nlit).φDM2 = aci.dmL(aci.Ø_Norm.IndexOf(φtrav))
                        Case 3
                            trav.LitInf(nlit).φDM1 = aci.dmL(aci.Ø_Norm.IndexOf(φtrav))
                        Case 4
                            trav.LitInf(nlit).φDM1 = aci.dmL(aci.Ø_Norm.IndexOf(φtrav))
                    End Select
                End If
            Case 2
                If trav.Type_Acier_Appui_Gauche = 1 Then
                    r = aci.dmTS(trav.TS_AppG(0).indTS) / 2 + φtrav
                    trav.TS_AppG(nlit).φDM1 = aci.dmTS(trav.TS_AppG(0).indTS)
                Else
                    r = aci.dmL(aci.Ø_Norm.IndexOf(φtrav)) / 2 + φtrav
                    trav.LitSupG(nlit).φDM1 = aci.dmL(aci.Ø_Norm.IndexOf(φtrav))
                End If
            Case 3
                If trav.Type_Acier_Appui_Droit = 1 Then
                    r = aci.dmTS(trav.TS_AppD(0).indTS) / 2 + φtrav
                    trav.TS_AppD(nlit).φDM1 = aci.dmTS(trav.TS_AppD(0).indTS)
                Else
                    r = aci.dmL(aci.Ø_Norm.IndexOf(φtrav)) / 2 + φtrav
                    trav.LitSupD(nlit).φDM1 = aci.dmL(aci.Ø_Norm.IndexOf(φtrav))
                End If
            ' When both lists have entries, r and the recorded mandrel come from the B list last.
            Case 4
                If trav.Type_Acier_Travée = 1 Then
                    If trav.TS_AppH.Count >= 1 Then
                        r = aci.dmTS(trav.TS_AppH(0).indTS) / 2 + φtrav
                        trav.TS_AppH(0).φDM1 = aci.dmTS(trav.TS_AppH(0).indTS)
                    End If
                    If trav.TS_AppB.Count >= 1 Then
                        r = aci.dmTS(trav.TS_AppB(0).indTS) / 2 + φtrav
                        trav.TS_AppB(0).φDM1 = aci.dmTS(trav.TS_AppB(0).indTS)
                    End If
                Else
                    If trav.LitSupH.Count >= 1 Then
                        r = aci.dmL(aci.Ø_Norm.IndexOf(φtrav)) / 2 + φtrav
                        trav.LitSupH(0).φDM1 = aci.dmL(aci.Ø_Norm.IndexOf(φtrav))
                    End If
                    If trav.LitSupB.Count >= 1 Then
                        r = aci.dmL(aci.Ø_Norm.IndexOf(φtrav)) / 2 + φtrav
                        trav.LitSupB(0).φDM1 = aci.dmL(aci.Ø_Norm.IndexOf(φtrav))
                    End If
                End If
        End Select
        ' Example: θ = 90° with a mandrel of 0.048 and φ = 0.012 gives r = 0.036 and l2 ≈ 0.057.
        l2 = θ * r

        '----------------------
        'l1 longueur droite de l'ancrage
        '----------------------
        If l2 + l3 > Lbd Then
            ' Tail and bend already exceed Lbd, so only the minimum straight length of 0.05 is
            ' kept and no mandrel check is made.
            l1 = 0.05
        Else
            ' Otherwise the straight part supplies the rest of Lbd.
            l1 = Lbd - l2 - l3
            ' Rounded up to whole centimetres by adding one before truncation: 0.1734 gives
            ' Truncate(18.34)/100 = 0.18, and an exact 0.17 also becomes 0.18.
            l1 = Truncate(100 * l1 + 1) / 100
            ' The mandrel check runs only when the straight part exceeds five bar diameters.
            If l1 > 5 * φtrav Then
                '----------------------
                'Effort Fbt dans la barre au début de la courbure
                '----------------------
                Select Case j
                    ' Fbt is the force per bar at the start of the bend: the full force σsd·As
                    ' minus the bond carried along the tail l3 at fbd. Meshes divide the sheet
                    ' totals by the wire count. d is reloaded with the mesh spacing or the current
                    ' spacing Scourant of layer 0 for the bearing formula.
                    Case 1
                        If trav.Type_Acier_Travée = 1 Then
                            d = aci.Esp_Long(trav.TS_trav(0).indTS)
                            Fs = σsd * aci.As_long(trav.TS_trav(0).indTS)
                            Fadh = PI * l3 * aci.nbre_fils_N(trav.TS_trav(0).indTS) * aci.Ølong(trav.TS_trav(0).indTS) * fbd
                            Fbt = (Fs - Fadh) / aci.nbre_fils_N(trav.TS_trav(0).indTS)
                        Else
                            ' Example: σsd = 435 and φ = 0.012 give Fs ≈ 435 × 1.131e-4 ≈ 0.0492;
                            ' with l3 = 0.05 and fbd = 3, Fadh = π × 0.05 × 0.012 × 3 ≈ 0.00565,
                            ' so Fbt ≈ 0.0435.
                            Fs = σsd * (PI * Pow(trav.LitInf(nlit).φHA, 2) / 4)
                            Fadh = PI * l3 * trav.LitInf(nlit).φHA * fbd
                            d = trav.LitInf(0).Scourant
                            Fbt = Fs - Fadh
                        End If
                    Case 2
                        If trav.Type_Acier_Appui_Gauche = 1 Then
                            d = aci.Esp_Long(trav.TS_AppG(0).indTS)
                            Fs = σsd * aci.As_long(trav.TS_AppG(0).indTS)
                            Fadh = PI * l3 * aci.nbre_fils_N(trav.TS_AppG(0).indTS) * aci.Ølong(trav.TS_AppG(0).indTS) * fbd
                            Fbt = (Fs - Fadh) / aci.nbre_fils_N(trav.TS_AppG(0).indTS)
                        Else
                            d = trav.LitSupG(0).Scourant
                            Fs = σsd * PI * Pow(trav.LitSupG(nlit).φHA, 2) / 4
                            Fadh = PI * l3 * trav.LitSupG(nlit).φHA * fbd
                            Fbt = Fs - Fadh
                        End If
                    Case 3
                        If trav.Type_Acier_Appui_Droit = 1 Then
                            d = aci.Esp_Long(trav.TS_AppD(0).indTS)
                            Fs = σsd * aci.As_long(trav.TS_AppD(0).indTS)
                            Fadh = PI * l3 * aci.nbre_fils_N(trav.TS_AppD(0).indTS) * aci.Ølong(trav.TS_AppD(0).indTS) * fbd
                            Fbt = (Fs - Fadh) / aci.nbre_fils_N(trav.TS_AppD(0).indTS)
                        Else
                            d = trav.LitSupD(0).Scourant
                            Fs = σsd * PI * Pow(trav.LitSupD(nlit).φHA, 2) / 4
                            Fadh = PI * l3 * trav.LitSupD(nlit).φHA * fbd
                            Fbt = Fs - Fadh
                        End If
                    Case 4
                        If trav.Type_Acier_Travée = 1 Then
                            d = aci.Esp_Long(trav.TS_AppH(0).indTS)
                            Fs = σsd * aci.As_long(trav.TS_AppH(0).indTS)
                            Fadh = PI * l3 * aci.nbre_fils_N(trav.TS_AppH(0).indTS) * aci.Ølong(trav.TS_AppH(0).indTS) * fbd
                            Fbt = (Fs - Fadh) / aci.nbre_fils_N(trav.TS_AppH(0).indTS)
                        Else
                            d = trav.LitSupB(0).Scourant
                            Fs = σsd * PI * Pow(trav.LitSupB(0).φHA, 2) / 4
                            Fadh = PI * l3 * trav.LitSupB(0).φHA * fbd
                            Fbt = Fs - Fadh
                        End If
                    ' Fbt is not assigned for support layers, so it stays 0, dmandrin comes out 0
                    ' and no larger mandrel is sought.
                    Case 5, 6
                        d = 200
                End Select

                '----------------------
                'Diamètre minimal du mandrin
                '----------------------
                ab = d / 2
                ' Required mandrel diameter from the bearing stress inside the bend, growing with
                ' Fbt and shrinking with half-spacing ab, bar diameter and fcd. Example: d =
                ' 0.215, φ = 0.012, Fbt = 0.0435, fcd = 20 give (9.30 + 41.67) × 0.002175 ≈ 0.111.
                dmandrin = (1 / ab + 1 / (2 * φtrav)) * (Fbt / fcd)
                ' Only bar layers (steel type 2) for j = 1 to 4 are upsized; the mesh branches are
                ' empty.
                If aci.dmL(aci.Ø_Norm.IndexOf(φtrav)) < dmandrin Then
                    Select Case j
                        Case 1
                            Select Case appui
                                Case 1
                                    Select Case trav.Type_Acier_Travée
                                        Case 1
                                        Case 2
                                            ' 10 serves as a not-found marker: the first aci.dmR
                                            ' entry strictly above dmandrin replaces it. The loop
                                            ' reads dmR(0) before testing the count, so dmR must
                                            ' hold at least one entry.
                                            k = 0
                                            trav.LitInf(nlit).φDM1 = 10
                                            Do
                                                If dmandrin < aci.dmR(k) Then
                                                    trav.LitInf(nlit).φDM1 = aci.dmR(k)
                                                    Exit Do
                                                End If
                                                k = k + 1
                                            Loop While k < aci.dmR.Count
                                            ' The marker still in place means no tabulated mandrel
                                            ' is large enough: the user is told, Verif is cleared
                                            ' and the sub returns at once, skipping the 0.05
                                            ' minimum on l1.
                                            If trav.LitInf(nlit).φDM1 = 10 Then
                                                MessageBox.Show("Pb sur diamètre mandrin", "Module calcul ancrage courbe", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                                                Verif = False
                                                Exit Sub
                                            End If
                                    End Select
                                Case 2
                                    Select Case trav.Type_Acier_Travée
                                        Case 1
                                        Case 2
                                            k = 0
                                            ' Same search for the second end, written to φDM2; k
                                            ' keeps the index found, which the adjustment below
                                            ' relies on.
                                            trav.LitInf(nlit).φDM2 = 10
                                            Do
                                                If dmandrin < aci.dmR(k) Then
                                                    trav.LitInf(nlit).φDM2 = aci.dmR(k)
                                                    Exit Do
                                                End If
                                                k = k + 1
                                            Loop While k < aci.dmR.Count
                                            If trav.LitInf(nlit).φDM2 = 10 Then
                                                MessageBox.Show("Pb sur diamètre mandrin", "Module calcul ancrage courbe", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                                                Verif = False
                                                Exit Sub
                                            End If
                                    End Select
                            End Select
                            ' At the second end, when both ends carry hooks (L11acier and L21acier
                            ' above 0.01) with different mandrels, both ends take the larger one.
                            ' L11acier is shortened by half the gap between that diameter and the
                            ' one just found, then r, l2 and l1 are recomputed, r being half of
                            ' mandrel plus bar diameter, and stored in L12acier and L13acier.
                            If appui = 2 Then
                                Select Case trav.Type_Acier_Travée
                                    Case 1
                                    Case 2
                                        If trav.LitInf(nlit).φDM2 <> trav.LitInf(nlit).φDM1 And trav.LitInf(nlit).L21acier > 0.01 And trav.LitInf(nlit).L11acier > 0.01 Then
                                            trav.LitInf(nlit).φDM1 = Max(trav.LitInf(nlit).φDM1, trav.LitInf(nlit).φDM2)
                                            trav.LitInf(nlit).φDM2 = trav.LitInf(nlit).φDM1
                                            ' Example: φDM1 = 0.07 and a new φDM2 = dmR(k) = 0.05
                                            ' keep 0.07 on both ends and cut L11acier by 0.01.
                                            trav.LitInf(nlit).L11acier = trav.LitInf(nlit).L11acier - (trav.LitInf(nlit).φDM1 - aci.dmR(k)) / 2
                                            r = (trav.LitInf(nlit).φDM1 + φtrav) / 2
                                            l2 = θ * r
                                            l1 = Lbd - l2 - l3
                                            l1 = Truncate(100 * l1 + 1) / 100
                                            trav.LitInf(nlit).L13acier = l3
                                            trav.LitInf(nlit).L12acier = l2
                                        End If
                                End Select
                            End If
                        ' Left and right top layers run the same search on φDM1 of their own
                        ' lists.
                        Case 2
                            Select Case trav.Type_Acier_Appui_Gauche
                                Case 1
                                Case 2
                                    k = 0
                                    trav.LitSupG(nlit).φDM1 = 10
                                    Do
                                        If dmandrin < aci.dmR(k) Then
                                            trav.LitSupG(nlit).φDM1 = aci.dmR(k)
                                            Exit Do
                                        End If
                                        k = k + 1
                                    Loop While k < aci.dmR.Count
                                    If trav.LitSupG(nlit).φDM1 = 10 Then
                                        MessageBox.Show("Pb sur diamètre mandrin", "Module calcul ancrage courbe", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                                        Verif = False
                                        Exit Sub
                                    End If
                            End Select
                        Case 3
                            Select Case trav.Type_Acier_Appui_Droit
                                Case 1
                                Case 2
                                    k = 0
                                    trav.LitSupD(nlit).φDM1 = 10
                                    Do
                                        If dmandrin < aci.dmR(k) Then
                                            trav.LitSupD(nlit).φDM1 = aci.dmR(k)
                                            Exit Do
                                        End If
                                        k = k + 1
                                    Loop While k < aci.dmR.Count
                                    If trav.LitSupD(nlit).φDM1 = 10 Then
                                        MessageBox.Show("Pb sur diamètre mandrin", "Module calcul ancrage courbe", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                                        Verif = False
                                        Exit Sub
                                    End If
                            End Select
                        ' The H and B layers are each searched when present, both against the same
                        ' dmandrin.
                        Case 4
                            Select Case trav.Type_Acier_Travée
                                Case 1
                                Case 2
                                    If trav.LitSupH.Count >= 1 Then
                                        k = 0
                                        trav.LitSupH(0).φDM1 = 10
                                        Do
                                            If dmandrin < aci.dmR(k) Then
                                                trav.LitSupH(0).φDM1 = aci.dmR(k)
                                                Exit Do
                                            End If
                                            k = k + 1
                                        Loop While k < aci.dmR.Count
                                        If trav.LitSupH(0).φDM1 = 10 Then
                                            MessageBox.Show("Pb sur diamètre mandrin", "Module calcul ancrage courbe", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                                            Verif = False
                                            Exit Sub
                                        End If
                                    End If
                                    If trav.LitSupB.Count >= 1 Then
                                        k = 0
                                        trav.LitSupB(0).φDM1 = 10
                                        Do
                                            If dmandrin < aci.dmR(k) Then
                                                trav.LitSupB(0).φDM1 = aci.dmR(k)
                                                Exit Do
                                            End If
                                            k = k + 1
                                        Loop While k < aci.dmR.Count
                                        If trav.LitSupB(0).φDM1 = 10 Then
                                            MessageBox.Show("Pb sur diamètre mandrin", "Module calcul ancrage courbe", MessageBoxButtons.OK, MessageBoxIcon.Hand)
                                            Verif = False
                                            Exit Sub
                                        End If
                                    End If
                            End Select
                        Case 5, 6
                            d = 200
                    End Select
                End If
            End If
            ' Raises a short straight part to the 0.05 minimum, also after the recomputation at
            ' the second end.
            If l1 < 0.05 Then l1 = 0.05
        End If
        ' Drops the local reference to the span once the results are written.
        trav = Nothing
    End Sub

#End Region

    Private Function DM(ByVal φbarre As Double, Optional ByVal ntrav As Integer = 0) As Double

    End Function


End Module
