' Writes Eurocode 2 strut-and-node checks for beam supports into an RTF report, and computes
' support tie forces and minimum bending steel for continuous beams. Span data comes from the
' shared PlanCont list, where span i1 is element i1 − 1. Material data comes from bet and aci, and
' the number of ULS combinations from Aff.ELU. Each support check derives a strut angle from the
' bearing length and the lever arm z = 0.9·d, then prints the strut force, the minimum strut width
' and the node-face stresses against the limits 0.6·ν'·fcd and 0.85·ν'·fcd. Lengths are in metres
' and forces in MN, as the ×100 "cm" and ×1000 "kN" conversions show, so the stresses come out in
' MPa over a 1 m width. Positions along a span become array indices by truncating metres × 100, so
' VMaxELU, VminELU, V and M are read in centimetre steps.
Imports To_Rtf

Partial Module Code_Eurocode

#Region "Calculs Eurocode"

#Region "Méthode Générales"


#Region "Vérification appui"

#Region "Verifications ELU"

#Region "Appui About"
    ''' <summary>
    ''' Prints the ULS check at an end support of span i1. appui = 1 selects the left end, using
    ''' LappG and VMaxELU at the a1 abscissa; appui = 2 selects the right end, using LappD and
    ''' |VminELU| at Lcx − a2. appui must be 1 or 2 for the angle and forces to be set. d is the
    ''' effective depth in metres, and rtf must already be open.
    ''' </summary>
    Private Sub Appui_About(ByVal i1 As Integer, ByVal appui As Integer,
                            ByVal d As Double, ByRef rtf As RtfAnsiTextWriter)

        'Clause selon §9.2.1.4(2)
        'Verification ELU Effort Tranchant: détermination de l'angle Θ'

        rtf.WriteStartGroup()
        rtf.FontSize = 12
        rtf.FontSize = 9


        If appui = 1 Then
            rtf.Underline = True
            rtf.WriteString("Appui gauche - travée " & i1.ToString & " :")
            rtf.Underline = False
            rtf.NewLine()
        End If


        If appui = 2 Then
            rtf.Underline = True
            rtf.WriteString("Appui droit - travée " & i1.ToString & " :")
            rtf.Underline = False
            rtf.NewLine()
        End If

        rtf.Bold = True
        rtf.WriteString("  ■ Détermination de l'angle de la bielle d'about")
        rtf.Bold = False
        rtf.NewLine()
        rtf.NewLine()
        rtf.WriteString("calcul de l'angle suivant disposition EN1992-1- " & "Art.9.2.1.4(2)")
        rtf.NewLine()

        ' Lever arm taken as 0.9·d; d = 0.50 m gives z = 0.45 m.
        Dim z As Double = 0.9 * d
        Dim Θ_Tr, Θ_bie, c, A_bie, epsilon As Double
        Dim xtrav_V_G, xtrav_V_D As Integer

        With PlanCont(i1 - 1)

            ' The envelopes are indexed by abscissa in centimetres. a1 = 0.25 m gives index 25 at
            ' the left face. At the right face, Lcx = 6.00 and a2 = 0.25 give 5.75 m, so index
            ' 575. Fractions of a centimetre are dropped.
            xtrav_V_G = Math.Truncate(.a1 * 100)
            xtrav_V_D = Math.Truncate((.Lcx - .a2) * 100)

            ' Despite its name, the local Θ_Tr holds a ratio, not an angle: bearing length plus z
            ' times Cotgt of the span's Θ_Tr, less the lateral cover enrLat, all over 2z. Example:
            ' LappG = 0.30, enrLat = 0.03, z = 0.45 and Cotgt(.Θ_Tr) = 1.0 give (0.30 + 0.45 −
            ' 0.03)/0.90 = 0.80.
            If appui = 1 Then
                Θ_Tr = (.LappG + z * Cotgt(.Θ_Tr) - .enrLat) / (2 * z)
            End If

            If appui = 2 Then
                Θ_Tr = (.LappD + z * Cotgt(.Θ_Tr) - .enrLat) / (2 * z)
            End If
        End With

        Θ_bie = Math.Atan(1 / Θ_Tr)

        ' Θ_bie = atan(1/Θ_Tr) turns the ratio back into the angle whose cotangent it is. A ratio
        ' of 0.80 gives atan(1.25) = 0.896 rad, printed as 51.34°. A longer bearing raises the
        ' ratio and flattens the strut.
        rtf.WriteString("Angle de la bielle d'about Θ': " & (Θ_bie * 180 / Math.PI).ToString("#0.00") & "° (suivant eq.9.17 de l'AN)")
        rtf.NewLine()

        'Phase Projet : on vérifie la résistance de la bielle et du noeud

        rtf.Bold = True
        rtf.WriteString("  ■ Vérification de la bielle en zone courante")
        rtf.Bold = False
        rtf.NewLine()
        rtf.NewLine()

        rtf.WriteString("Application de la clause 6.5.2(2) de l'EN1992-1-1")
        rtf.NewLine()

        ' Strut limit 0.6·(1 − fck/250)·fck/γcd in MPa. With fck = 25 and γcd = 1.5 this is 0.6 ×
        ' 0.9 × 16.67 = 9.00 MPa.
        Dim nu1 = 0.6 * (1 - bet.fck / 250) * bet.fck / bet.γcd
        rtf.WriteString("Contrainte maximale autorisée: σRdMax = 0.6.ν'.fcd (eq 6.56) soit: " & nu1.ToString("#0.00") & " MPa.")
        rtf.NewLine()

        With PlanCont(i1 - 1)
            If appui = 1 Then
                ' The strut force combines a vertical part, the support shear, and a horizontal
                ' part, the shear times the ratio. With V = 0.20 MN and a ratio of 0.80, A_bie =
                ' 0.16 MN and c = √(0.16² + 0.20²) = 0.256 MN, printed as 256.12 kN.
                A_bie = .VMaxELU(xtrav_V_G) * Θ_Tr
                c = Math.Sqrt((Math.Pow(A_bie, 2)) + (Math.Pow(.VMaxELU(xtrav_V_G), 2)))
            End If

            If appui = 2 Then
                ' The right-end shear comes from the minimum envelope and is made positive before
                ' scaling. Inside c it is squared, so its sign does not matter there.
                A_bie = Math.Abs(.VminELU(xtrav_V_D)) * Θ_Tr
                c = Math.Sqrt((Math.Pow(A_bie, 2)) + (Math.Pow(.VminELU(xtrav_V_D), 2)))
            End If
        End With

        ' Minimum strut width over a 1 m wide section: force in MN divided by stress in MPa gives
        ' metres. 0.256 / 9.00 = 0.0285 m, printed as 2.8 cm.
        epsilon = (c / 1 / nu1)

        rtf.WriteString("Effort de compression dans la bielle : " & (c * 1000).ToString("#,##0.00") & " kN.")
        rtf.NewLine()

        rtf.WriteString("Dimension transversale minimale de la bielle : " & (epsilon * 100).ToString("#0.0") & " cm.")
        rtf.NewLine()

        rtf.Bold = True
        rtf.WriteString("  ■ Vérification du noeud")
        rtf.Bold = False
        rtf.NewLine()
        rtf.NewLine()

        rtf.WriteString("Application de la clause 6.5.4(4).b) de l'EN1992-1-1: appui avec compression et traction et tirant dans une seule direction.")
        rtf.NewLine()
        rtf.WriteString("La charge s'applique sur 1 m d'appui.")
        rtf.NewLine()

        ' Node limit 0.85·(1 − fck/250)·fck/γcd. With fck = 25 and γcd = 1.5 this is 12.75 MPa.
        Dim nu2 = 0.85 * (1 - bet.fck / 250) * bet.fck / bet.γcd
        rtf.WriteString("Contrainte maximale autorisée: σRdMax = 0.85.ν'.fcd (eq 6.61) soit: " & nu2.ToString("#0.00") & " MPa.")
        rtf.NewLine()

        Dim a1, a2, epsilon_t As Double

        With PlanCont(i1 - 1)

            If appui = 1 Then
                rtf.WriteString("Effort vertical maximal: " & (.VMaxELU(xtrav_V_G) * 1000).ToString("#,##0.00") & " kN ( soit VEd au nu de l'appui - voir § Effort Tranchant).")
                rtf.NewLine()
                ' a1 is the bearing length less the lateral cover. a2 extends a1 by Cotgt(Θ_bie)
                ' times (enrInf + 0.01 m), then multiplies the total by Sin(Θ_bie).
                a1 = .LappG - .enrLat
                a2 = (a1 + Cotgt(Θ_bie) * (.enrInf + 0.01)) * Math.Sin(Θ_bie)

                rtf.WriteString("longueur d'appui a1: " & (a1 * 100).ToString("#0.0") & " cm.")
                rtf.NewLine()
                rtf.WriteString("longueur d'appui a2: " & (a2 * 100).ToString("#0.0") & " cm.")
                rtf.NewLine()

                'calcul des contraintes dans chaque facette de contact

                Dim σ_Rd1, σ_Rd2 As Double

                σ_Rd1 = .VMaxELU(xtrav_V_G) / (1 * a1)
                σ_Rd2 = .VMaxELU(xtrav_V_G) / (1 * a2 * Math.Sin(Θ_bie))

                ' Both node-face stresses use a 1 m width: σRd1 = V/a1 on the bearing face and
                ' σRd2 = V/(a2·sinΘ') on the beam face. V = 0.20 MN on a1 = 0.27 m gives 0.74 MPa,
                ' below 12.75 MPa.
                rtf.WriteString("Facette appui: σRd1 (=Ved/bw.a1): " & σ_Rd1.ToString("#0.00") & " MPa ")

                ' When a face stress exceeds the limit, the printed required length is V/σRdMax.
                ' For example, 0.20 / 12.75 = 0.0157 m prints as 1.6 cm. The beam-face check below
                ' prints the same V/σRdMax figure.
                If σ_Rd1 > nu2 Then

                    rtf.WriteString("> σRdMax - Pb: dimension de l'appui à revoir.")
                    rtf.NewLine()
                    epsilon_t = .VMaxELU(xtrav_V_G) / 1 / nu2
                    rtf.WriteString("Longueur minimale nécessaire de l'appui : " & (epsilon_t * 100).ToString("#0.0") & " cm.")
                    rtf.NewLine()

                Else
                    rtf.WriteString("< σRdMax - OK")
                    rtf.NewLine()
                End If

                rtf.WriteString("Facette poutre: σRd2 (=Ved/bw.a2.SinΘ'): " & σ_Rd2.ToString("#0.00") & " MPa ")

                If σ_Rd2 > nu2 Then

                    rtf.WriteString("> σRdMax - Pb: dimension de l'appui à revoir.")
                    rtf.NewLine()
                    epsilon_t = .VMaxELU(xtrav_V_G) / 1 / nu2
                    rtf.WriteString("Longueur minimale nécessaire de l'appui : " & (epsilon_t * 100).ToString("#0.0") & " cm.")
                    rtf.NewLine()

                Else
                    rtf.WriteString("< σRdMax - OK")
                    rtf.NewLine()
                End If
            End If

            If appui = 2 Then
                ' Mirrors the left-end branch, using |VminELU| at the right-face index and LappD
                ' in place of LappG.
                rtf.WriteString("Effort vertical maximal: " & Math.Abs(.VminELU(xtrav_V_D) * 1000).ToString("#,##0.00") & " kN ( soit VEd au nu de l'appui - voir § Effort Tranchant).")
                rtf.NewLine()
                a1 = .LappD - .enrLat
                a2 = (a1 + Cotgt(Θ_bie) * (.enrInf + 0.01)) * Math.Sin(Θ_bie)

                rtf.WriteString("longueur d'appui a1: " & (a1 * 100).ToString("#0.0") & " cm.")
                rtf.NewLine()
                rtf.WriteString("longueur d'appui a2: " & (a2 * 100).ToString("#0.0") & " cm.")
                rtf.NewLine()

                'calcul des contraintes dans chaque facette de contact

                Dim σ_Rd1, σ_Rd2 As Double

                σ_Rd1 = Math.Abs(.VminELU(xtrav_V_D)) / (1 * a1)
                σ_Rd2 = Math.Abs(.VminELU(xtrav_V_D)) / (1 * a2 * Math.Sin(Θ_bie))

                rtf.WriteString("Facette appui: σRd1 (=Ved/bw.a1): " & σ_Rd1.ToString("#0.00") & " MPa ")

                If σ_Rd1 > nu2 Then

                    rtf.WriteString("> σRdMax - Pb: dimension de l'appui à revoir.")
                    rtf.NewLine()
                    epsilon_t = Math.Abs(.VminELU(xtrav_V_D)) / 1 / nu2
                    rtf.WriteString("Longueur minimale nécessaire de l'appui : " & (epsilon_t * 100).ToString("#0.0") & " cm.")
                    rtf.NewLine()

                Else
                    rtf.WriteString("< σRdMax - OK")
                    rtf.NewLine()
                End If

                rtf.WriteString("Facette poutre: σRd2 (=Ved/bw.a2.SinΘ'): " & σ_Rd2.ToString("#0.00") & " MPa ")

                If σ_Rd2 > nu2 Then

                    rtf.WriteString("> σRdMax - Pb: dimension de l'appui à revoir.")
                    rtf.NewLine()
                    epsilon_t = Math.Abs(.VminELU(xtrav_V_D)) / 1 / nu2
                    rtf.WriteString("Longueur minimale nécessaire de l'appui : " & (epsilon_t * 100).ToString("#0.0") & " cm.")
                    rtf.NewLine()

                Else
                    rtf.WriteString("< σRdMax - OK")
                    rtf.NewLine()
                End If
            End If
        End With

        rtf.NewLine()

        ' Closes the group opened at the start, so all of this support's output stays inside one
        ' RTF group.
        rtf.WriteEndGroup()

    End Sub
#End Region

#Region "Appui intermédiaire"
    ''' <summary>
    ''' Prints the node check for the support between span i1 and span i1 + 1. PlanCont(i1 − 1)
    ''' supplies the left span and PlanCont(i1) the right one. V is read as V(combination, span,
    ''' centimetre index) for combinations 1 to Aff.ELU. d1 and d2 are the effective depths of the
    ''' left and right spans.
    ''' </summary>
    Private Sub Appui_Intermediaire(i1 As Integer, d1 As Double, d2 As Double,
                                        V As Double(,,), ByRef rtf As RtfAnsiTextWriter)

        'Clause selon §9.2.1.4(2)
        'Verification ELU Effort Tranchant: détermination de l'angle Θ'

        rtf.WriteStartGroup()
        rtf.FontSize = 12
        rtf.FontSize = 9

        rtf.Underline = True
        rtf.WriteString("Appui intermédiaire entre travée " & i1.ToString & " et travée " & (i1 + 1).ToString & " :")

        rtf.Underline = False
        rtf.NewLine()

        rtf.Bold = True
        rtf.WriteString("  ■ Détermination de l'angle des bielles")
        rtf.Bold = False
        rtf.NewLine()
        rtf.NewLine()

        rtf.WriteString("calcul de l'angle suivant disposition EN1992-1- " & "Art.9.2.1.4(2)")
        rtf.NewLine()

        Dim z, Θ_D, Θ_G, Θ_Tr_G, c, epsilon_G, A_bie_G, A_bie_D, Θ_Tr_D, epsilon_D, epsilon_t As Double
        Dim j, xtrav_V_G, xtrav_V_D, i, Indice, Indice_D As Integer
        Dim Max_123 As Double
        Dim ancrage As Integer

        'Calcul des angles des bielles
        With PlanCont(i1 - 1)

            ' The left index sits at the right face of the left span (Lcx − a2). The right index
            ' sits at the left face of the next span (its a1). Both are in centimetres.
            xtrav_V_G = Math.Truncate((.Lcx - .a2) * 100)
            xtrav_V_D = Math.Truncate(PlanCont(i1).a1 * 100)

            ' Both angles use the left span's LappD, Θ_Tr and enrLat; they differ only through z.
            ' Equal depths therefore give equal angles. For example, d1 = 0.50 and d2 = 0.60 give
            ' z = 0.45 and 0.54.
            For j = 1 To 2

                Select Case j

                    Case 1

                        z = 0.9 * d1
                        Θ_Tr_G = (.LappD + z * Cotgt(.Θ_Tr) - .enrLat) / (2 * z)
                        Θ_G = Math.Atan(1 / Θ_Tr_G)

                        rtf.WriteString("Angle Θ'de la bielle côté gauche de l'appui : " & (Θ_G * 180 / Math.PI).ToString("#0.00") & "° (suivant eq.9.17 de l'AN)")
                        rtf.NewLine()

                    Case 2

                        z = 0.9 * d2
                        Θ_Tr_D = (.LappD + z * Cotgt(.Θ_Tr) - .enrLat) / (2 * z)
                        Θ_D = Math.Atan(1 / Θ_Tr_D)

                        rtf.WriteString("Angle Θ'de la bielle côté droit de l'appui: " & (Θ_D * 180 / Math.PI).ToString("#0.00") & "° (suivant eq.9.17 de l'AN)")
                        rtf.NewLine()

                End Select

            Next

            rtf.Bold = True
            rtf.WriteString("  ■ Vérification de la bielle en zone courante")
            rtf.Bold = False
            rtf.NewLine()
            rtf.NewLine()

            rtf.WriteString("Application de la clause 6.5.2(2) de l'EN1992-1-1")
            rtf.NewLine()

            Dim nu1 = 0.6 * (1 - bet.fck / 250) * bet.fck / bet.γcd
            rtf.WriteString("Contrainte maximale autorisée: σRdMax = 0.6.ν'.fcd (eq 6.56) soit: " & nu1.ToString("#0.00") & " MPa.")
            rtf.NewLine()

            'Calcul des efforts maxi dans les bielles et des dimensions épaisseurs mini

            For j = 1 To 2

                Select Case j

                    Case 1

                        ' The left strut uses the left span's minimum envelope at its right face,
                        ' made positive. The right strut below uses the right span's maximum
                        ' envelope at its left face. Each strut force is √(A² + V²), and its width
                        ' is c/ν1 over 1 m.
                        A_bie_G = Math.Abs(.VminELU(xtrav_V_G)) * Cotgt(Θ_G)
                        c = Math.Sqrt((Math.Pow(A_bie_G, 2)) + (Math.Pow(.VminELU(xtrav_V_G), 2)))
                        epsilon_G = (c / 1 / nu1)

                        rtf.WriteString("Bielle côté gauche: - effort de compression: " & (c * 1000).ToString("#,##0.00") & " kN.")
                        rtf.NewLine()
                        rtf.WriteString("                    - dimension transversale minimale : " & (epsilon_G * 100).ToString("#0.0") & " cm.")
                        rtf.NewLine()

                    Case 2

                        A_bie_D = PlanCont(i1).VMaxELU(xtrav_V_D) * Cotgt(Θ_D)
                        c = Math.Sqrt((Math.Pow(A_bie_D, 2)) + (Math.Pow(PlanCont(i1).VMaxELU(xtrav_V_D), 2)))
                        epsilon_D = (c / 1 / nu1)

                        rtf.WriteString("Bielle côté droit: - effort de compression: " & (c * 1000).ToString("#,##0.00") & " kN.")
                        rtf.NewLine()
                        rtf.WriteString("                    - dimension transversale minimale : " & (epsilon_D * 100).ToString("#0.0") & " cm.")
                        rtf.NewLine()

                End Select

            Next

        End With

        rtf.Bold = True
        rtf.WriteString("  ■ Vérification du noeud")
        rtf.Bold = False
        rtf.NewLine()
        rtf.NewLine()

        'Calcul Contrainte maximale autorisée Nu2

        rtf.WriteString("Application de la clause 6.5.4(4).a) de l'EN1992-1-1: appui avec compression et sans tirant.")
        rtf.NewLine()
        rtf.WriteString("La largeur de l'appui est, à minima, égale à la largeur de la poutre.")
        rtf.NewLine()

        ' With fck = 25 and γcd = 1.5 this limit is 12.75 MPa, the same value as at an end
        ' support.
        Dim nu2 = 0.85 * (1 - bet.fck / 250) * bet.fck / bet.γcd
        rtf.WriteString("Contrainte maximale autorisée: σRdMax = 0.85.ν'.fcd (eq 6.61) soit: " & nu2.ToString("#0.00") & " MPa.")
        rtf.NewLine()

        'calcul des longueurs d'appui minimales
        With PlanCont(i1 - 1)

            Dim a1, a2, a3 As Double
            Dim σ_Rd1, σ_Rd2, σ_Rd3 As Double

            ' A single bearing length a1 serves both sides. a2 and a3 repeat the end-support
            ' projection, using the left and right strut angles.
            a1 = .LappD - .enrLat
            a2 = (a1 + Cotgt(Θ_G) * (.enrInf + 0.01)) * Math.Sin(Θ_G)
            a3 = (a1 + Cotgt(Θ_D) * (.enrInf + 0.01)) * Math.Sin(Θ_D)

            'Vérification appui

            rtf.WriteString("longueur d'appui a1: " & (a1 * 100).ToString("#0.0") & " cm.")
            rtf.NewLine()
            rtf.WriteString("longueur d'appui a2: " & (a2 * 100).ToString("#0.0") & " cm (côté gauche).")
            rtf.NewLine()
            rtf.WriteString("longueur d'appui a3: " & (a3 * 100).ToString("#0.0") & " cm (côté droit).")
            rtf.NewLine()

            ' Pass 1 takes the combination with the largest |V| on the left face and pairs it with
            ' that combination's right-face shear. Pass 2 does the reverse, so the node is checked
            ' under each side's governing combination.
            For j = 1 To 2

                Select Case j

                    Case 1

                        'Calcul des contraintes dans chaque facette de contact

                        Max_123 = Math.Abs(V(1, i1, xtrav_V_G))
                        Indice = 1
                        ' The strict < keeps the earliest combination on ties: |V| values of 0.15,
                        ' 0.22 and 0.22 give Indice = 2. With Aff.ELU = 1 the loop is skipped and
                        ' combination 1 is used.
                        For i = 2 To Aff.ELU

                            If Max_123 < Math.Abs(V(i, i1, xtrav_V_G)) Then
                                Max_123 = Math.Abs(V(i, i1, xtrav_V_G))
                                Indice = i
                            End If

                        Next

                        rtf.WriteString("Combinaison conduisant à l'effort vertical maximal à gauche de l'appui: " & Indice.ToString)
                        rtf.NewLine()
                        rtf.WriteString("Effort vertical maximal: " & (Max_123 * 1000).ToString("#,##0.00") & " kN ( soit VEd au nu de l'appui côté gauche).")
                        rtf.NewLine()
                        ' The right side is read from V with span number i1 + 1 and the right-face
                        ' index, matching PlanCont(i1) above.
                        rtf.WriteString("Effort vertical côté droit de l'appui pour la même combinaison: " & (Math.Abs(V(Indice, i1 + 1, xtrav_V_D) * 1000)).ToString("#,##0.00") & " kN.")
                        rtf.NewLine()

                        σ_Rd1 = (Max_123 + Math.Abs(V(Indice, i1 + 1, xtrav_V_D))) / (1 * a1)
                        σ_Rd2 = Max_123 / (1 * a2 * Math.Sin(Θ_G))
                        σ_Rd3 = Math.Abs(V(Indice, i1 + 1, xtrav_V_D)) / (1 * a3 * Math.Sin(Θ_D))

                        ' The bearing face carries both shears: 0.22 + 0.18 = 0.40 MN on a1 = 0.27
                        ' m gives 1.48 MPa. Each beam face carries only its own side's shear over
                        ' a·sinΘ'.
                        rtf.WriteString("Facette appui: σRd1 (=(Vedg+Vedd)/bw.a1): " & σ_Rd1.ToString("#0.00") & " MPa.")
                        rtf.NewLine()

                        If σ_Rd1 > nu2 Then

                            rtf.WriteString("> σRdMax - Pb: dimension de l'appui à revoir.")
                            rtf.NewLine()
                            epsilon_t = (Max_123 + Math.Abs(V(Indice, i1 + 1, xtrav_V_D))) / 1 / nu2
                            ' ancrage records that a bearing-face check failed in either pass, so
                            ' the anchorage warning is printed once, after both passes.
                            ancrage = 1
                            rtf.WriteString("Longueur minimale nécessaire de l'appui : " & (epsilon_t * 100).ToString("#0.0") & " cm.")
                            rtf.NewLine()

                        Else
                            rtf.WriteString("< σRdMax - OK")
                            rtf.NewLine()
                        End If

                        rtf.WriteString("Facette poutre côté gauche: σRd2 (=Vedg/bw.a2.SinΘg'): " & σ_Rd2.ToString("#0.00") & " MPa ")

                        If σ_Rd2 > nu2 Then

                            rtf.WriteString("> σRdMax - Pb: dimension de l'appui à revoir.")
                            rtf.NewLine()
                            epsilon_t = Max_123 / 1 / nu2
                            rtf.WriteString("Longueur minimale nécessaire de l'appui : " & (epsilon_t * 100).ToString("#0.0") & " cm.")
                            rtf.NewLine()

                        Else
                            rtf.WriteString("< σRdMax - OK")
                            rtf.NewLine()
                        End If

                        rtf.WriteString("Facette poutre côté droit: σRd3 (=Vedd/bw.a3.SinΘd'): " & σ_Rd3.ToString("#0.00") & " MPa ")

                        If σ_Rd3 > nu2 Then

                            rtf.WriteString("> σRdMax - Pb: dimension de l'appui à revoir.")
                            rtf.NewLine()
                            epsilon_t = Math.Abs(V(Indice, i1 + 1, xtrav_V_D)) / 1 / nu2
                            rtf.WriteString("Longueur minimale nécessaire de l'appui : " & (epsilon_t * 100).ToString("#0.0") & " cm.")
                            rtf.NewLine()

                        Else
                            rtf.WriteString("< σRdMax - OK")
                            rtf.NewLine()
                        End If

                    Case 2

                        Max_123 = Math.Abs(V(1, i1 + 1, xtrav_V_D))
                        Indice_D = 1

                        For i = 2 To Aff.ELU

                            If Max_123 < Math.Abs(V(i, i1 + 1, xtrav_V_D)) Then
                                Max_123 = Math.Abs(V(i, i1 + 1, xtrav_V_D))
                                Indice_D = i
                            End If

                        Next

                        rtf.NewLine()
                        rtf.WriteString("Combinaison conduisant à l'effort vertical maximal à droite de l'appui: " & Indice_D.ToString)
                        rtf.NewLine()

                        ' Pass 1 always runs first, so Indice is already set here. If the same
                        ' combination governs both sides, its figures were already printed and
                        ' nothing is recomputed.
                        If Indice_D = Indice Then
                            rtf.WriteString("Même combinaison que pour le côté gauche - Voir vérification ci-dessus.")
                            rtf.NewLine()
                        Else

                            rtf.WriteString("Effort vertical maximal: " & (Max_123 * 1000).ToString("#,##0.00") & " kN ( soit VEd au nu de l'appui côté droit).")
                            rtf.NewLine()
                            rtf.WriteString("Effort vertical côté gauche de l'appui pour la même combinaison: " & (Math.Abs(V(Indice_D, i1, xtrav_V_G)) * 1000).ToString("#,##0.00") & " kN.")
                            rtf.NewLine()

                            'calcul des contraintes dans chaque facette de contact

                            σ_Rd1 = (Max_123 + Math.Abs(V(Indice_D, i1, xtrav_V_G))) / (1 * a1)
                            σ_Rd2 = Math.Abs(V(Indice_D, i1, xtrav_V_G)) / (1 * a2 * Math.Sin(Θ_G))
                            σ_Rd3 = Max_123 / (1 * a3 * Math.Sin(Θ_D))

                            rtf.WriteString("Facette appui: σRd1 (=(Vedg+Vedd)/bw.a1): " & σ_Rd1.ToString("#0.00") & " MPa.")

                            If σ_Rd1 > nu2 Then

                                rtf.WriteString("> σRdMax - Pb: dimension de l'appui à revoir.")
                                rtf.NewLine()
                                epsilon_t = (Max_123 + Math.Abs(V(Indice_D, i1, xtrav_V_G))) / 1 / nu2
                                ancrage = 1
                                rtf.WriteString("Longueur minimale nécessaire de l'appui : " & (epsilon_t * 100).ToString("#0.0") & " cm.")
                                rtf.NewLine()

                            Else
                                rtf.WriteString("< σRdMax - OK")
                                rtf.NewLine()
                            End If

                            rtf.WriteString("Facette poutre côté gauche: σRd2 (=Vedg/bw.a2.SinΘg'): " & σ_Rd2.ToString("#0.00") & " MPa ")

                            If σ_Rd2 > nu2 Then

                                rtf.WriteString("> σRdMax - Pb: dimension de l'appui à revoir.")
                                rtf.NewLine()
                                epsilon_t = Math.Abs(V(Indice_D, i1, xtrav_V_G)) / 1 / nu2
                                rtf.WriteString("Longueur minimale nécessaire de l'appui : " & (epsilon_t * 100).ToString("#0.0") & " cm.")
                                rtf.NewLine()

                            Else
                                rtf.WriteString("< σRdMax - OK")
                                rtf.NewLine()
                            End If

                            rtf.WriteString("Facette poutre côté droit: σRd3 (=Vedd/bw.a3.SinΘd'): " & σ_Rd3.ToString("#0.00") & " MPa ")

                            If σ_Rd3 > nu2 Then

                                rtf.WriteString("> σRdMax - Pb: dimension de l'appui à revoir.")
                                rtf.NewLine()
                                epsilon_t = Max_123 / 1 / nu2
                                rtf.WriteString("Longueur minimale nécessaire de l'appui : " & (epsilon_t * 100).ToString("#0.0") & " cm.")
                                rtf.NewLine()

                            Else
                                rtf.WriteString("< σRdMax - OK")
                                rtf.NewLine()
                            End If

                        End If

                End Select

            Next

        End With

        ' ancrage stays 0 unless a bearing-face stress exceeded σRdMax above.
        If ancrage = 1 Then
            rtf.WriteString("Attention!!! Cette longueur minimale de l'appui est théorique et doit prendre en compte les nécessités " &
                            "d'ancrage du 1ier lit d'armature.")
            rtf.NewLine()
        End If

        rtf.WriteEndGroup()

    End Sub
#End Region

#End Region

#Region "Vérification acier"

#Region "Effort de traction appui"
    'L'effet du moment MEd au droit de l'appui est pris en compte de façon conservative dans le 
    'calcul de FE mais donc l'Acier As n'est pas concerné au droit de l'appui lui-même et il n'est pas non plus alors ancré par des moyens
    'mécaniques

    Private Sub Effort_Traction_Appui(ELU_ELS As Integer, ByVal i1 As Integer, ByVal d As Double, ByVal M As Double(,,), ByVal V As Double(,,),
                                        ByRef CotΘ() As Double, ByRef FE() As Double, ByRef VEd() As Double, ByRef MEd() As Double)

        'Calcul de l'effort de traction max de la bielle

        Dim xtrav_Mtx_G, xtrav_Mtx_D, xAppui, j As Integer
        ' Fills element 1 (left end) and element 2 (right end) of CotΘ, FE, VEd and MEd for span
        ' i1. FE is the tie force at that support. The caller's arrays must have at least indices
        ' 1 and 2.
        Dim z As Double
        Dim Lappui(2) As Double
        Dim VEdCour, MEdCour, FECour As Double

        'Calcul des paramatres non constants suivant l'appui choisit
        z = 0.9 * d

        With PlanCont(i1 - 1)

            ' The left index is at a1 and the right index at Lcx − a2, in centimetres, following
            ' the same convention as the support checks.
            xtrav_Mtx_G = System.Math.Truncate(.a1 * 100)
            xAppui = System.Math.Truncate((.Lcx - .a2) * 100)

            ' Cases are tried in order, so i1 = 1 always takes the first branch, even when it is
            ' also the last span. The "< Count" branch therefore covers spans 2 to Count − 1, and
            ' the last branch only applies when Count ≥ 2. For i1 > Count no case matches and the
            ' arrays are left untouched.
            Select Case i1

                Case 1
                    ' End support: the bearing is reduced by enrLat before the ratio is formed.
                    ' Intermediate supports below use the full LappG or LappD. Example: LappG =
                    ' 0.30, enrLat = 0.03, z = 0.45 and Cotgt = 1.0 give (0.27 + 0.45)/0.90 =
                    ' 0.80.
                    Lappui(1) = .LappG - .enrLat
                    CotΘ(1) = (Lappui(1) + z * Cotgt(.Θ_Tr)) / (2 * z)
                    ' At an end support, VEd is the larger magnitude of the two envelopes and FE =
                    ' |VEd|·CotΘ, with no moment term. MEd for this end is not written and keeps
                    ' its incoming value.
                    VEd(1) = Math.Max(System.Math.Abs(.VMaxELU(xtrav_Mtx_G)), System.Math.Abs(.VminELU(xtrav_Mtx_G)))
                    FE(1) = Math.Abs(VEd(1)) * CotΘ(1)

                    If FE(1) < 0 Then FE(1) = 0

                    'Modif pour tenir compte avant liaison avec plancher que poutre seule avec console

                    If PlanCont.Count = 1 Then
                        ' With a single span, the right end is also treated as an end support,
                        ' mirroring the left end with LappD and the right-face index.
                        Lappui(2) = .LappD - .enrLat
                        CotΘ(2) = (Lappui(2) + z * Cotgt(.Θ_Tr)) / (2 * z)
                        VEd(2) = Math.Max(System.Math.Abs(.VMaxELU(xAppui)), System.Math.Abs(.VminELU(xAppui)))
                        FE(2) = Math.Abs(VEd(2)) * CotΘ(2)
                    Else

                        ' At an intermediate support, each combination gives FE = |V|·CotΘ + M/z,
                        ' with M signed as stored. The combination with the largest FE is kept,
                        ' together with its own VEd and MEd. Example: V = 0.20, CotΘ = 1.2, M =
                        ' −0.10 and z = 0.45 give 0.24 − 0.222 = 0.018 MN.
                        VEd(2) = V(1, i1, xAppui)
                        MEd(2) = M(1, i1, xAppui)
                        Lappui(2) = .LappD
                        CotΘ(2) = (Lappui(2) + z * Cotgt(.Θ_Tr)) / (2 * z)
                        FE(2) = System.Math.Abs(VEd(2)) * CotΘ(2) + MEd(2) / z

                        ' With only one combination the loop is skipped and combination 1 stands.
                        If Aff.ELU > 1 Then
                            For j = 2 To Aff.ELU

                                VEdCour = V(j, i1, xAppui)
                                MEdCour = M(j, i1, xAppui)

                                FECour = Math.Abs(VEdCour) * CotΘ(2) + MEdCour / z

                                ' The strict > keeps the earliest combination on ties.
                                If FECour > FE(2) Then
                                    FE(2) = FECour
                                    VEd(2) = VEdCour
                                    MEd(2) = MEdCour
                                End If
                            Next
                        End If
                    End If

                ' Interior span: both ends are intermediate supports. Each end is scanned over all
                ' combinations on its own, so FE(1) and FE(2) may come from different
                ' combinations.
                Case Is < PlanCont.Count

                    VEd(1) = V(1, i1, xtrav_Mtx_G)
                    MEd(1) = M(1, i1, xtrav_Mtx_G)
                    Lappui(1) = .LappG
                    CotΘ(1) = (Lappui(1) + z * Cotgt(.Θ_Tr)) / (2 * z)
                    FE(1) = Math.Abs(VEd(1)) * CotΘ(1) + MEd(1) / z

                    If Aff.ELU > 1 Then
                        For j = 2 To Aff.ELU

                            VEdCour = V(j, i1, xtrav_Mtx_G)
                            MEdCour = M(j, i1, xtrav_Mtx_G)

                            FECour = Math.Abs(VEdCour) * CotΘ(1) + MEdCour / z

                            If FECour > FE(1) Then
                                FE(1) = FECour
                                VEd(1) = VEdCour
                                MEd(1) = MEdCour
                            End If
                        Next
                    End If

                    VEd(2) = V(1, i1, xAppui)
                    MEd(2) = M(1, i1, xAppui)
                    Lappui(2) = .LappD
                    CotΘ(2) = (Lappui(2) + z * Cotgt(.Θ_Tr)) / (2 * z)
                    FE(2) = System.Math.Abs(VEd(2)) * CotΘ(2) + MEd(2) / z

                    If Aff.ELU > 1 Then
                        For j = 2 To Aff.ELU

                            VEdCour = V(j, i1, xAppui)
                            MEdCour = M(j, i1, xAppui)

                            FECour = Math.Abs(VEdCour) * CotΘ(2) + MEdCour / z

                            If FECour > FE(2) Then
                                FE(2) = FECour
                                VEd(2) = VEdCour
                                MEd(2) = MEdCour
                            End If
                        Next
                    End If

                ' Last span of a multi-span beam: the left end is intermediate and the right end
                ' is an end support, handled like the first span's left end.
                Case PlanCont.Count
                    VEd(1) = V(1, i1, xtrav_Mtx_G)
                    MEd(1) = M(1, i1, xtrav_Mtx_G)
                    Lappui(1) = .LappG
                    CotΘ(1) = (Lappui(1) + z * Cotgt(.Θ_Tr)) / (2 * z)
                    FE(1) = Math.Abs(VEd(1)) * CotΘ(1) + MEd(1) / z

                    If Aff.ELU > 1 Then
                        For j = 2 To Aff.ELU

                            VEdCour = V(j, i1, xtrav_Mtx_G)
                            MEdCour = M(j, i1, xtrav_Mtx_G)

                            FECour = Math.Abs(VEdCour) * CotΘ(1) + MEdCour / z

                            If FECour > FE(1) Then
                                FE(1) = FECour
                                VEd(1) = VEdCour
                                MEd(1) = MEdCour
                            End If
                        Next
                    End If

                    Lappui(2) = .LappD - .enrLat
                    CotΘ(2) = (Lappui(2) + z * Cotgt(.Θ_Tr)) / (2 * z)
                    VEd(2) = System.Math.Max(System.Math.Abs(.VMaxELU(xAppui)),
                                         Math.Abs(.VminELU(xAppui)))
                    FE(2) = Math.Abs(VEd(2)) * CotΘ(2)

            End Select


        End With

    End Sub
#End Region

#Region "Pourcentage mini acier"
    ''' <summary>
    ''' Minimum tension steel per metre width: the larger of 0.26·fctm/fyk·b·d with b = 1.0, and
    ''' 0.0013·d. Example: fctm = 2.6, fyk = 500 and d = 0.50 give As1 = 6.76e-4 m² and As2 = 6.5e-4
    ''' m², so Amini = 6.76 cm² per metre. If the two are equal, As2 is taken, which is the same
    ''' value.
    ''' </summary>
    Private Sub Pourcent_mini_acier_flexion(i1 As Integer, d As Double, ByRef Amini As Double)

        '% minimal des armatures tendues

        Dim As1, As2 As Double
        As1 = 0.26 * bet.fctm / aci.fyk * 1.0 * d 'A mini selon section et MEd calculé 
        As2 = 0.0013 * d

        If As1 > As2 Then
            Amini = As1
        Else
            Amini = As2
        End If

    End Sub
#End Region

#Region "Verification des croisements acier (cadres/étriers/épingles)"
    Private Sub Verification_abscence_croisement_acier()

        'Interdiction des croisements pour chaque travée (Uniquement pour les acier principaus longitudinaux)

    End Sub
#End Region

#End Region

#End Region

#End Region

#Region "Méthodes Propres à la Flexion"


#End Region

#End Region


End Module
