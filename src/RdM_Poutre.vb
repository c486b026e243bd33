''' <summary>
''' Dalle, Comb and chge hold the current span, combination and load. The For Each loops in
''' Calcul_RdM_Poutre assign them, and Efforts_internes reads them implicitly, so it must only be
''' called inside those loops.
''' </summary>
Module RdM_Poutre

    Dim chge As Charge
    Dim Dalle As New Plancher
    Dim Comb As New Combinaison

    ''' <summary>
    ''' Verif must be True on entry. Arrays are indexed (combination, span, section), with
    ''' combinations and spans starting at 1 and section k lying k cm from the span's left end. All
    ''' section arrays are sized for the longest span, and shorter spans leave their tail at zero.
    ''' When Verif turns False the sub returns early and leaves M, Mmax, Mmin and Ry unfilled.
    ''' </summary>
    Sub Calcul_RdM_Poutre _
             (ByRef M(,,) As Double, ByRef Mmax(,,) As Double, ByRef Mmin(,,) As Double,
              ByRef m1d(,,) As Double, ByRef m2d(,,) As Double, ByRef m3d(,,) As Double, ByRef Mur(,,,) As Double, ByRef x1MAX(,) As Integer,
              ByRef V(,,) As Double, ByRef ΔM(,) As Double, ByRef IMmin(,) As Integer, ByRef EIf(,,) As Double, ByRef Miso(,,) As Double, ByRef Nbapp As Integer, ByRef Ry(,) As Double, ByRef Verif As Boolean)

        Dim Mx(), Vx(), EIfx(), EIrotx() As Double
        Dim EIrot(,,) As Double
        Dim Mapp(,) As Double
        Dim LamaxD, Ncomb, C As Integer
        Dim CombELS(4), CombELSfin(4) As Integer
        Dim Long_max_Tot As Integer

        LamaxD = 0

        ' Longueur d'arc la plus grande des travées (longueur de calcul) --> LamaxD en cm
        For Each Dalle In General.PlanCont
            C = General.PlanCont.IndexOf(Dalle)
            ' With a single span Case 0 matches first, so that span gets Geometrie(1), never
            ' Geometrie(2).
            Select Case C
                Case 0
                    Dalle.Geometrie(1)
                Case General.PlanCont.Count - 1
                    Dalle.Geometrie(2)
                Case Else
                    Dalle.Geometrie(0)
            End Select
            ' Espacement des incréments de calcul
            If Math.Truncate(Dalle.Lcx * 100) > LamaxD Then
                ' Example: Lcx 5.237 m gives 523, i.e. sections 0..523.
                LamaxD = Math.Truncate(Dalle.Lcx * 100)
            End If
        Next Dalle


        ' Indices des différentes combinaison de calcul, par type de calcul
        '###################################################################

        CombELS(1) = 1
        ' ELU, ELU_EQ, ELScar and ELSQP are cumulative last indices, not counts; ELU 4 and ELU_EQ
        ' 6 put the equilibrium group at 5..6. A group left at 0 keeps start and end at 0, and
        ' Ncomb ends as the last index of the last non-empty group.
        CombELSfin(1) = General.Aff.ELU
        Ncomb = General.Aff.ELU     ' variable d'incrémentation des indices de combinaisons
        If General.Aff.ELU_EQ > 0 Then
            CombELS(2) = Ncomb + 1
            CombELSfin(2) = General.Aff.ELU_EQ
            Ncomb = General.Aff.ELU_EQ
        End If
        If General.Aff.ELScar > 0 Then
            CombELS(3) = Ncomb + 1
            CombELSfin(3) = General.Aff.ELScar
            Ncomb = General.Aff.ELScar
        End If
        If General.Aff.ELSQP > 0 Then
            CombELS(4) = Ncomb + 1
            CombELSfin(4) = General.Aff.ELSQP
            Ncomb = General.Aff.ELSQP
        End If

        Long_max_Tot = LamaxD

        ' ReDim zeroes the arrays, which Assemblage relies on because it adds into them.
        ReDim Miso(Ncomb, General.PlanCont.Count, Long_max_Tot)     ' moment "isostatique"
        ReDim M(Ncomb, General.PlanCont.Count, Long_max_Tot)        ' moment "réel"
        ReDim V(Ncomb, General.PlanCont.Count, Long_max_Tot)        ' efforts tranchants
        ReDim EIrot(Ncomb, General.PlanCont.Count, Long_max_Tot)    ' raideur de la poutre
        ReDim EIf(Ncomb, General.PlanCont.Count, Long_max_Tot)      ' raideur de la poutre
        ReDim Mapp(Ncomb, General.PlanCont.Count + 1)               ' moments sur appuis
        ReDim Mmax(4, General.PlanCont.Count, Long_max_Tot)     ' moment maxi/travée correspondant aux 4 cas de charge
        ReDim Mmin(4, General.PlanCont.Count, Long_max_Tot)     ' moment mini/travée correspondant aux 4 cas de charge

        ReDim m1d(4, General.PlanCont.Count, Long_max_Tot)
        ReDim m2d(4, General.PlanCont.Count, Long_max_Tot)
        ReDim m3d(4, General.PlanCont.Count, Long_max_Tot)

        ReDim Ry(General.Aff.ELU + General.Aff.ELU_EQ, Nbapp)

        ' Calcul des moments dus à chaque charge individuelle (isostatiques + hyperstatiques)
        '####################################################################################

        ' Boucle sur toutes les travées de la poutre
        '===========================================
        For Each Dalle In General.PlanCont
            ' Boucle sur toutes les combinaisons
            '-----------------------------------
            For Each Comb In General.Combinaisons
                C = General.PlanCont.IndexOf(Dalle)

                ' Loads are matched by the 1-based span number Comb.Trav and by load number.
                ' Several loads of one combination on the same span are summed by Assemblage.
                For Each chge In General.PlanCont(General.PlanCont.IndexOf(Dalle)).Chge
                    If Comb.Trav = General.PlanCont.IndexOf(Dalle) + 1 And Comb.Charge = chge.Num Then

                        Select Case chge.schem
                            Case 1 To 7         ' charges réparties

                                ' calcul classique par section de 1cm, écriture des efforts internes par section
                                Dim α As Double = 1.0
                                Call Efforts_internes(1, α, Mx, Vx, EIrotx, EIfx)
                                Call Assemblage(Comb.Num, C + 1, Mx, Vx, EIrotx, EIfx, Miso, V, EIrot, EIf)

                            ' These schemes are built as two parts, and both passes add into the
                            ' same arrays.
                            Case 8, 9, 10, 12, 13, 14, 15
                                '----------------- Calcul de moment avec 2 tours
                                Call Efforts_internes(1, 1.0, Mx, Vx, EIrotx, EIfx)
                                Call Assemblage(Comb.Num, C + 1, Mx, Vx, EIrotx, EIfx, Miso, V, EIrot, EIf)
                                Call Efforts_internes(2, 1.0, Mx, Vx, EIrotx, EIfx)
                                Call Assemblage(Comb.Num, C + 1, Mx, Vx, EIrotx, EIfx, Miso, V, EIrot, EIf)

                            Case 11, 16
                                '----------------- Calcul de moment avec 3 tours
                                Continue For

                            Case 17
                                '----------------- Calcul de moment avec 4 tours

                        End Select

                    End If
                Next chge
            Next Comb
        Next Dalle


        ' Introduction des multiples appuis
        '####################################

        If General.PlanCont.Count > 1 Then          'si plus d'une travée

            ' Nbapp is Count - 1 when LappD and LappG are both 0. It is Count when LappD exceeds
            ' 0.05 with LappG at 0, or when LappG exceeds 0.05 with LappD below 0.05, and Count +
            ' 1 otherwise. Example: 3 spans with both values at 0 give 2.
            If General.PlanCont(General.PlanCont.Count - 1).LappD = 0 And General.PlanCont(0).LappG = 0 Then
                Nbapp = General.PlanCont.Count - 1
            ElseIf General.PlanCont(General.PlanCont.Count - 1).LappD > 0.05 And General.PlanCont(0).LappG = 0 Then
                Nbapp = General.PlanCont.Count
            ElseIf General.PlanCont(General.PlanCont.Count - 1).LappD < 0.05 And General.PlanCont(0).LappG > 0.05 Then
                Nbapp = General.PlanCont.Count
            Else
                Nbapp = General.PlanCont.Count + 1
            End If

            ' Calcul de la valeur exacte des moments sur appuis
            '==================================================

            For i = 1 To Ncomb           ' calcul pour chaque combinaison d'appui

                Moment_sur_appuis(i, Miso, EIrot, Nbapp, Mapp, Verif)
                ' On a singular system the temporary arrays are released and the sub returns
                ' before the envelope and the reactions are computed.
                If Verif = False Then
                    Erase EIf, EIfx, EIrotx, EIrot, Mapp, Mx, Vx
                    Exit Sub
                End If
            Next i

            ' Détermination de la valeur de moment sur appui max/min
            '=======================================================
            Dim CMax, CMin As Integer
            Dim VMaxApp, VMinApp As Double
            ' Compares |Mapp| at support 2 over ELU combinations 1..ELU, and CMax picks the
            ' combination passed to the redistribution check.
            VMaxApp = Math.Abs(Mapp(1, 2))
            CMax = 1
            VMinApp = Math.Abs(Mapp(1, 2))
            CMin = 1

            For i = 2 To General.Aff.ELU
                If Math.Abs(Mapp(i, 2)) > VMaxApp Then
                    VMaxApp = Math.Abs(Mapp(i, 2))
                    CMax = i
                End If
                If Math.Abs(Mapp(i, 2)) < VMinApp Then
                    VMinApp = Math.Abs(Mapp(i, 2))
                    CMin = i
                End If
            Next i

            ' Calcul des éléments de rédutions M,V (avec les appuis hyperstatiques)
            '=====================================================================

            For i = 1 To Ncomb           ' calcul par combinaison
                Eléments_de_réduction(i, Miso, Mapp, Nbapp, CMax, CMin, M, V, EIf)
            Next i

        Else    ' 1 seule travée
            ' With one span no support moment is solved, so M is Miso and V and EIf stay
            ' isostatic.
            For i = 1 To Ncomb           ' calcul par combinaison et par travée (1 seule ici!)
                With General.PlanCont(0)
                    For j = 0 To Math.Truncate(.Lcx * 100)
                        M(i, 1, j) = Miso(i, 1, j)
                    Next j
                End With
            Next i
            ' Nbapp is set to 2 so that Reaction_d_appui sees the two end supports.
            Nbapp = 2
        End If


        ' ============== Calcul de l'enveloppe =====================
        Call diagramme_enveloppe(CombELS, CombELSfin, M, V, Mmax, Mmin, IMmin, LamaxD)

        ' ============== Calcul de la réaction d'appui =====================
        Call Reaction_d_appui(V, Nbapp, Ry)


        Erase EIfx, EIrotx, EIrot, Mapp, Mx, Vx

    End Sub

    ''' <summary>
    ''' Turns the current load scheme into a trapezoid. a runs from the span's left end to the start
    ''' of the load, b is its length, c the rest so that a + b + c = Lcx, and d and e are the start
    ''' and end intensities times Comb.Pond. Tour selects which part of a multi-part scheme is
    ''' built.
    ''' </summary>
    Private Sub Efforts_internes(ByVal Tour As Integer, ByVal αa As Double, ByRef Mx() As Double, ByRef Vx() As Double, ByRef EIrotx() As Double, ByRef EIfx() As Double)
        ' Calcul des efforts -----------
        Dim a, b, c, d, e As Double

        With Dalle
            Select Case chge.schem
                Case 1' P1 sur J

                    a = .a1
                    b = .Lx
                    c = .a2
                    d = αa * chge.P1 * Comb.Pond
                    e = αa * chge.P1 * Comb.Pond

                ' d = 0 with e = P1 gives a load rising linearly along the span; scheme 3 is the
                ' reverse.
                Case 2' P1 sur J/3

                    a = .a1
                    b = .Lx
                    c = .a2
                    d = 0.0
                    e = chge.P1 * Comb.Pond
                Case 3' P1 sur 2J/3

                    a = .a1
                    b = .Lx
                    c = .a2
                    d = chge.P1 * Comb.Pond
                    e = 0.0
                Case 4' P1

                    a = .a1 + chge.a
                    b = chge.b
                    c = .Lcx - a - b
                    d = chge.P1 * Comb.Pond
                    e = chge.P1 * Comb.Pond
                Case 5

                    d = chge.P1 * Comb.Pond
                    a = chge.a + .a1

                Case 6

                    a = .a1
                    b = .Lx
                    c = .a2
                    d = chge.P1 * Comb.Pond
                    e = chge.P2 * Comb.Pond
                Case 7

                    a = .a1 + chge.a
                    b = chge.b
                    c = .Lcx - a - b
                    d = chge.P1 * Comb.Pond
                    e = chge.P2 * Comb.Pond

                    '---------------------------
                    '----- schémas à 2 tours
                    '---------------------------
                Case 8      ' Partie

                    ' Example: a1 0.1, Lx 5 and chge.a 1 give a first pass loading 0.1 to 1.1 and
                    ' a second pass loading 4.1 to 5.1.
                    If Tour = 1 Then
                        a = .a1
                    Else
                        a = .Lx + .a1 - chge.a
                    End If

                    b = chge.a
                    c = .Lcx - a - b
                    d = chge.P1 * Comb.Pond
                    e = chge.P1 * Comb.Pond
                Case 9      ' Prépartie conçue comme 2 trap

                    If Tour = 1 Then
                        a = .a1
                        b = chge.a
                        d = chge.P1 * Comb.Pond
                        e = chge.P1 * Comb.Pond
                    Else
                        a = .Lx + .a1 - chge.b
                        b = chge.b
                        d = chge.P2 * Comb.Pond
                        e = chge.P2 * Comb.Pond
                    End If
                    c = .Lcx - a - b

                Case 10     ' console à gauche avec une charge répartie

                    If Tour = 1 Then
                        a = .a1
                        b = chge.a
                        d = chge.P1 * Comb.Pond
                        e = chge.P1 * Comb.Pond
                    Else
                        a = .a1 + chge.a
                        b = .Lx - chge.a

                        d = chge.P2 * Comb.Pond
                        e = chge.P2 * Comb.Pond
                    End If
                    c = .Lcx - a - b

                Case 11

                    Select Case Tour
                        Case 1
                            a = .a1
                            b = chge.a
                            d = chge.P2 * Comb.Pond
                            e = chge.P2 * Comb.Pond
                        Case 2
                            a = .a1 + chge.a
                            b = chge.b
                            d = chge.P1 * Comb.Pond
                            e = chge.P1 * Comb.Pond
                        Case 3
                            a = .a1 + chge.a + chge.b
                            b = chge.a
                            d = chge.P2 * Comb.Pond
                            e = chge.P2 * Comb.Pond
                    End Select

                    c = .Lcx - a - b

                Case 12     ' Partie coté droit

                    If Tour = 1 Then
                        a = .a1
                        b = chge.a
                        d = 0.0
                        e = chge.P1 * Comb.Pond
                    Else
                        a = .a1 + chge.a
                        b = .Lx - chge.a
                        d = chge.P1 * Comb.Pond
                        e = 0.0
                    End If
                    c = .Lcx - a - b

                Case 13     ' Partie coté gauche

                    If Tour = 1 Then
                        a = .a1 : b = chge.a : e = 0.0
                        d = chge.P1 * Comb.Pond
                    Else
                        a = .a1 + chge.a : b = .Lx - chge.a
                        e = chge.P1 * Comb.Pond : d = 0.0
                    End If
                    c = .Lcx - a - b

                Case 14     ' Prépartie à gauche conçue comme 2 trap

                    If Tour = 1 Then
                        a = .a1 + chge.a
                        b = chge.b : d = 0.0
                        e = chge.P1 * Comb.Pond
                    Else
                        a = .a1 + chge.a + chge.b
                        b = chge.c
                        d = chge.P1 * Comb.Pond
                        e = 0.0
                    End If
                    c = .Lcx - a - b

                Case 15     ' Prépartie à droite conçue comme 2 trap

                    If Tour = 1 Then
                        a = .a1
                        b = chge.a
                        d = chge.P1 * Comb.Pond
                        e = 0.0
                    Else
                        a = .a1 + (.Lx - chge.b)
                        b = chge.b
                        d = 0.0
                        e = chge.P2 * Comb.Pond
                    End If

                    c = .Lcx - a - b

                Case 16     ' Prépartie au milieu conçue comme 3 trap

                    Select Case Tour
                        Case 1
                            a = .a1 + chge.a
                            b = chge.b
                            d = 0.0
                            e = chge.P1 * Comb.Pond
                        Case 2
                            a = .a1 + chge.a + chge.b
                            b = chge.c
                            d = chge.P1 * Comb.Pond
                            e = chge.P2 * Comb.Pond
                        Case 3
                            a = .a1 + chge.a + chge.b + chge.c
                            b = chge.d
                            d = chge.P2 * Comb.Pond
                            e = 0.0
                    End Select

                    c = .Lcx - a - b

                ' Four adjacent strips of width chge.a, with the load alternately rising and
                ' falling.
                Case 17

                    Select Case Tour
                        Case 1
                            a = .a1
                            b = chge.a
                            d = 0.0
                            e = chge.P1 * Comb.Pond
                        Case 2
                            a = .a1 + chge.a
                            b = chge.a
                            d = chge.P1 * Comb.Pond
                            e = 0.0
                        Case 3
                            a = .a1 + 2 * chge.a
                            b = chge.a
                            d = 0.0
                            e = chge.P1 * Comb.Pond
                        Case 4
                            a = .a1 + 3 * chge.a
                            b = chge.a
                            d = chge.P1 * Comb.Pond
                            e = 0.0
                    End Select
                    c = .Lcx - a - b
            End Select
        End With


        ' ------------------------------------------------
        ' Calcul des moments et efforts tranchants
        ' ------------------------------------------------

        Select Case chge.schem
            Case 1 To 4, 6 To 17    ' charges réparties
                ' A first span with LappG below 0.05, or a last span with LappD below 0.05, is a
                ' cantilever.
                If General.PlanCont(0).LappG < 0.05 And General.PlanCont.IndexOf(Dalle) = 0 Then
                    Call ConsolG_Prépartie(0, a, b, d, e, Mx, Vx, EIrotx, EIfx)
                ElseIf General.PlanCont(General.PlanCont.Count - 1).LappD < 0.05 And General.PlanCont.IndexOf(Dalle) = General.PlanCont.Count - 1 Then
                    Call ConsolD_Prépartie(General.PlanCont.Count - 1, a, b, d, e, Mx, Vx, EIrotx, EIfx)
                Else
                    'Efforts
                    Call Calcul_trapézoidal_partiel(a, b, c, d, e, Mx, Vx, EIrotx, EIfx)
                End If

            Case 5
                If General.PlanCont(0).LappG < 0.05 And General.PlanCont.IndexOf(Dalle) = 0 Then
                    Call ConsolG_Pconcentré(0, a, d, Mx, Vx, EIrotx, EIfx)
                ElseIf General.PlanCont(General.PlanCont.Count - 1).LappD < 0.05 And General.PlanCont.IndexOf(Dalle) = General.PlanCont.Count - 1 Then
                    Call ConsolD_Pconcentré(General.PlanCont.Count - 1, a, d, Mx, Vx, EIrotx, EIfx)
                Else
                    Call Calcul_charge_concentré(a, d, Mx, Vx, EIrotx, EIfx)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Simply supported span of length Lcx with a point load PP1 at a from the left support.
    ''' Example: PP1 10, a 2 and Lcx 5 give Ic 6, a moment of 12 under the load and a shear of -4
    ''' beyond it.
    ''' </summary>
    Private Sub Calcul_charge_concentré(ByVal a As Double, ByVal PP1 As Double, ByRef Mx() As Double, ByRef Vx() As Double, ByRef EIrotx() As Double, ByRef EIfx() As Double)
        'Efforts
        Dim Ic, x1 As Double
        Dim Cx, Cx2, i, Long_max As Integer

        With Dalle

            Long_max = Math.Truncate(.Lcx * 100)
            ReDim Mx(Long_max)
            ReDim Vx(Long_max)
            ReDim EIrotx(Long_max)
            ReDim EIfx(Long_max)

            'Calcul de la réaction d'appui
            Ic = PP1 * (1 - a / .Lcx)

            ' Calcul de la travée
            Cx = a * 100
            ' calcul de 0 => a
            For i = 0 To Cx
                x1 = i / 100
                Mx(i) = PP1 * x1 * (1 - a / .Lcx)
                Vx(i) = Ic
                EIrotx(i) = PP1 / 6 * (1 - a / .Lcx) * (3 * x1 ^ 2 - 2 * a * .Lcx + a ^ 2)
                EIfx(i) = PP1 * x1 / 6 * (1 - a / .Lcx) * (x1 ^ 2 - 2 * a * .Lcx + a ^ 2)
            Next i

            ' calcul de a => L
            Cx2 = Math.Truncate(.Lcx * 100)
            ' Section Cx is written by both loops and the second wins, so it holds the shear just
            ' right of the load. Cx came from assigning a*100 to an Integer, which rounds instead
            ' of truncating: 1.237 gives 124 where Math.Truncate gives 123.
            For i = Cx To Cx2
                x1 = i / 100
                Mx(i) = PP1 * a * (1 - x1 / .Lcx)
                Vx(i) = -PP1 * a / .Lcx
                EIrotx(i) = PP1 * (a / (6 * .Lcx)) * (6 * .Lcx * x1 - 3 * x1 ^ 2 - 2 * .Lcx ^ 2 - a ^ 2)
                EIfx(i) = PP1 * a / 6 * (1 - x1 / .Lcx) * (a ^ 2 - 2 * x1 * .Lcx + x1 ^ 2)
            Next i
        End With


    End Sub

    ''' <summary>
    ''' Simply supported span with a linear load from PP1 at x = a to PP2 at x = a + bb, and length
    ''' c beyond it. Cttei is the left reaction and IIc the shear right of the load (left reaction
    ''' minus total load). Example: uniform 10, a 1, bb 2, c 2, Lcx 5 give Cttei 12 and IIc -8.
    ''' </summary>
    Private Sub Calcul_trapézoidal_partiel(ByVal a As Double, ByVal bb As Double, ByVal c As Double, ByVal PP1 As Double, ByVal PP2 As Double, ByRef Mx() As Double, ByRef Vx() As Double, ByRef EIrotx() As Double, ByRef EIfx() As Double)
        'Efforts
        Dim x1, Ic, IIc, Cttei, Cste As Double
        Dim Cx, i, long_max As Integer

        With Dalle
            long_max = Math.Truncate(.Lcx * 100)
            ReDim Mx(long_max)
            ReDim Vx(long_max)
            ReDim EIrotx(long_max)
            ReDim EIfx(long_max)

            'Calcul de la réaction d'appui
            Cttei = bb / (6 * .Lcx) * (PP1 * (2 * bb + 3 * c) + PP2 * (bb + 3 * c))

            IIc = Cttei - (PP1 + PP2) * bb / 2
            ' Ic is the value of EIrotx at x = 0. EIfx vanishes at 0 and at Lcx by the form of the
            ' first and last expressions, and Cste carries the solution past x = a + bb.
            Ic = bb ^ 3 / (120 * .Lcx) * (PP1 * (4 * bb + 15 * c) + PP2 * (bb + 5 * c)) + _
                  IIc * c ^ 3 / (3 * .Lcx) - Cttei / (6 * .Lcx) * (a + bb) ^ 2 * (.Lcx + 2 * c)

            ' Constante d'intégration de la double intégration
            Cste = -(3 * PP1 + PP2) * bb ^ 3 / 24 + Cttei * (a + bb) ^ 2 / 2 + Ic

            ' Calcul de la travée
            ' calcul de 0 => a
            Cx = Math.Truncate(a * 100)

            For i = 0 To Cx
                x1 = i / 100
                Mx(i) = Cttei * x1
                Vx(i) = Cttei
                EIrotx(i) = Cttei * x1 ^ 2 / 2 + Ic
                EIfx(i) = Cttei * x1 ^ 3 / 6 + Ic * x1
            Next i

            ' calcul de a => (a + b)
            Dim Cx2 As Integer
            Cx2 = Math.Truncate((a + bb) * 100)
            ' Sections Cx and Cx2 are each written by two loops, and the later loop wins.
            For i = Cx To Cx2
                x1 = i / 100
                Mx(i) = -PP1 * (x1 - a) ^ 2 / 2 - (PP2 - PP1) * (x1 - a) ^ 3 / (6 * bb) + Cttei * x1
                Vx(i) = -PP1 * (x1 - a) - (PP2 - PP1) * (x1 - a) ^ 2 / (2 * bb) + Cttei
                EIrotx(i) = -PP1 * (x1 - a) ^ 3 / 6 - (PP2 - PP1) * (x1 - a) ^ 4 / (24 * bb) + Cttei * x1 ^ 2 / 2 + Ic
                EIfx(i) = -PP1 * (x1 - a) ^ 4 / 24 - (PP2 - PP1) * (x1 - a) ^ 5 / (120 * bb) + Cttei * x1 ^ 3 / 6 + Ic * x1
            Next i

            ' calcul de (a + b) => L
            Cx = Math.Truncate(.Lcx * 100)
            For i = Cx2 To Cx
                x1 = i / 100
                Vx(i) = IIc
                Mx(i) = IIc * (x1 - .Lcx)
                EIrotx(i) = IIc * (x1 - .Lcx) ^ 2 / 2 + Cste - IIc * c ^ 2 / 2
                EIfx(i) = IIc * (x1 - .Lcx) ^ 3 / 6 + (Cste - IIc * c ^ 2 / 2) * (x1 - .Lcx)
            Next i
        End With

    End Sub

    ''' <summary>
    ''' Cantilever clamped at x = Lcx, free at x = 0, with a point load PP1 at a; i2 is the 0-based
    ''' span index. Moment and shear are zero between the free end and the load, and EIrotx and EIfx
    ''' vanish at the clamp. Example: PP1 10, a 1.5 and Lcx 4 give -25 at the clamp.
    ''' </summary>
    Private Sub ConsolG_Pconcentré(ByVal i2 As Integer, ByVal a As Double, ByVal PP1 As Double, ByRef Mx() As Double, ByRef Vx() As Double, ByRef EIrotx() As Double, ByRef EIfx() As Double)

        'Efforts
        Dim x1 As Double
        Dim Long_max, Cx, i As Integer


        Long_max = Math.Truncate(General.PlanCont(i2).Lcx * 100)
        ' Calcul de la travée
        ReDim Mx(Long_max)
        ReDim Vx(Long_max)
        ReDim EIrotx(Long_max)
        ReDim EIfx(Long_max)


        ' calcul de 0 => a
        Cx = a * 100
        For i = 0 To Cx
            x1 = i / 100
            Mx(i) = 0
            Vx(i) = 0
            EIrotx(i) = PP1 * (General.PlanCont(i2).Lcx - a) ^ 2 / 2
            EIfx(i) = PP1 * (General.PlanCont(i2).Lcx - a) ^ 3 / 6 - PP1 * (General.PlanCont(i2).Lcx - a) ^ 2 * (General.PlanCont(i2).Lcx - x1) / 2
        Next i

        ' calcul de a => L
        Dim Cx2 As Integer
        Cx2 = Math.Truncate(General.PlanCont(i2).Lcx * 100)
        For i = Cx To Cx2
            x1 = i / 100
            Mx(i) = -PP1 * (x1 - a)
            Vx(i) = -PP1
            EIrotx(i) = -PP1 * (General.PlanCont(i2).Lcx - x1) ^ 2 / 2 + PP1 * (General.PlanCont(i2).Lcx - a) * (General.PlanCont(i2).Lcx - x1)
            EIfx(i) = PP1 * (General.PlanCont(i2).Lcx - x1) ^ 3 / 6 - PP1 * (General.PlanCont(i2).Lcx - a) * (General.PlanCont(i2).Lcx - x1) ^ 2 / 2
        Next i


    End Sub

    ''' <summary>
    ''' Cantilever clamped at x = 0 with moment PP1·(x1 - a), e.g. -15 at the clamp for PP1 10 and a
    ''' 1.5, and zero beyond the load.
    ''' </summary>
    Private Sub ConsolD_Pconcentré(ByVal i2 As Integer, ByVal a As Double, ByVal PP1 As Double, ByRef Mx() As Double, ByRef Vx() As Double, ByRef EIrotx() As Double, ByRef EIfx() As Double)

        'Efforts
        Dim x1 As Double
        Dim Long_max, Cx, i As Integer


        Long_max = Math.Truncate(General.PlanCont(i2).Lcx * 100)
        ' Calcul de la travée
        ReDim Mx(Long_max)
        ReDim Vx(Long_max)
        ReDim EIrotx(Long_max)
        ReDim EIfx(Long_max)


        ' calcul de 0 => a
        Cx = a * 100
        For i = 0 To Cx
            x1 = i / 100
            Mx(i) = PP1 * (x1 - a)
            Vx(i) = PP1
            EIrotx(i) = PP1 * x1 ^ 2 / 2 - PP1 * a * x1
            EIfx(i) = PP1 * x1 ^ 3 / 6 - PP1 * a * x1 ^ 2 / 2
        Next i

        ' calcul de a => L
        Dim Cx2 As Integer
        Cx2 = Math.Truncate(General.PlanCont(i2).Lcx * 100)
        For i = Cx To Cx2
            x1 = i / 100
            Mx(i) = 0
            Vx(i) = 0
            EIrotx(i) = -PP1 * a ^ 2 / 2
            EIfx(i) = PP1 * a ^ 3 / 6 - PP1 * (a ^ 2) * x1 / 2
        Next i


    End Sub

    ''' <summary>
    ''' Left cantilever with a linear load, solved through the mirrored formulas of
    ''' ConsolD_Prépartie.
    ''' </summary>
    Private Sub ConsolG_Prépartie(ByVal i2 As Integer, ByVal a As Double, ByVal bb As Double, ByVal PP1 As Double, ByVal PP2 As Double, ByRef Mx() As Double, ByRef Vx() As Double, ByRef EIrotx() As Double, ByRef EIfx() As Double)
        'Efforts
        Dim Ic, Ib, cc, IIc, AA1, BB1, Cc2, x1, Cste1, Cste2 As Double
        Dim LX, CX1, CX2, i As Integer


        LX = Math.Truncate(General.PlanCont(i2).Lcx * 100)
        ' Calcul de la travée
        ReDim Mx(LX)
        ReDim Vx(LX)
        ReDim EIrotx(LX)
        ReDim EIfx(LX)


        'Calcul de la réaction d'appui
        AA1 = PP1 - PP2

        '------------------- Passage à la méthode des 2 trapèzes
        cc = a
        ' The load is mirrored so that it can be solved as a cantilever clamped on the left, and a
        ' becomes the distance from the right end. Example: Lcx 4, a 0.5 and bb 2 give a = 1.5,
        ' while cc keeps the original 0.5 for the section ranges.
        a = General.PlanCont(i2).Lcx - a - bb

        ' x1 is used as scratch for the swap. AA1 was taken before the swap, so it equals the new
        ' PP2 minus the new PP1, the same convention as ConsolD_Prépartie.
        x1 = PP2 : PP2 = PP1 : PP1 = x1
        '-------------------

        BB1 = -PP1 * bb * (a + bb / 2) - AA1 * (bb / 2) * (a + 2 * bb / 3)
        IIc = PP1 * bb + AA1 * bb / 2
        Cc2 = -(PP1 / 2 + AA1 / 3) * bb ^ 2

        'Constantes d'intégration
        Ib = (PP1 * bb + AA1 * bb / 2) * a ^ 2 / 2 + BB1 * a
        Ic = (PP1 * bb + AA1 * bb / 2) * a ^ 3 / 6 + BB1 * a ^ 2 / 2

        ' constantes d'intégration après la descente de charge d'élasticité
        Cste1 = -PP1 * bb ^ 3 / 6 - AA1 * bb ^ 3 / 24 + IIc * bb ^ 2 / 2 + Cc2 * bb + Ib
        Cste2 = -PP1 * bb ^ 4 / 24 - AA1 * bb ^ 4 / 120 + IIc * bb ^ 3 / 6 + Cc2 * bb ^ 2 / 2 + Ib * bb + Ic

        ' calcul de la partie 1 
        CX1 = cc * 100
        For i = 0 To CX1
            ' Each section is evaluated at its mirror position Lcx - x.
            x1 = i / 100
            '----ancienne
            x1 = General.PlanCont(i2).Lcx - x1

            '----nouvelle
            Vx(i) = 0
            Mx(i) = 0
            EIrotx(i) = -Cste1
            EIfx(i) = Cste1 * (x1 - a - bb) + Cste2
        Next i

        ' calcul de la partie 2
        CX2 = (cc + bb) * 100
        For i = CX1 To CX2

            x1 = i / 100
            '----ancienne
            x1 = General.PlanCont(i2).Lcx - x1

            '----nouvelle
            Vx(i) = IIc - PP1 * (x1 - a) - AA1 * (x1 - a) ^ 2 / (2 * bb)
            ' Shear and rotation change sign under the mirror x -> Lcx - x and are negated, while
            ' moment and deflection keep their sign.
            Vx(i) = -Vx(i)
            Mx(i) = -PP1 * (x1 - a) ^ 2 / 2 - AA1 * (x1 - a) ^ 3 / (6 * bb) + IIc * (x1 - a) + Cc2
            EIrotx(i) = -PP1 * ((x1 - a) ^ 3 / 6) - AA1 * (x1 - a) ^ 4 / (24 * bb) + IIc * (x1 - a) ^ 2 / 2 + Cc2 * (x1 - a) + Ib
            EIrotx(i) = -EIrotx(i)
            EIfx(i) = -PP1 * ((x1 - a) ^ 4 / 24) - AA1 * (x1 - a) ^ 5 / (120 * bb) + IIc * (x1 - a) ^ 3 / 6 + Cc2 * (x1 - a) ^ 2 / 2 + Ib * (x1 - a) + Ic
        Next i

        ' calcul de la partie 3
        LX = Math.Truncate(General.PlanCont(i2).Lcx * 100)
        For i = CX2 To LX
            x1 = i / 100
            '----ancienne
            x1 = General.PlanCont(i2).Lcx - x1

            '----nouvelle
            Vx(i) = -IIc
            Mx(i) = IIc * x1 + BB1
            EIrotx(i) = -(IIc * x1 ^ 2 / 2 + BB1 * x1)
            EIfx(i) = IIc * x1 ^ 3 / 6 + BB1 * x1 ^ 2 / 2
        Next i


    End Sub

    ''' <summary>
    ''' Cantilever clamped at x = 0 with a linear load from PP1 to PP2 over bb, starting at a. BB1
    ''' is the clamp moment and IIc the total load, which is also the shear at the clamp. Example:
    ''' uniform 10 over bb 2 from a 1 gives BB1 -40 and IIc 20.
    ''' </summary>
    Private Sub ConsolD_Prépartie(ByVal i2 As Integer, ByVal a As Double, ByVal bb As Double, ByVal PP1 As Double, ByVal PP2 As Double, ByRef Mx() As Double, ByRef Vx() As Double, ByRef EIrotx() As Double, ByRef EIfx() As Double)
        'Efforts
        Dim Ic, Ib, IIc, AA1, BB1, Cc2, x1, Cste1, Cste2 As Double
        Dim LX, CX1, CX2, i As Integer


        LX = Math.Truncate(General.PlanCont(i2).Lcx * 100)
        ' Calcul de la travée
        ReDim Mx(LX)
        ReDim Vx(LX)
        ReDim EIrotx(LX)
        ReDim EIfx(LX)


        'Calcul de la réaction d'appui
        AA1 = PP2 - PP1
        BB1 = -PP1 * bb * (a + bb / 2) - AA1 * (bb / 2) * (a + 2 * bb / 3)
        IIc = PP1 * bb + AA1 * bb / 2
        Cc2 = -(PP1 / 2 + AA1 / 3) * bb ^ 2

        'Constantes d'intégration
        Ib = (PP1 * bb + AA1 * bb / 2) * a ^ 2 / 2 + BB1 * a
        ' Ic and Ib are EIfx and EIrotx at x = a from part 1, so part 2 continues from them.
        Ic = (PP1 * bb + AA1 * bb / 2) * a ^ 3 / 6 + BB1 * a ^ 2 / 2

        ' constantes d'intégration après la descente de charge d'élasticité
        Cste1 = -PP1 * bb ^ 3 / 6 - AA1 * bb ^ 3 / 24 + IIc * bb ^ 2 / 2 + Cc2 * bb + Ib
        Cste2 = -PP1 * bb ^ 4 / 24 - AA1 * bb ^ 4 / 120 + IIc * bb ^ 3 / 6 + Cc2 * bb ^ 2 / 2 + Ib * bb + Ic

        ' calcul de la partie 1 
        CX1 = a * 100
        For i = 0 To CX1
            x1 = i / 100
            Vx(i) = IIc
            Mx(i) = IIc * x1 + BB1
            EIrotx(i) = IIc * x1 ^ 2 / 2 + BB1 * x1
            EIfx(i) = IIc * x1 ^ 3 / 6 + BB1 * x1 ^ 2 / 2
        Next i

        ' calcul de la partie 2
        CX2 = (a + bb) * 100
        For i = CX1 To CX2
            x1 = i / 100
            Vx(i) = IIc - PP1 * (x1 - a) - AA1 * (x1 - a) ^ 2 / (2 * bb)
            Mx(i) = -PP1 * (x1 - a) ^ 2 / 2 - AA1 * (x1 - a) ^ 3 / (6 * bb) + IIc * (x1 - a) + Cc2
            EIrotx(i) = -PP1 * ((x1 - a) ^ 3 / 6) - AA1 * (x1 - a) ^ 4 / (24 * bb) + IIc * (x1 - a) ^ 2 / 2 + Cc2 * (x1 - a) + Ib
            EIfx(i) = -PP1 * ((x1 - a) ^ 4 / 24) - AA1 * (x1 - a) ^ 5 / (120 * bb) + IIc * (x1 - a) ^ 3 / 6 + Cc2 * (x1 - a) ^ 2 / 2 + Ib * (x1 - a) + Ic
        Next i

        ' calcul de la partie 3
        LX = Math.Truncate(General.PlanCont(i2).Lcx * 100)
        For i = CX2 To LX
            x1 = i / 100
            ' Past the load the moment is zero, so the rotation stays at Cste1 and the deflection
            ' changes linearly from Cste2.
            Vx(i) = 0
            Mx(i) = 0
            EIrotx(i) = Cste1
            EIfx(i) = Cste1 * (x1 - a - bb) + Cste2
        Next i


    End Sub


    ''' <summary>
    ''' Adds one load's contribution to the combination arrays; i2 is 1-based and reads span i2 - 1.
    ''' The loop runs to that span's own length, so the per-load arrays need at least that many
    ''' sections.
    ''' </summary>
    Private Sub Assemblage(ByVal i1 As Integer, ByVal i2 As Integer, ByVal Mx() As Double, ByVal Vx() As Double, ByVal EIrotx() As Double, ByVal EIfx() As Double, ByRef Miso(,,) As Double, ByRef V(,,) As Double, ByRef EIrot(,,) As Double, ByRef EIf(,,) As Double)
        Dim Lmax, j As Integer

        Lmax = Math.Truncate(General.PlanCont(i2 - 1).Lcx * 100)

        For j = 0 To Lmax
            Miso(i1, i2, j) += Mx(j)
            V(i1, i2, j) += Vx(j)
            EIrot(i1, i2, j) += EIrotx(j)
            EIf(i1, i2, j) += EIfx(j)
        Next j

    End Sub

    ''' <summary>
    ''' Builds the three-moment equations for one combination, with one unknown moment per support
    ''' and the end supports fixed by the first and last rows. No modulus appears because both the
    ''' lengths and the rotations are divided by Inert only.
    ''' </summary>
    Private Sub Moment_sur_appuis(ByVal i1 As Integer, ByVal Miso(,,) As Double, ByVal EIrot(,,) As Double, ByVal nbapp As Integer, ByRef Mapp(,) As Double, ByRef verif As Boolean)
        ' =================================================================================
        ' Calcul de la valeur des moments nécessitant de dénivelés sur appuis
        ' =================================================================================
        ' Entrées :
        '   -> i1    : num de la combinaison
        '   -> Miso(i1,i2,i3): Tableau des moments isostatiques par combinaison/travée/espacement de 1 cm
        '   -> EIrot(i1,i2,i3): Tableau des rotations par combinaison/travée/espacement de 1 cm
        ' Sorties
        '   -> Mapp Tableau des moment sur appuis

        Dim i, i2, j, i4 As Integer
        Dim Nbtrav As Integer = General.PlanCont.Count
        Dim ia As Integer
        ' Arrays run from 1 to nbapp; index 0 is unused.
        Dim AKG(nbapp, nbapp) As Double
        Dim f(nbapp) As Double
        Dim θg(Nbtrav), θd(Nbtrav) As Double

        ' ================== Calcul des conditions aux limites de rotations en zone d'appui

        For i2 = 1 To Nbtrav - 1
            ' θg(i2) is the isostatic rotation at the right end of span i2 and θd(i2) the one at
            ' its left end, each divided by that span's Inert.
            i4 = Math.Truncate(General.PlanCont(i2 - 1).Lcx * 100)
            θg(i2) = EIrot(i1, i2, i4) / General.PlanCont(i2 - 1).Inert
        Next i2

        For i2 = 2 To Nbtrav
            θd(i2) = EIrot(i1, i2, 0) / General.PlanCont(i2 - 1).Inert
        Next i2

        ' ================== Initialisation de A
        For i = 1 To nbapp
            For j = 1 To nbapp
                AKG(i, j) = 0
            Next j
        Next i

        AKG(1, 1) = 1

        ' Calcul de la matrice
        ' -----------------------

        If General.PlanCont(0).LappG > 0.05 Then        '  si c'est une avancée, le moment est toujours nul
            ' The first row is the identity, so support 1 keeps the moment set here. It is zero
            ' when LappG exceeds 0.05, otherwise the isostatic moment at the right end of span 1.
            Mapp(i1, 1) = 0
            ia = 0
        Else
            i4 = Math.Truncate(General.PlanCont(0).Lcx * 100)
            Mapp(i1, 1) = Miso(i1, 1, i4)
            ia = 1
        End If
        f(1) = Mapp(i1, 1)

        ' Matrice pour les appuis intermédiaires
        '
        For i = 2 To nbapp - 1
            AKG(i, i) = 2 * (General.PlanCont(i + ia - 2).Lcx / General.PlanCont(i + ia - 2).Inert + General.PlanCont(i + ia - 1).Lcx / General.PlanCont(i + ia - 1).Inert)
            AKG(i, i - 1) = General.PlanCont(i + ia - 2).Lcx / General.PlanCont(i + ia - 2).Inert
            AKG(i, i + 1) = General.PlanCont(i + ia - 1).Lcx / General.PlanCont(i + ia - 1).Inert
            f(i) = 6 * (θd(i + ia) - θg(i + ia - 1))
        Next i

        ' The last support works the same way, except that its zero moment needs LappD above 0.01.
        ' Otherwise the moment at the start of the last span is imposed.
        If General.PlanCont(Nbtrav - 1).LappD > 0.01 Then
            Mapp(i1, nbapp) = 0
        Else
            Mapp(i1, nbapp) = Miso(i1, Nbtrav, 0)
        End If
        AKG(nbapp, nbapp) = 1
        f(nbapp) = Mapp(i1, nbapp)

        ' ===============================================
        ' Résolution du système par la méthode de GAUSS
        ' ===============================================
        Call Gauss_Pivot_Max(nbapp, i1, nbapp, AKG, f, Mapp, verif)

        Erase AKG, f, θg, θd

    End Sub

    ''' <summary>
    ''' Adds the support moments to the isostatic state of each inner span. M gets a linear
    ''' interpolation between the two supports, V their difference over Lcx, and EIf the deflection
    ''' they cause. Spans 1 and Count keep their isostatic M when LappG or LappD is at most 0.05.
    ''' </summary>
    Private Sub Eléments_de_réduction(ByVal i1 As Integer, ByVal Miso(,,) As Double, ByVal Mapp(,) As Double, ByVal nbapp As Integer, ByVal i_combMax As Integer, ByVal i_Combmin As Integer, ByRef M(,,) As Double, ByRef V(,,) As Double, ByRef EIf(,,) As Double)
        ' =================================================================================
        ' Calcul de la valeur des éléments de réduction
        ' =================================================================================
        ' Entrées :
        '   -> i1    : num de la combinaison
        '   -> Miso(i1,i2,i3): Tableau des moments isostatiques par combinaison/travée/espacement de 1 cm
        ' Sorties
        '   -> M Tableau des moments réduits par combinaison/travée/espacement de 1 cm

        Dim D1 As Integer = 0
        Dim D2 As Integer = 1
        Dim D3 As Integer = General.PlanCont.Count
        Dim i2, i3, AA As Integer
        Dim ajout As Integer = 0
        Dim coefMax, coefMin, ifoisiso, x1 As Double

        ' ajout = 1 shifts the support numbering so that span 2 uses supports 1 and 2. With ajout
        ' = 0, span 1 uses supports 1 and 2.
        If General.PlanCont(0).LappG <= 0.05 Then        '  si c'est une avancée, le moment est toujours nul

            D1 = 1
            ' calcul de M 
            For i3 = 0 To Math.Truncate(General.PlanCont(D1 - 1).Lcx * 100)
                M(i1, D1, i3) = Miso(i1, D1, i3)
                V(i1, D1, i3) = V(i1, D1, i3)
            Next i3
            D2 = 2      ' incrémentation du début des calculs
            ajout = 1
        End If

        If General.PlanCont(D3 - 1).LappD <= 0.05 Then        '  si c'est une avancée, le moment est toujours nul

            D1 = D3
            ' calcul de M 
            For i3 = 0 To Math.Truncate(General.PlanCont(D1 - 1).Lcx * 100)
                M(i1, D1, i3) = Miso(i1, D1, i3)
                V(i1, D1, i3) = V(i1, D1, i3)
            Next i3
            D3 = D3 - 1
        End If

        ' Calcul du coefficient de redistribution
        '=========================================
        ifoisiso = 1.0

        ' Any δ from 0.9999999 up leaves the moments unscaled.
        If General.Aff.δ < 0.9999999 Then        ' redistribution
            ' Combinations 1..ELU are scaled by δ. Later ones are scaled only when Reco_Fr is set,
            ' and then only those after the last ELU_EQ index, or after ELU when there is no
            ' equilibrium combination.
            If i1 <= General.Aff.ELU Then
                ifoisiso = General.Aff.δ

                ' Vérification du coefficient de distribution

                If i1 = i_combMax Then                   'pour vérification Béton armé
                    ' The redistribution check runs only for the ELU combination with the largest
                    ' |Mapp| at support 2.
                    Call Verification_Delta(1, i1, Mapp, nbapp)
                Else
                End If

            Else        '==> pour les ELU -- ELS
                If General.Aff.Reco_Fr = True Then

                    If General.Aff.ELU_EQ < 1 Then        '-- cas ou seulement les ELS fréquents se produisent (pas d'ELU EQ
                        If i1 > General.Aff.ELU Then
                            ifoisiso = General.Aff.δ
                        End If

                    Else                                  '-- cas des ELU et des ELS frequents
                        If i1 > General.Aff.ELU_EQ Then
                            ifoisiso = General.Aff.δ
                        End If

                    End If

                End If

            End If
        End If

        ' calcul de M hyperstatique 
        For i2 = D2 To D3

            ' The support next to a first span with LappG at most 0.05 keeps its full moment
            ' (coefficient 1), because Moment_sur_appuis imposed that moment from the span's own
            ' statics. The same holds for the inner support of the last span.
            If i2 = 2 And General.PlanCont(0).LappG <= 0.05 Then
                coefMax = 1
            Else
                coefMax = ifoisiso
            End If

            If i2 = General.PlanCont.Count - 1 And General.PlanCont(General.PlanCont.Count - 1).LappD <= 0.05 Then
                coefMin = 1
            Else
                coefMin = ifoisiso
            End If


            With General.PlanCont(i2 - 1)
                AA = Math.Truncate(.Lcx * 100)
                For i3 = 0 To AA
                    ' Example: Mapp -20 at the left support and -30 at the right, coefficients 1,
                    ' Lcx 5 (AA 500). At i3 = 250 M is Miso - 25, and V is shifted by (-30 + 20) /
                    ' 5 = -2 along the whole span.
                    M(i1, i2, i3) = Miso(i1, i2, i3) + coefMin * Mapp(i1, i2 - ajout + 1) * (i3 / AA) + coefMax * (1 - i3 / AA) * Mapp(i1, i2 - ajout)
                    V(i1, i2, i3) += (coefMin * Mapp(i1, i2 - ajout + 1) - coefMax * Mapp(i1, i2 - ajout)) / .Lcx
                    x1 = i3 / 100
                    ' These are the simply supported deflections under end moments. Both vanish at
                    ' x1 = 0 and x1 = Lcx, so the support conditions are kept.
                    EIf(i1, i2, i3) = EIf(i1, i2, i3) - coefMax * Mapp(i1, i2 - ajout) * (x1 * (.Lcx - x1) * (2 * .Lcx - x1)) / (6 * .Lcx) _
                                               - coefMin * Mapp(i1, i2 - ajout + 1) * _
                                                (x1 * (.Lcx - x1) * (.Lcx + x1)) / (6 * .Lcx)
                Next i3
            End With
        Next i2

    End Sub

    ''' <summary>
    ''' Checks the redistribution ratio at each inner support and adds a warning to Aff.msg_Avertiss
    ''' instead of stopping. ELU_ELS 1 takes the persistent partial factors and 2 the accidental
    ''' ones.
    ''' </summary>
    Private Sub Verification_Delta(ByVal ELU_ELS As Integer, ByVal i1 As Integer, ByVal Mapp(,) As Double, ByVal Nbapp As Integer)
        ' =================================================================================
        ' Vérification du coefficient de redistribution (Art 5.5 EC2-1-1)
        ' =================================================================================
        Dim i, j As Integer
        ' Entrées :
        '   -> i1    : num de la combinaison
        '   -> Mapp(Ncomb, nbapp)   : slon i1 et le n° d'appui
        Dim b, d, fcd, fsyd, γc, γs, xud, δ2, zc, z, Msd As Double

        Select Case ELU_ELS
            Case 1 : γc = General.bet.γcd   ' situation durable
                     γs = General.aci.γsd   '   "          "
            Case 2 : γc = General.bet.γca   ' situation accidentelle
                     γs = General.aci.γsa   '   "          "
        End Select

        '-----------
        'Calcul de xu
        If General.bet.fck > 50 Then
            ' b and d are 1 and 0.8 up to fck 50; fck 60 gives 0.95 and 0.775.
            b = 1 - (General.bet.fck - 50) / 200
            d = 0.8 - (General.bet.fck - 50) / 400
            z = 2.6 + 35 * ((90 - General.bet.fck) / 100) ^ 4    ' εcu2 in ‰ (EN 1992-1-1 table 3.1), read by δ2 below
        Else
            b = 1
            d = 0.8
        End If
        fcd = b * General.bet.fck / γc

        ' Boucle sur tous les appuis
        j = 1
        ' j follows the supports, so support i uses the height of span PlanCont(j-1), starting
        ' with the first span for support 2.
        For i = 2 To Nbapp - 1
            If i = Nbapp And General.PlanCont(General.PlanCont.Count - 1).LappD <= 0.05 Then
            Else

                zc = General.PlanCont(j - 1).H * 0.9    ' distance fibre comprimé ==> armatures tendues

                Msd = General.Aff.δ * Mapp(i1, i)       ' moment sur l'app "i"
                ' From here b is reused as |Msd| / (zc² fcd) over a unit width. Example: b 0.1 and
                ' d 0.8 give xud = (1 - √0.8) / 0.8 ≈ 0.132.
                b = Math.Abs(Msd) / (1 * zc ^ 2 * fcd)
                xud = (1 - (1 - 2 * b) ^ 0.5) / d

                ' Vérification du coeff approrié de redistribution
                Select Case General.aci.classe
                    Case 1

                        If General.bet.fck > 50 Then
                            δ2 = 0.54 + 1.25 * (0.6 + 1.4 / z) * xud
                        Else
                            δ2 = 0.44 + 1.25 * xud
                        End If
                        ' The span's δ2 field takes the steel-class minimum: 0.8 for class 1, 0.7
                        ' for classes 2 and 3. The value computed just above goes to δ1 below, and
                        ' only when it raises δ1.
                        General.PlanCont(j - 1).δ2 = 0.8

                    Case 2, 3

                        If General.bet.fck > 50 Then
                            δ2 = 0.54 + 1.25 * (0.6 + 1.4 / z) * xud
                        Else
                            δ2 = 0.44 + 1.25 * xud
                        End If
                        General.PlanCont(j - 1).δ2 = 0.7

                End Select

                If ELU_ELS = 1 And δ2 > General.PlanCont(j - 1).δ1 Then
                    General.PlanCont(j - 1).δ1 = δ2
                End If

                ' The warning fires when Aff.δ is below either bound; e.g. δ 0.75 with class 1
                ' fails against 0.8.
                If Not (General.Aff.δ >= General.PlanCont(j - 1).δ2 And General.Aff.δ >= General.PlanCont(j - 1).δ1) Then
                    Dim message As String = "La valeur du coefficient de redistribution δ (= " & General.Aff.δ.ToString("#0.000") & _
                    ") ne satisfait pas les conditions de l'article 5.5 de l'EN1992-1-1:" & System.Environment.NewLine & _
                    "  -  δ1 = " & General.PlanCont(j - 1).δ1.ToString("#0.000") & "  eq 5.10" & _
                    System.Environment.NewLine & "  -  δ2 = " & General.PlanCont(j - 1).δ2.ToString("#0.000") & "  pour la classe acier correspondante"
                    General.Aff.msg_Avertiss.Add(message)
                End If
                j += 1
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Builds moment and shear envelopes for the four combination groups, with Ind1 the first index
    ''' and Ind2 the last; a group with Ind2 = 0 is skipped. Each section starts split by sign with
    ''' zero on the other side, so Mmax never holds values below 0 and Mmin never above 0.
    ''' </summary>
    Private Sub diagramme_enveloppe(ByVal Ind1() As Integer, ByVal Ind2() As Integer, ByVal M(,,) As Double, ByVal V(,,) As Double, ByRef Mmax(,,) As Double, ByRef Mmin(,,) As Double, ByRef IMmin(,) As Integer, ByVal LcMax As Integer)
        Dim i As Integer = 1                'Initialisation des brace de comabinaison
        Dim n As Integer                    'Déclaration des n° de combinaison (début de calcul trav et fin de calcul trav
        Dim k, j As Integer                 'Déclaration du n° de travée et de l'espacement
        Dim C As Integer                    'Déclaration de la combinaison
        Dim Mnc(0 To 3) As Integer
        Dim McnMin(0 To 3) As Integer
        Dim Mcnx(0 To 3) As Integer
        Dim UU(0 To 3) As Integer
        Dim IVU(0 To 3) As Integer
        Dim Vmax(4, General.PlanCont.Count, LcMax) As Double
        Dim Vmin(4, General.PlanCont.Count, LcMax) As Double
        ReDim IMmin(4, General.PlanCont.Count + 1)

        n = 1           'initialisation des combinaisons


        ' boucle sur les différents types d'effort (max en travées combinaison n°1, max en travées autres combin, min en través esc BA, max sur appuis, min sur.....)
        '->1°cas: Maxi en travée pour la combinaison n°1
        '->2°cas: Maxi en travée pour les autres combinaisons d'ELU
        '->3°cas: Mini en appuis pour les combinaisons des ELU fondamentales
        '->4°cas: Maxi en appuis pour les combinaisons des ELU fondamentales
        '=======================================================================================================================
        i = 1
        Do

            If Ind2(i) >= 1 Then        'si les combinaisons appartiennent au système de charge alors

                n = Ind1(i)            'on initialise le 1° n° de combinaison

                ' boucle sur les travées de la poutre
                '=======================================
                For j = 1 To General.PlanCont.Count
                    ' IMmin starts at 1 for each span. It takes a combination number C only when
                    ' C's moment at the span's last section is below the current minimum.
                    IMmin(i, j) = 1
                    'boucle sur l'espacement "k"
                    With General.PlanCont(j - 1)
                        For k = 0 To Math.Truncate(.Lcx * 100)
                            If M(n, j, k) > 0 Then              'si le moment M est postitif
                                Mmax(i, j, k) = M(n, j, k)
                                Mmin(i, j, k) = 0.0
                            Else
                                Mmax(i, j, k) = 0.0
                                Mmin(i, j, k) = M(n, j, k)
                            End If

                            If V(n, j, k) > 0 Then              'si l'effort tranchant est positif
                                Vmax(i, j, k) = V(n, j, k)
                                Vmin(i, j, k) = 0.0
                            Else
                                Vmax(i, j, k) = 0.0
                                Vmin(i, j, k) = V(n, j, k)
                            End If
                        Next k
                    End With
                Next j
            End If

            i = i + 1
        Loop Until i > 4

        ' Comparaison pour avoir l'enveloppe avec appuis
        '================================================
        If Not (Ind2(1) = 1 And Ind2(2) - Ind1(2) < 1 And Ind2(3) - Ind1(3) < 1 And Ind2(4) - Ind1(4) < 1) Then
            i = 1          'On initialise le type de calcul
            Do
                If Ind2(i) - Ind1(i) > 0 Then          'Si le premier incr de comb = n°ma ou n° min-1 = alors
                    For j = 1 To General.PlanCont.Count          'cherche du moment M maxi ou mini qui se cache entre
                        With General.PlanCont(j - 1)             'les bornes du premier incr de comb et ceux en appuis
                            For C = Ind1(i) + 1 To Ind2(i)
                                For k = 0 To Math.Truncate(.Lcx * 100)
                                    If M(C, j, k) > 0 Then                      'si on trouve un M maxi et qu'il est inf au M appus
                                        Mmax(i, j, k) = Math.Max(M(C, j, k), Mmax(i, j, k))
                                    Else
                                        ' This comes before the Math.Min update so that the
                                        ' comparison is against the previous minimum.
                                        If k = (Math.Truncate(.Lcx * 100)) Then                    'Si le M mini < M Travée
                                            IMmin(i, j) = IIf(M(C, j, k) < Mmin(i, j, k), C, IMmin(i, j))
                                        End If
                                        Mmin(i, j, k) = Math.Min(M(C, j, k), Mmin(i, j, k))  'si on trouve un M mini et qu'il est inf au M appus
                                    End If
                                    Vmax(i, j, k) = Math.Max(V(C, j, k), Vmax(i, j, k))        'Cherche la valeur Tmax
                                    Vmin(i, j, k) = Math.Min(V(C, j, k), Vmin(i, j, k))        'Cherche la valeur Tmin
                                Next k                                          '(même procédure que pour les M)
                            Next C
                        End With
                    Next j
                End If
                i = i + 1
            Loop Until i > 4

        End If


        ' stockage de l'enveloppe ELU et ELS dans les objets de type Plancher
        '=====================================================================
        For i = 1 To General.PlanCont.Count
            ' Only group 1's shear envelope is stored on the spans. Each list is cleared first so
            ' that a rerun rebuilds it from section 0.
            With General.PlanCont(i - 1)
                .VMaxELU.Clear()
                .VminELU.Clear()
                For k = 0 To Math.Truncate(.Lcx * 100)
                    .VMaxELU.Add(k, Vmax(1, i, k))
                    .VminELU.Add(k, Vmin(1, i, k))
                Next k
            End With
        Next i

        Erase Vmax, Vmin

    End Sub

    ''' <summary>
    ''' Solves Akg·X = F by Gaussian elimination with row pivoting and writes X(1..nbapp) into row
    ''' i1 of Mapp. Akg and F are copied first, so the caller's arrays stay usable. verif is only
    ''' ever set to False here, so the caller must start it at True. On a singular matrix row i1 of
    ''' Mapp is left as it was.
    ''' </summary>
    Private Sub Gauss_Pivot_Max(ByVal nbapp As Integer, ByVal i1 As Integer, ByVal n As Integer, ByVal Akg(,) As Double, ByVal F() As Double, ByRef Mapp(,) As Double, ByRef verif As Boolean)
        ' Résolution d'un système linéaire par la méthode de pivot de GAUSS AVEC recherche du maximum du diagonal
        ' =================================================================================================================
        ' n : le nombre de lignes de la matrice A
        ' Akg(n,n): est la matrice du système d'équation (n équations , n inconnues)
        '           avant l'appel de cette procedure contient la matrice Akg
        '           Après l'appel de cette procedure contient la matrice triangulaire superieure roduite par Gauss_Pivot
        ' F : est la matrice colonne donnée de n elements (second membre)
        ' X : est la matrice colonne qui contient les solutions X(1),X(2),X(3).......X(n) du système d'équation
        ' verif: = true si ok ==> sinon plantage!!!!

        Dim AA As String
        Dim K, I, J, R, IP, H As Integer
        Dim SUM, AM, S As Double
        Dim Ab(n, n) As Double, B(n) As Double, X(n) As Double

        'copie de Akg dans Ab et de F dans B car pour ne pas les modifier
        For I = 1 To n
            B(I) = F(I)
            For J = 1 To n
                Ab(I, J) = Akg(I, J)
            Next J
        Next I

        'triangularisation
        R = n

        For K = 1 To R - 1
            AM = Ab(K, K)
            IP = K
            For I = K + 1 To R
                ' ">=" lets the later row win when two candidates have the same magnitude.
                If Math.Abs(Ab(I, K)) >= Math.Abs(AM) Then
                    AM = Ab(I, K)
                    IP = I
                End If
            Next I

            'On vérifie si le terme diagonal est différent de 0
            If Math.Abs(AM) < 9.999999E-21 Then
                ' The threshold is tested on the largest candidate found in column K, not on the
                ' current diagonal.
                AA = "Combinaison n°" & i1 & " - calcul du terme diagonal n°" & K & System.Environment.NewLine & " matrice singulière"
                MsgBox(AA, MsgBoxStyle.Critical, "RdM:Sub Gauss_Pivot_Max")
                verif = False
                Erase Ab, B, X, Akg, F
                Return
            End If

            ' recherche du maximum du diagonal
            If IP = K Then
            ElseIf Math.Abs(Ab(IP, K)) >= 10 * Math.Abs(Ab(K, K)) Then   'verif avant permutation 
                ' permutation de 2 lignes de la matrice A
                For J = K To R
                    ' Rows are swapped only when the candidate is at least ten times the current
                    ' diagonal, e.g. 12 against 1.1 but not 12 against 2. Columns before K are
                    ' already eliminated in both rows, so the swap starts at K.
                    S = Ab(K, J)
                    Ab(K, J) = Ab(IP, J)
                    Ab(IP, J) = S
                Next J

                'permutation de 2 membres de spécifiques F
                S = B(K)
                B(K) = B(IP)
                B(IP) = S
            End If
            'Elimination
            For I = K + 1 To R
                B(I) = B(I) - ((Ab(I, K)) / (Ab(K, K))) * B(K)
                For J = K + 1 To R
                    Ab(I, J) = Ab(I, J) - ((Ab(I, K)) / (Ab(K, K))) * Ab(K, J)
                Next J
            Next I
        Next K

        'On vérifie si le terme diagonal est différent de 0
        If Math.Abs(Ab(R, R)) < 9.999999E-21 Then
            AA = "Combinaison n°" & i1 & " - calcul du dernier terme diagonal" & System.Environment.NewLine & " matrice  singulière"
            MsgBox(AA, MsgBoxStyle.Critical, "RdM:Sub Gauss_Pivot_Max")
            verif = False
            Erase Ab, B, X, Akg, F
            Return
        End If

        'substitution à la remonté
        X(R) = B(R) / Ab(R, R)
        For I = R - 1 To 1 Step -1
            SUM = 0
            For J = I + 1 To R
                SUM = SUM + (Ab(I, J)) * X(J)
            Next J
            X(I) = (B(I) - SUM) / Ab(I, I)
        Next I

        ' Only the first nbapp unknowns are copied; the caller passes the same value for n and
        ' nbapp.
        For I = 1 To nbapp
            Mapp(i1, I) = X(I)
        Next I

        Erase Ab, B, X, Akg, F

    End Sub
    ''' <summary>
    ''' A support reaction is the jump in shear across it, V just right minus V just left; e.g. 30
    ''' right and -25 left give 55. Only ELU and ELU equilibrium combinations get reactions.
    ''' </summary>
    Private Sub Reaction_d_appui(ByVal V(,,) As Double, ByVal Nbapp As Integer, ByRef Ry(,) As Double)
        ' Calcul de la réaction d'appui

        If General.Aff.ELU_EQ = 0 Then
            ' Ry is sized by the last index ELU_EQ, which already covers the ELU combinations.
            ' With no equilibrium combination it falls back to ELU and warns.
            General.Aff.msg_Avertiss.Add("Vérification des réactions d'appui: aucune combinaison ELU Equilibre n'a été renseignée. Un soulèvement d'appui peut se produire.")
            ReDim Ry(General.Aff.ELU, Nbapp)
        Else
            ReDim Ry(General.Aff.ELU_EQ, Nbapp)
        End If

        Dim k, i, ib As Integer

        For k = 1 To General.Aff.ELU
            For i = 1 To Nbapp
                ' When LappG exceeds 0.05 the reaction at support 1 is the shear at the start of
                ' span 1; otherwise support 1 lies between spans 1 and 2.
                If i = 1 And General.PlanCont(0).LappG > 0.05 Then
                    Ry(k, i) = V(k, 1, 0)
                End If
                If i = 1 And General.PlanCont(0).LappG <= 0.05 Then
                    ib = Math.Truncate(General.PlanCont(0).Lcx * 100)
                    Ry(k, i) = V(k, 2, 0) - V(k, 1, ib)
                End If
                If i = Nbapp And General.PlanCont(General.PlanCont.Count - 1).LappD > 0.05 Then
                    ib = Math.Truncate(General.PlanCont(General.PlanCont.Count - 1).Lcx * 100)
                    Ry(k, i) = -V(k, General.PlanCont.Count, ib)

                End If
                If i = Nbapp And General.PlanCont(General.PlanCont.Count - 1).LappD <= 0.05 Then
                    ib = Math.Truncate(General.PlanCont(General.PlanCont.Count - 2).Lcx * 100)
                    Ry(k, i) = V(k, General.PlanCont.Count, 0) - V(k, General.PlanCont.Count - 1, ib)
                End If
                If i > 1 And i < Nbapp Then
                    ib = Math.Truncate(General.PlanCont(i - 2).Lcx * 100)
                    Ry(k, i) = V(k, i, 0) - V(k, i - 1, ib)
                End If

            Next i
        Next k

        ' This loop runs zero times when ELU_EQ is 0.
        For k = General.Aff.ELU + 1 To General.Aff.ELU_EQ
            For i = 1 To Nbapp
                If i = 1 And General.PlanCont(0).LappG > 0.05 Then
                    Ry(k, i) = V(k, 1, 0)
                End If
                If i = 1 And General.PlanCont(0).LappG <= 0.05 Then
                    ib = Math.Truncate(General.PlanCont(0).Lcx * 100)
                    Ry(k, i) = V(k, 2, 0) - V(k, 1, ib)
                End If
                If i = Nbapp And General.PlanCont(General.PlanCont.Count - 1).LappD > 0.05 Then
                    ib = Math.Truncate(General.PlanCont(General.PlanCont.Count - 1).Lcx * 100)
                    Ry(k, i) = -V(k, General.PlanCont.Count, ib)

                End If
                If i = Nbapp And General.PlanCont(General.PlanCont.Count - 1).LappD <= 0.05 Then
                    ib = Math.Truncate(General.PlanCont(General.PlanCont.Count - 2).Lcx * 100)
                    Ry(k, i) = V(k, General.PlanCont.Count, 0) - V(k, General.PlanCont.Count - 1, ib)
                End If
                If i > 1 And i < Nbapp Then
                    ib = Math.Truncate(General.PlanCont(i - 2).Lcx * 100)
                    Ry(k, i) = V(k, i, 0) - V(k, i - 1, ib)
                End If
            Next i
        Next k

    End Sub

End Module
