Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module Code_Eurocode

    Private Sub Interception(ByVal ELU_ELS As Integer, ByVal i1 As Integer, ByVal ikk As Integer, ByVal appui As Integer, ByVal Mur(,,,) As Double, ByVal M1d(,,) As Double, ByRef x3 As Integer, ByRef x4 As Integer) 'params By  x4 :intersect, x3 : profondeur max
        '=================================================================================================================================================================================================
        'procédure qui permet de déterminer les points d'intersection entre les courbes moment sollicitant et résistant
        '=================================================================================================================================================================================================
        Dim n1, n2, k1 As Integer, Mx1 As Double
        With PlanCont(i1 - 1)

            If appui = 1 Then                                                                                           'Intersection sur appui gauche

                x4 = 0 : x3 = 0
                'détermination de l'intervalle sur laquel on recherche les points d'intersection
                Select Case .Type_Acier_Travée                                                                          'détermination de l'intervalle [n1,n2]
                    Case 1
                        n1 = CInt(Math.Truncate(.TS_trav(ikk - 1).X1acier * 100)) : n2 = CInt(Math.Truncate(.TS_trav(ikk - 1).X1acierLS * 100))
                    Case 2
                        n1 = CInt(Math.Truncate(.LitInf(ikk - 1).X1acier * 100)) : n2 = CInt(Math.Truncate(.LitInf(ikk - 1).X1acierLS * 100))
                End Select
                ' The resisting moment is taken as a straight line from Mur(ikk − 1) at n1 to
                ' Mur(ikk) at n2. Positions are in cm (metres × 100), and the scan steps every 2
                ' cm. For example, with Mur 10 and 20, n1 100 and n2 200, k1 = 150 gives Mx1 = 15.
                For k1 = n1 To n2 Step 2
                    ' n1 must differ from n2, because equal values give an infinite or NaN slope.
                    Mx1 = (Mur(ELU_ELS, i1, 1, ikk) - Mur(ELU_ELS, i1, 1, ikk - 1)) / (n2 - n1)                         'détermine l'équation de la droite y=b(1) : (1-->3) y=b(3)
                    Mx1 = Mx1 * (k1 - n1) + Mur(ELU_ELS, i1, 1, ikk - 1)                                                'y=Mu(dr)-dr(k1-X1acier(1-->3))
                    If Math.Abs(Mx1) < 0.000000000000001 Then Mx1 = 0                                                   'cas incertain du 0
                    If Mx1 < M1d(ELU_ELS, i1, k1) Then                                                                  'il y a intersection
                        x3 = k1
                        ' The search walks back one cm at a time to where the applied moment falls
                        ' to the line. It needs such a point before index 0 of M1d. x3 becomes the
                        ' depth of the shortfall in cm, and x4 keeps the largest depth.
                        Do
                            x3 = x3 - 1
                        Loop While Mx1 < M1d(ELU_ELS, i1, x3)                                                           'on cherche le point d'intersection max (le plus profond) -->Max(x4)
                        x3 = k1 - x3 'boucle A0
                        If x3 > x4 Then x4 = x3 'boucle cam7
                    End If
                Next k1

            Else                                                                                                'Interception sur l'appui droit

                x4 = 0 : x3 = 0
                'détermination de l'intervalle sur laquel on recherche les points d'intersection
                Select Case .Type_Acier_Travée                                                                          'détermination de l'intervalle [n1,n2]
                    Case 1
                        n1 = CInt(Math.Truncate(.TS_trav(ikk - 1).X2acierLS * 100)) : n2 = CInt(Math.Truncate(.TS_trav(ikk - 1).X2acier * 100))
                    Case 2
                        n1 = CInt(Math.Truncate(.LitInf(ikk - 1).X2acierLS * 100)) : n2 = CInt(Math.Truncate(.LitInf(ikk - 1).X2acier * 100))
                End Select
                For k1 = n1 To n2 Step 2
                    Mx1 = (Mur(ELU_ELS, i1, 1, ikk) - Mur(ELU_ELS, i1, 1, ikk - 1)) / (n2 - n1)                         'détermine l'équation de la droite y=b(1):(1-->3) y=b(3)
                    ' On the right the line runs the other way, from Mur(ikk) at n1 down toward
                    ' Mur(ikk − 1).
                    Mx1 = Mur(ELU_ELS, i1, 1, ikk) - Mx1 * (k1 - n1)                                                    'y=MT-dr(k1-x1app(1-->3))
                    If Math.Abs(Mx1) < 0.000000000000001 Then Mx1 = 0                                                   'cas incertain du 0
                    If Mx1 < M1d(ELU_ELS, i1, k1) Then                                                                  'il y a intersection
                        x3 = k1
                        ' The walk here goes rightward and must meet a covered point before the
                        ' end of M1d.
                        Do
                            x3 = x3 + 1
                        Loop While Mx1 < M1d(ELU_ELS, i1, x3)                                                           'on cherche le point d'intersection max (le plus à droite) -->Max(x4)
                        x3 = x3 - k1 'boucle A0
                        If x3 > x4 Then x4 = x3 'boucle cam7
                    End If
                Next k1

            End If

        End With

    End Sub

    Private Sub Interception_appui_Gauche(ByVal ELU_ELS As Integer, ByVal i1 As Integer, ByVal ikk As Integer, ByVal Mur(,,,) As Double, ByVal M2d(,,) As Double, ByRef x3 As Integer, ByRef x4 As Integer)
        '================================================================================================================
        'sous programme des points d'intersection - appui gauche
        '=================================================================================================================
        Dim n1, n2, k1 As Integer, Mx1 As Double
        x4 = 0 : x3 = 0
        With PlanCont(i1 - 1)                                                                                   'détermination du point le plus chargé X2acier(1-->3)
            Select Case .Type_Acier_Appui_Gauche
                Case 1
                    ' CInt rounds to the nearest value, with ties to even, while Interception
                    ' truncates. The same length can therefore give an index one cm apart between
                    ' the two routines.
                    n1 = CInt(.TS_AppG(ikk - 1).X2acierLS * 100) : n2 = CInt(.TS_AppG(ikk - 1).X2acier * 100)
                Case 2
                    n1 = CInt(.LitSupG(ikk - 1).X2acierLS * 100) : n2 = CInt(.LitSupG(ikk - 1).X2acier * 100)
            End Select
        End With
        For k1 = n1 To n2 Step 2
            Mx1 = (Mur(ELU_ELS, i1, 2, ikk) - Mur(ELU_ELS, i1, 2, ikk - 1)) / (n2 - n1)                                     'équation y=b(2) : (1-->3)  y=b(3)
            Mx1 = Mur(ELU_ELS, i1, 2, ikk) - Mx1 * (k1 - n1)                                 'y=My-dr(k1-X2acier(1-->3))
            If Math.Abs(Mx1) < 0.000000000000001 Then Mx1 = 0                                                       'cas incertain du 0
            ' Support moments are stored as negative values in M2d and M3d. They are negated so
            ' they can be compared with the positive resisting moment.
            If Mx1 < -M2d(ELU_ELS, i1, k1) Then                                                                             'il y a intersection
                x3 = k1
                Do
                    x3 = x3 + 1
                Loop While Mx1 < -M2d(ELU_ELS, i1, x3)                                                          'on cherche le point d'intersection max (le plus à droite) -->Max(x4)
                x3 = x3 - k1                                                                             'boucle A0
                If x3 > x4 Then x4 = x3                                                                             'Boucle cam7
            End If
        Next k1
    End Sub

    Private Sub Interception_appui_Droit(ByVal ELU_ELS As Integer, ByVal i1 As Integer, ByVal ikk As Integer, ByVal Mur(,,,) As Double, ByVal M3d(,,) As Double, ByRef x3 As Integer, ByRef x4 As Integer)
        '=================================================================================================================================================================================================
        '---détermine le point d'intersection des courbes moments dans au niveau de l'appui droit
        '======================================================================================================================================================
        Dim n1, n2, k1 As Integer, Mx1 As Double
        x4 = 0 : x3 = 0
        'détermination du point le plus chargé
        With PlanCont(i1 - 1)
            Select Case .Type_Acier_Appui_Droit
                Case 1
                    n1 = CInt(.TS_AppD(ikk - 1).X1acier * 100) : n2 = CInt(.TS_AppD(ikk - 1).X1acierLS * 100)
                Case 2
                    n1 = CInt(.LitSupD(ikk - 1).X1acier * 100) : n2 = CInt(.LitSupD(ikk - 1).X1acierLS * 100)
            End Select
        End With
        'balayage et recherche des point d'intersection
        For k1 = n1 To n2 Step 2
            Mx1 = (Mur(ELU_ELS, i1, 3, ikk) - Mur(ELU_ELS, i1, 3, ikk - 1)) / (n2 - n1)                                     'équation y=b(2) : (1-->3)  y=b(3)
            Mx1 = Mx1 * (k1 - n1) + Mur(ELU_ELS, i1, 3, ikk - 1)
            If Math.Abs(Mx1) < 0.000000000000001 Then Mx1 = 0
            If Mx1 < -M3d(ELU_ELS, i1, k1) Then
                x3 = k1
                ' As on the left span end, the walk goes leftward and needs a covered point before
                ' index 0.
                Do
                    x3 = x3 - 1
                Loop While Mx1 < -M3d(ELU_ELS, i1, x3)                                                          'on cherche le point d'intersection max (le plus à droite) -->Max(x4)
                x3 = k1 - x3                                                                             'boucle A0
                If x3 > x4 Then x4 = x3                                                                             'Boucle cam7
            End If
        Next k1
    End Sub

    Private Sub Moment_resistant_Lit_Acier(ByVal ELU_ELS As Integer, ByVal i1 As Integer, ByVal j As Integer, ByVal Mu As Double, ByVal d As Double, ByVal Ainf As Double, ByRef MuR(,,,) As Double)
        'Procédure permettant de déterminer le moment résistant ainsi que l'acier maximum tendu
        '=======================================================================================================================================================================================================================================

        'initialisation des variables
        Dim As1, As2 As Double : As1 = 0 : As2 = 0
        Dim h1, MR1 As Double
        Dim nombre_rangée As Integer                                                                                                'nombre de rangées d'aciers

        'charge des variables As1, As2 et nombre de rangée
        With PlanCont(i1 - 1)
            Select Case j
                Case 1                                                                                                          'en travée
                    If .Type_Acier_Travée = 1 Then
                        As1 = aci.As_long(.TS_trav(0).indTS)
                        If .TS_trav.Count = 2 Then As2 = aci.As_long(.TS_trav(1).indTS)
                        nombre_rangée = .TS_trav.Count
                    Else
                        ' Bar area is divided by Ly to give an area per unit of Ly, comparable
                        ' with the mesh values.
                        As1 = .LitInf(0).Aire / .Ly 'initialisation des variables
                        If .LitInf.Count = 2 Then As2 = .LitInf(1).Aire / .Ly
                        nombre_rangée = .LitInf.Count
                    End If
                Case 2                                                                                                          'sur appui gauche
                    If .Type_Acier_Appui_Gauche = 1 Then
                        As1 = aci.As_long(.TS_AppG(0).indTS)
                        If .TS_AppG.Count = 2 Then As2 = aci.As_long(.TS_AppG(1).indTS)
                        nombre_rangée = .TS_AppG.Count
                    Else
                        As1 = .LitSupG(0).Aire / .Ly : If .LitSupG.Count = 2 Then As2 = .LitSupG(1).Aire / .Ly
                        nombre_rangée = .LitSupG.Count
                    End If
                Case 3                                                                                                          'sur appui droit
                    If .Type_Acier_Appui_Droit = 1 Then
                        As1 = aci.As_long(.TS_AppD(0).indTS)
                        If .TS_AppD.Count = 2 Then As2 = aci.As_long(.TS_AppD(1).indTS)
                        nombre_rangée = .TS_AppD.Count
                    Else
                        As1 = .LitSupD(0).Aire / .Ly : If .LitSupD.Count = 2 Then As2 = .LitSupD(1).Aire / .Ly
                        nombre_rangée = .LitSupD.Count
                    End If
            End Select
        End With

        'calcul section acier et moment résistant
        If Math.Abs(Mu) < 0.000001 Then                                                                                             'si moment faible --> positionnement facultatif section acier
            With PlanCont(i1 - 1)
                Select Case j
                    Case 1
                        MuR(1, i1, j, 1) = 0 : MuR(1, i1, j, 2) = 0 : MuR(1, i1, j, 3) = 0 : MuR(1, i1, j, 4) = 0
                        h1 = .H - .dInf
                    Case 2
                        h1 = .H - .dSupG
                    Case 3
                        h1 = .H - .dSupD
                End Select
                Select Case nombre_rangée
                    Case 1 'une rangée d'armatures
                        ' This branch writes to the ELU slot (1) whatever ELU_ELS is, with a width
                        ' of 1.
                        Call Moment_Resistant(1, .H, h1, As1, MR1) : MuR(1, i1, j, 1) = MR1 : MuR(1, i1, j, 4) = MR1
                    Case 2 'deux rangée d'armatures
                        Call Moment_Resistant(1, .H, h1, As1 + As2, MR1) : MuR(1, i1, j, 4) = MR1 : MuR(1, i1, j, 2) = MuR(1, i1, j, 4)
                        ' With two layers, the first layer's share is taken in proportion to its
                        ' area.
                        MuR(1, i1, j, 1) = MuR(1, i1, j, 4) * As1 / (As1 + As2)
                End Select
            End With
        Else
            ' The resistance is the applied moment scaled by provided over required steel. For
            ' example, Mu 20 with 3.85 provided and Ainf 3.5 gives 22. Ainf must not be zero.
            MuR(ELU_ELS, i1, j, 4) = Mu * (As1 + As2) / (Ainf)
            Select Case nombre_rangée
                Case 1
                    MuR(ELU_ELS, i1, j, 3) = 0 : MuR(ELU_ELS, i1, j, 2) = 0
                    MuR(ELU_ELS, i1, j, 1) = MuR(ELU_ELS, i1, j, 4)
                Case 2
                    MuR(ELU_ELS, i1, j, 3) = 0 : MuR(ELU_ELS, i1, j, 2) = Mu * (As1 + As2) / (Ainf) '(a1 + a 2) = As
                    MuR(ELU_ELS, i1, j, 1) = Mu * As1 / (Ainf)
            End Select
        End If

    End Sub

    Private Sub Moment_Resistant(ByVal bw As Double, ByVal h As Double, ByVal Cinf As Double, ByVal Ainf As Double, ByRef MrELU As Double, Optional ByVal Csup As Double = 0, Optional ByVal Asup As Double = 0, Optional ByVal i1 As Integer = 0, Optional ByVal Mode As Integer = 0)
        'procédure de calcul du moment resistant. Entrer coté superieur (optionnel), calcul effectué par approximations successives
        '=======================================================================================================================================
        Dim a, b, c, d, e, y, x, z, t, coefd As Double
        Dim ajuste As Double
        Dim ss, ssp, εs_inf, εs_sup, α As Double 'dim variables calcul de y (axe neutre) après ajustement
        ' b is the concrete design strength and is used as z below. c is the steel design yield
        ' stress and is the start value for both steel stresses x and y.
        b = bet.fck / bet.γcd                                                                                                                       'traction max avant plastification 
        c = aci.fyk / aci.γsd                                                                                                                       'compression max avant plastification
        x = c : y = c
        Dim ITS As Integer = 0
        z = b 'init param
        ' a is the effective depth, because callers pass the cover h − d as Cinf.
        a = h - Cinf
        ' The first guess of the block depth comes from force balance with both steels at yield.
        d = (Ainf * y - Asup * x) / (0.8 * bw * z) 'init algo "ajustement y"
        e = d

        'approximations successives (ajustement coeff d ) du moment résistant (y max)
        coefd = 1
        ' Each pass averages the neutral-axis depth d with the depth e that balances the steel
        ' force. The loop stops when the relative gap |d − e| / e is under 1 %, or after 100
        ' passes with a warning.
        Do
            ITS = ITS + 1
            d = (d + e) / 2
            α = d / a 'encastré : α=d/(h-Cinf)
            εs_sup = 0.0035

            Select Case aci.Classe
                Case 1 'palier plastique horizontal
                    εs_inf = 0.0225
                    ' The limits 0.135, 0.072 and 0.0493 are where both strain limits are reached
                    ' at once: α = 0.0035 / (0.0035 + εs_inf), e.g. 0.0035 / 0.026 = 0.1346 for
                    ' class 1. Above the limit the concrete strain 0.0035 governs and the bottom
                    ' steel strain is recomputed from α; below it the steel stays at its ultimate
                    ' strain.
                    If α > 0.135 Then 'el : β(εs_inf)
                        ss = εs_sup * (d - Csup) / d
                        εs_inf = εs_sup * (1 - α) / α
                    Else
                        ss = εs_inf * (d - Csup) / (a - d)
                    End If
                    ' The 0.00217 threshold equals c / 200000 only when c is about 435 MPa (fyk
                    ' 500 with γs 1.15). Below it the stress is elastic (200000 × strain); above
                    ' it a hardening branch is added to c.
                    If ss > 0.00217 Then x = c + (ss - 0.00217) * 1111 Else x = aci.Es * ss 'si su ou s > s2 : ajout de la longueur plastique
                    If εs_inf > 0.00217 Then y = c + (εs_inf - 0.00217) * 1111 Else y = aci.Es * εs_inf
                Case 2 'palier plastique horizontal
                    εs_inf = 0.045
                    If α > 0.072 Then 'el : β(εs_inf)
                        ss = εs_sup * (d - Csup) / d
                        εs_inf = εs_sup * (1 - α) / α
                    Else
                        ss = εs_inf * (d - Csup) / (a - d)
                    End If
                    If ss > 0.00217 Then x = c + (ss - 0.00217) * 842 Else x = aci.Es * ss 'si su ou s > s2 : ajout de la longueur plastique
                    If εs_inf > 0.00217 Then y = c + (εs_inf - 0.00217) * 1111 Else y = aci.Es * εs_inf
                Case 3 'palier plastique horizontal
                    εs_inf = 0.0675
                    If α > 0.0493 Then 'el : β(εs_inf)
                        ss = εs_sup * (d - Csup) / d
                    Else
                        ss = εs_inf * (d - Csup) / (a - d)
                    End If
            End Select

            e = (Ainf * y - Asup * x) / (0.8 * bw * z)  'correction "y"
            ' e must stay positive (Ainf·y greater than Asup·x). If e is zero the ratio divides by
            ' zero, and if e is negative the stop test can never pass.
            ajuste = Math.Abs(d - e) / e  ' coeff de régression "d"
            If ajuste < coefd Then
                coefd = ajuste 'capture du meilleur "d" dans d
                ssp = (d + e) / 2 ' capture axe neutre
                t = (0.8 * bw) * d * z * (a - 0.4 * d) + Asup * x * (a - Csup)
            End If
            If ITS = 100 Then
                Dim msgdivers As String = String.Empty
                Select Case Mode
                    Case 1
                    Case 2
                    Case 3 : msgdivers = "Vérification etaiement - travée n°" & i1.ToString & " : calcul du moment résistant - sortie de l'algorithme à 100 itération car précision non atteinte -  Δ = " & (ajuste * 100).ToString("#0.00") & "%." & Environment.NewLine & _
                        "   - meilleure précision atteinte :  Δ = " & (coefd * 100).ToString("#0.00") & "%." & Environment.NewLine & "   -  Y (axe neutre) = " & (ssp * 100).ToString("#0.0") & " cm." & vbNewLine & "   -  Mt résistant ELU = " & (t * 1000).ToString("#0.00") & " kN.m."
                End Select
                If msgdivers <> String.Empty Then Aff.msg_Avertiss.Add(msgdivers)
                Exit Do
            End If
        Loop Until ajuste < 0.01

        ' One more average is taken after the loop ends, so MrELU uses a depth half a step beyond
        ' the last tested one. It is not the depth kept in ssp and t.
        d = (d + e) / 2
        ' This is the rectangular block 0.8·d wide with its force at 0.4·d, plus the top steel. In
        ' m and MPa the result is MN·m. For example, bw 1, d 0.02, z 20, a 0.15 gives 0.8 × 0.02 ×
        ' 20 × 0.142 = 0.0454 MN·m, or 45.4 kN·m, which is why the message multiplies by 1000.
        MrELU = (0.8 * bw) * d * z * (a - 0.4 * d) + Asup * x * (a - Csup)                                                                              'calcule le moment résistant

    End Sub

    Private Sub Calcul_armature_flexion_ELS(ByVal i1 As Integer, ByVal j As Integer, ByVal n As Double, ByVal Mu As Double, ByRef As_ELS As Double)
        '=======================================================================================================================================================================================================================================
        'sous programme de calcul de la section d'acier nécessaire pour équilibrer le moment sollicitant (diagramme rectangulaire)
        '=======================================================================================================================================================================================================================================

        'contraintes de compression sur le béton
        Dim a, b, c, d As Double
        Dim msg, Msgpartie As String
        c = 0.6 * bet.fck                                                                                                                 'calcule la contrainte de comp. max du beton
        ' c is the 0.6·fck compression limit. The relative neutral-axis depth is a = c / (c +
        ' 0.8·fyk / n). For example, fck 25 and fyk 500 with n 15 give 15 / (15 + 26.67) = 0.36.
        With PlanCont(i1 - 1)
            'calcul de la position de l'axe neutre
            a = c / ((0.8 * aci.fyk / n) + c)
            Select Case j
                Case 1 : d = .dInf
                Case 2 : d = .dSupG
                Case 3 : d = .dSupD
            End Select
            'calcul du moment de la section de beton comprimé - type rectangulaire
            b = 1 * d ^ 2 * c * a * (1 - a / 3) / 2
            ' b is the largest moment the compressed concrete can carry with width 1. For d 0.17
            ' it is 0.0289 × 15 × 0.36 × 0.88 / 2 = 0.069 MN·m. A 1 % margin is allowed before the
            ' warning.
            If Mu > b * (1 + 0.01) Then                                                                                                'brancement si MR < au moment resistant de la section
                If j = 1 Then Msgpartie = "en travée: "
                If j = 2 Then Msgpartie = "sur appui gauche: "
                If j = 3 Then Msgpartie = "sur appui droit: "
                msg = "ELS - Vérification des contraintes - Travée n°" & i1.ToString & " - moment " & Msgpartie & "section de poutre insuffisante pour équilibrer le moment ! Modifiez la géométrie de la poutre."
                Aff.msg_Avertiss.Add(msg)
                ' Setting Mu to 0 and d to 1 makes the returned As_ELS zero, so the warning is the
                ' only signal to the caller.
                Mu = 0 : d = 1
            Else
                ' This is the lever arm z = d(1 − a/3) of the triangular stress block.
                d = d * (1 - a / 3) 'distance entre db.comp et le centre des aciers tendus
            End If
            'la section d'acier nécessaire pour équilibrer le moment sollicitant
            As_ELS = Mu / (d * 0.8 * aci.fyk)
        End With
    End Sub
    Private Sub Point_intersection_moment_negatif(ByVal ELU_ELS As Integer, ByVal i1 As Integer, ByVal j As Integer, ByVal ikk As Integer, ByVal MuR(,,,) As Double, ByVal courbe_moment As Integer,
                                                  ByVal x0(,,) As Integer, ByVal x1Min(,) As Integer, ByVal Mid(,,) As Double, ByRef Xmur As Double)

        '========================================================================================================================================================================================
        'Cette procédure permet de déterminer la position sur la travée de l'intersection entre le moment résistant et le moment isostatique d'une travée
        '========================================================================================================================================================================================

        'calcule de la position sur poutre----------------------------------------------------------------------------------
        Dim i, n2 As Integer
        With PlanCont(i1 - 1)
            ' x0 is declared ByVal, but an array is a reference type. The inflexion index written
            ' into it when courbe_moment is 1 is therefore seen by the caller.
            Select Case j
                Case 2 'moments aux appuis de gauche
                    'détermine le point d'inflexion-------------------------------------------------------------------------
                    If courbe_moment = 1 Then x0(ELU_ELS, i1, 1) = x1Min(ELU_ELS, i1) 'boucle A
                    For i = 0 To x0(ELU_ELS, i1, 1)
                        ' The scan runs from the left end only up to the inflexion point. The
                        ' first point where the resistance exceeds the hogging moment gives the
                        ' end of the cover, in metres (index / 100).
                        If MuR(ELU_ELS, i1, j, ikk - 1) > -Mid(ELU_ELS, i1, i) Then Xmur = i / 100 : Exit Sub 'cam9
                    Next i 'next cam10 : une rangée de moins car en umérotation CA2, appui_g = 0
                    ' If no point qualifies, the default is al plus 1 cm.
                    Xmur = .al + 0.01
                Case 3 'moments aux appuis de droit
                    'détermine le point d'inflexion-------------------------------------------------------------------------
                    If courbe_moment = 1 Then x0(ELU_ELS, i1, 2) = x1Min(ELU_ELS, i1) 'boucle A
                    n2 = CInt(Math.Truncate((.a1 + .Lcx + .a2) * 100))
                    ' From the inflexion point to the far end, the first point where the applied
                    ' moment exceeds the resistance is found. Xmur keeps the point before it,
                    ' which is still covered.
                    For i = x0(ELU_ELS, i1, 2) To n2
                        If MuR(ELU_ELS, i1, j, ikk - 1) < -Mid(ELU_ELS, i1, i) Then Xmur = (i - 1) / 100 : Exit Sub 'cam9
                    Next i 'next cam10
                    ' If no point qualifies, the default is the full length minus al and 1 cm.
                    Xmur = .a1 + .Lcx + .a2 - .al - 0.01
            End Select
        End With

    End Sub

    Private Sub Point_intersection_moment_positif(ByVal ELU_ELS As Integer, ByVal i1 As Integer, ByVal ikk As Integer, ByVal appui As Integer, ByVal MuR(,,,) As Double, ByVal m1d(,,) As Double, ByRef Xmur As Double)
        ''=================================================================================================================================================================================================
        'Cette procédure permet de déterminer la position sur la travée de l'intersection entre le moment résistant et le moment isostatique d'une travée
        '=================================================================================================================================================================================================

        Dim i As Integer, j As Integer : j = 1
        Dim n2 As Integer
        With PlanCont(i1 - 1)
            n2 = CInt(Math.Truncate(.Lcx * 100))                                                                                'longueur en travée de la portée de calcul (nbre de points)
            If appui = 1 Then                                                                                                   'cam4 : vérification intersection sur appui gauche
                ' If no crossing is found, Xmur stays at the support face: 0 on the left, Lcx on
                ' the right.
                Xmur = 0
            Else                                                                                                                'cam15 : vérification intersection sur appui droit
                Xmur = n2 / 100
            End If

            ' j acts as a two-phase state. Phase 1 looks for the first point where the applied
            ' moment rises above the resistance. Phase 2 (right support only) looks for where it
            ' falls back below.
            For i = 0 To n2
                Select Case j
                    Case 1                                                                                                      'vérifie une égalité et passage de la partie décroissante à l'horizontale
                        If MuR(ELU_ELS, i1, 1, ikk - 1) < m1d(ELU_ELS, i1, i) Then
                            Xmur = (i - 1) / 100
                            If appui = 1 Then 'cam15
                                ' At i = 0, i − 1 gives −0.01 m, so the value is clamped to the
                                ' support face.
                                If Xmur < 0 Then Xmur = 0      '===> erreur de proximité CAD sur appui 11/08/2018 
                                Exit For 'exit sub≠1>appui_gauche : Exit for ==>appui_droit
                            Else
                                j = 2
                            End If
                        End If
                    Case 2                                                                                                      'zone horizontale ou croissante
                        If MuR(ELU_ELS, i1, 1, ikk - 1) > m1d(ELU_ELS, i1, i) Then Xmur = (i) / 100 : Exit For
                End Select
            Next i
        End With
    End Sub

    Private Sub Verification_armature_flexion_ELS(ByVal i1 As Integer, ByVal j As Integer, ByVal Mu As Double, ByVal n As Double, Optional ByRef y1 As Double = 0, Optional ByRef Izz As Double = 0, Optional ByRef σbc As Double = 0, Optional ByRef σsc As Double = 0, Optional ByRef σs As Double = 0, Optional ByRef msg As String = "", Optional ByRef fctmfl As Double = 0, Optional ByRef σfl As Double = 0, Optional ByVal Orientation As Integer = 1, Optional ByRef I_non_Fiss As Boolean = False)
        'sous programme de vérification des contraintes limites à l'ELS (centre de la travée ou de l'appui)
        '================================================================
        'pour la section en travée, 3 cas :
        'fissuration préjudiciable : vérif. flexion simple
        'pour la section en travée, 3 cas :
        'fissuration très préjudicable : vérif. flexion composé
        '================================================================
        'allocation variables locales
        Dim Y As Integer : Y = 1 : Dim As1 As Double = 0 : Dim As2 As Double = 0
        'allocation variables de la section
        Dim A As Double
        Dim d1 As Double
        'calcul des coefficients équation du 2ème degré en ELS
        Dim U, Q, p, Cn As Double
        With PlanCont(i1 - 1)
            Select Case j
                Case 1 'en travée
                    Select Case .Type_Acier_Travée
                        Case 1 'treillis soudé en travée
                            ' Only the span check uses Orientation. 1 takes longitudinal steel per
                            ' Ly; any other value takes transverse steel (As_trans, or LitInf_Y
                            ' per Lx). Supports always use longitudinal steel.
                            If Orientation = 1 Then
                                As1 = aci.As_long(.TS_trav(0).indTS) : If .TS_trav.Count = 2 Then As1 = As1 + aci.As_long(.TS_trav(1).indTS)
                            Else
                                As1 = aci.As_trans(.TS_trav(0).indTS) : If .TS_trav.Count = 2 Then As1 = As1 + aci.As_trans(.TS_trav(1).indTS)
                            End If
                        Case 2 'armature en travée
                            If Orientation = 1 Then
                                If .LitInf.Count = 2 Then As1 = (.LitInf(0).Aire + .LitInf(1).Aire) / (.Ly) Else As1 = .LitInf(0).Aire / .Ly
                            Else
                                If .LitInf_Y.Count = 2 Then As1 = (.LitInf_Y(0).Aire + .LitInf_Y(1).Aire) / (.Lx) Else As1 = .LitInf_Y(0).Aire / .Lx
                            End If
                    End Select : d1 = .dInf
                Case 2 'sur appui gauche
                    Select Case .Type_Acier_Appui_Gauche
                        Case 1 'treillis soudé sur appui gauche
                            As1 = aci.As_long(.TS_AppG(0).indTS) : If .TS_AppG.Count = 2 Then As1 = As1 + aci.As_long(.TS_AppG(1).indTS)
                        Case 2 'armature sur appui gauche
                            If .LitSupG.Count = 2 Then As1 = (.LitSupG(0).Aire + .LitSupG(1).Aire) / (.Ly) Else As1 = .LitSupG(0).Aire / .Ly
                    End Select : d1 = .dSupG
                Case 3 'sur appui droit
                    Select Case .Type_Acier_Appui_Droit
                        Case 1 'treillis soudé sur appui droit
                            As1 = aci.As_long(.TS_AppD(0).indTS) : If .TS_AppD.Count = 2 Then As1 = As1 + aci.As_long(.TS_AppD(1).indTS)
                        Case 2 'armature sur appui droit
                            If .LitSupD.Count = 2 Then As1 = (.LitSupD(0).Aire + .LitSupD(1).Aire) / (.Ly) Else As1 = .LitSupD(0).Aire / .Ly
                    End Select : d1 = .dSupD
            End Select
            'vérification contrainte maximum en ELS-QP
            If As2 < 0.00001 Then Cn = 0 'éviter arithmétique incertaine
            'calcul position axe neutre---------------------------------------------
            If .Prefa Then 'ajout prefa 03/08/2022
                If .Prefa_Contrainte Then
                    ' Uncracked transformed section of width 1: y1 is its centroid measured from
                    ' the compressed face, and Izz is the gross inertia plus n times the steel
                    ' terms.
                    y1 = 1 * .H ^ 2 / 2 + n * (As2 * Cn + As1 * d1)
                    y1 = y1 / (1 * .H + n * (As2 + As1)) 'équadiff
                    Izz = 1 * .H ^ 3 / 12 + 1 * .H * (.H / 2 - y1) ^ 2 + n * (As2 * (y1 - Cn) ^ 2 + As1 * (d1 - y1) ^ 2) 'équadiff
                    σfl = Mu / (Izz / (.H - y1)) 'ajout 28/07/2022
                    ' The flexural tensile strength is raised by (1.6 − H), with H in metres, but is never
                    ' taken below fctm.
                    fctmfl = Math.Max((1.6 - .H) * bet.fctm, bet.fctm) 'ajout 28/07/2022 - majoration résistance en traction
                    ' If the tensile stress exceeds this strength, the section is treated as
                    ' cracked and Y = 1 sends it to the cracked calculation below.
                    If σfl > fctmfl Then
                        Y = 1 : msg = "σfl (= " & σfl.ToString("#0.00") & "MPa) > fctmfl (= " & fctmfl.ToString("#0.00") & "MPa) - NS"
                    Else
                        msg = "σfl (= " & σfl.ToString("#0.00") & "MPa) < fctmfl (= " & fctmfl.ToString("#0.00") & "MPa) - OK"
                        'calcul contrainte
                        σbc = Mu * y1 / Izz : σs = n * Mu * (d1 - y1) / Izz : Y = 2 : I_non_Fiss = True
                    End If
                Else
                    Y = 1
                End If
            End If
            ' Y is 1 unless the uncracked check passed, so every non-precast or unchecked section
            ' is taken as cracked.
            If Y = 1 Then
                I_non_Fiss = False
                ' The neutral axis solves 0.5·y² + n·ΣA·y − n·ΣA·d = 0, taking the positive root.
                ' For example, n 15, As1 3.85e-4 and d1 0.17 give y1 ≈ 0.039 m and Izz ≈ 1.19e-4
                ' m⁴.
                A = 0.5 : U = n * (As1 + As2) : Q = -n * (As1 * d1 + As2 * Cn)
                'calcul de l'axe neutre
                p = U ^ 2 - 4 * A * Q : p = Math.Sqrt(p) : y1 = (-U + p) / (2 * A)
                'calcul de l'inertie----------------------------------------------------
                Izz = 1 * y1 ^ 3 / 3 + n * As2 * (y1 - Cn) ^ 2 + n * As1 * (d1 - y1) ^ 2
                'calcul contrainte
                σbc = Mu * y1 / Izz
                ' σsc is only written when there is compression steel; otherwise it keeps the
                ' value passed in.
                If As2 > 0.0001 Then σsc = n * Mu * (y1 - Cn) / Izz
                σs = n * Mu * (d1 - y1) / Izz
            End If
        End With

    End Sub

End Module
