Option Strict Off
Option Explicit On

Imports System.Math

Partial Module Code_Eurocode

    ''' <summary>
    ''' Builds, for span i1 and one limit state, the shifted envelopes. m1d is for positive moments.
    ''' m2d (shifted from the left) and m3d (shifted from the right) are for negative moments.
    ''' Abscissae are integer centimetres from 0 to IcMax, and al*100 is the shift in centimetres;
    ''' assigning it to an Integer rounds it. The optional arrays are indexed without a check, so
    ''' callers must pass allocated ones.
    ''' </summary>
    Private Sub Decalage_moment(ELU_ELS As Integer, Mmax(,,) As Double, Mmin(,,) As Double, i1 As Integer, Optional ByRef courbe_moment As Integer = 0,
                                Optional ByRef x0(,,) As Integer = Nothing, Optional ByRef x1Max(,) As Integer = Nothing, Optional ByRef x1min(,) As Integer = Nothing,
                                Optional ByRef m1d(,,) As Double = Nothing, Optional ByRef m2d(,,) As Double = Nothing, Optional ByRef m3d(,,) As Double = Nothing)
        ' Ce module construit le diagramme enveloppe en prenant en compte le décalage du diagramme des moments dû à la fissuration à
        ' l'ELU. Ce décalage est pris égal à 0.9z (cotg(teta -cotg(alfa))/2
        'pour les ELS : on prendra ELU_ELS = 1
        'pour les ELU: on prendra ELU_ELS = 2

        Dim x0_courante As Integer, Ic0 As Integer, xc0_2 As Integer
        Dim IcMax As Integer
        Dim xc1_2 As Integer
        Dim A As Double, b As Double, m As Double, C As Double
        Dim i As Integer, step_1 As Boolean, X_courante As Integer
        Dim m_s As Double, rampe_d As Double


        ' Example: Lcx = 4.237 gives IcMax = 423, with the fraction of a centimetre dropped.
        IcMax = Truncate(General.PlanCont(i1 - 1).Lcx * 100)

        'Tout d'abord : On recherche le moment max et le plus grand moment min dans la travée : 
        Mmax(ELU_ELS, i1, IcMax) = 0
        ' Starting from 0, x1Max is written only where Mmax is strictly positive. The first of
        ' equal peaks wins, and the end point, zeroed above, never counts.
        A = 0
        For i = 0 To IcMax - 1
            If Mmax(ELU_ELS, i1, i + 1) > A Then
                x1Max(ELU_ELS, i1) = i + 1
                A = Mmax(ELU_ELS, i1, i + 1)
            End If
        Next i

        'Décalage :
        'La première courbe rencontrée à partir de l'appui gauche nous servira de rampe de décalage 
        'Cette rampe est figurée par des moments > 0 et = 0
        courbe_moment = 1
        ' The first span starts in state 2, so it never records a first zero point x0(...,1) here.
        If i1 = 1 Then courbe_moment = 2

        ' States of courbe_moment: 1 means no zero point met yet, 2 means one found, 3 means two
        ' zero points, 4 means a free left edge with a break in the span, and 5 means the last
        ' span with LappD = 0.
        For x_courante = 1 To IcMax
            Select Case courbe_moment
                Case 1
                    If Mmin(ELU_ELS, i1, x_courante) = 0 Then
                        'mémorisation du nez de moment à gauche
                        x0(ELU_ELS, i1, 1) = x_courante
                        If i1 = General.PlanCont.Count And General.PlanCont(i1 - 1).LappD = 0 Then
                            courbe_moment = 5 'On abandonne car on passe directement à une poussée à droite
                            Exit For
                        Else
                            courbe_moment = courbe_moment + 1
                            ' For the last span, the scan stops after the first zero point and
                            ' stays in state 2. State 2 is handled below as a cantilever.
                            If i1 = General.PlanCont.Count Then Exit For   'Cas particulier du moment en porte à faux à l'extrémité droite.
                        End If
                    End If
                Case 2
                    If Mmin(ELU_ELS, i1, x_courante) < 0 Then
                        'mémorisation de l'autre nez de moment 
                        x0(ELU_ELS, i1, 2) = x_courante
                        If i1 = 1 And General.PlanCont(i1 - 1).LappG < 0.05 Then
                            courbe_moment = 4
                            Exit For
                        Else
                            courbe_moment = courbe_moment + 1
                            Exit For
                        End If
                    End If
            End Select
        Next x_courante

        'Recherche de la deuxième courbe de moment max, si la première est maillon faible
        If courbe_moment = 1 Then
            ' x1min is searched only when Mmin never equals exactly 0. It holds the abscissa of
            ' the largest Mmin, which splits the span into its two ramp sides below.
            A = Mmin(ELU_ELS, i1, 0)
            For i = 0 To IcMax - 1
                If Mmin(ELU_ELS, i1, i + 1) > A Then
                    x1min(ELU_ELS, i1) = i + 1
                    A = Mmin(ELU_ELS, i1, i + 1)
                End If
            Next i
        End If

        'RUPTURE A GAUCHE : Recherche du moment minimum avant, pendant et après la rampe de décalage
        For x_courante = 0 To IcMax
            A = Mmax(ELU_ELS, i1, x_courante)
            Select Case x_courante

                ' Before the peak band, the value al ahead is compared; after it, the value al
                ' behind. Within ±al of x1Max, the peak itself is used. These bounds keep Ic0
                ' between 0 and IcMax, so no clamp is needed here.
                Case Is < x1Max(ELU_ELS, i1) - General.PlanCont(i1 - 1).al * 100
                    'On regarde le moment en ce point enveloppe superieure : 
                    Ic0 = x_courante + General.PlanCont(i1 - 1).al * 100
                    rampe_d = Mmax(ELU_ELS, i1, Ic0)
                    'On retient m1d
                    If rampe_d >= A Then m1d(ELU_ELS, i1, x_courante) = rampe_d Else m1d(ELU_ELS, i1, x_courante) = A


                Case x1Max(ELU_ELS, i1) - General.PlanCont(i1 - 1).al * 100 To x1Max(ELU_ELS, i1) + General.PlanCont(i1 - 1).al * 100
                    'dans le champ des moments max 
                    m1d(ELU_ELS, i1, x_courante) = Mmax(ELU_ELS, i1, x1Max(ELU_ELS, i1))

                Case Is > x1Max(ELU_ELS, i1) + General.PlanCont(i1 - 1).al * 100
                    'On regarde le moment en ce point enveloppe superieure : 
                    Ic0 = x_courante - General.PlanCont(i1 - 1).al * 100
                    rampe_d = Mmax(ELU_ELS, i1, Ic0)
                    'On retient m1d
                    If rampe_d >= A Then m1d(ELU_ELS, i1, x_courante) = rampe_d Else m1d(ELU_ELS, i1, x_courante) = A

            End Select

            b = Mmin(ELU_ELS, i1, x_courante)
            Select Case courbe_moment
                Case 1
                    'une  travée
                    Select Case x_courante
                        Case Is <= x1min(ELU_ELS, i1)
                            'on sera du côté de la rampe
                            Ic0 = Int(x_courante - General.PlanCont(i1 - 1).al * 100)
                            If Ic0 < 0 Then Ic0 = 0
                            rampe_d = Mmin(ELU_ELS, i1, Ic0)
                            ' Keeps the lower of the local and the shifted value, so m2d is never
                            ' above Mmin at this point.
                            If rampe_d < b Then m2d(ELU_ELS, i1, x_courante) = rampe_d Else m2d(ELU_ELS, i1, x_courante) = b
                            m3d(ELU_ELS, i1, x_courante) = 0
                        Case Is > x1min(ELU_ELS, i1)
                            'on sera du côté maillon faible
                            Ic0 = x_courante + General.PlanCont(i1 - 1).al * 100
                            ' Shifts that reach past the right end are clamped to read the last
                            ' point, IcMax.
                            If Ic0 > IcMax Then Ic0 = IcMax
                            rampe_d = Mmin(ELU_ELS, i1, Ic0)
                            If rampe_d < b Then m3d(ELU_ELS, i1, x_courante) = rampe_d Else m3d(ELU_ELS, i1, x_courante) = b
                            m2d(ELU_ELS, i1, x_courante) = 0
                    End Select

                Case 2
                    If i1 = General.PlanCont.Count Then
                        'Travée en porte à faux
                        'On sera du côté de la rampe
                        Ic0 = x_courante - General.PlanCont(i1 - 1).al * 100
                        If Ic0 < 0 Then Ic0 = 0
                        rampe_d = Mmin(ELU_ELS, i1, Ic0)
                        ' For the last span, the shifted value replaces Mmin without being
                        ' compared to the local one.
                        m2d(ELU_ELS, i1, x_courante) = rampe_d
                        m3d(ELU_ELS, i1, x_courante) = 0
                    End If
                    If i1 < General.PlanCont.Count Then
                        'On mémorise les abcisses repères
                        xc0_2 = x0(ELU_ELS, i1, 1) - General.PlanCont(i1 - 1).al * 100
                        xc1_2 = x0(ELU_ELS, i1, 1) + General.PlanCont(i1 - 1).al * 100
                        Select Case x_courante
                            Case Is < (xc0_2)
                                'on sera du côté de la rampe
                                Ic0 = x_courante - General.PlanCont(i1 - 1).al * 100
                                If Ic0 < 0 Then Ic0 = 0
                                rampe_d = Mmin(ELU_ELS, i1, Ic0)
                                If rampe_d < b Then m2d(ELU_ELS, i1, x_courante) = rampe_d Else m2d(ELU_ELS, i1, x_courante) = b
                                m3d(ELU_ELS, i1, x_courante) = 0
                            ' Inside the band of ±al around the zero point, both shifted curves
                            ' are kept, one from each side.
                            Case xc0_2 To xc1_2
                                'on sera dans le champ de la dent de requin : on prend la courbe enveloppe la plus rehaussée 
                                Ic0 = x_courante - General.PlanCont(i1 - 1).al * 100  'valeur entière située à gauche 
                                If Ic0 < 0 Then Ic0 = 0
                                rampe_d = Mmin(ELU_ELS, i1, Ic0)
                                If rampe_d < b Then m2d(ELU_ELS, i1, x_courante) = rampe_d Else m2d(ELU_ELS, i1, x_courante) = b

                                Ic0 = x_courante + General.PlanCont(i1 - 1).al * 100  'valeur entière située à droite 
                                If Ic0 > IcMax Then Ic0 = IcMax
                                rampe_d = Mmin(ELU_ELS, i1, Ic0)
                                If rampe_d < b Then m3d(ELU_ELS, i1, x_courante) = rampe_d Else m3d(ELU_ELS, i1, x_courante) = b
                            Case Is > xc1_2
                                'on sera du côté de la maille forte
                                Ic0 = x_courante + General.PlanCont(i1 - 1).al * 100
                                If Ic0 > IcMax Then Ic0 = IcMax
                                rampe_d = Mmin(ELU_ELS, i1, Ic0)
                                If rampe_d < b Then m3d(ELU_ELS, i1, x_courante) = rampe_d Else m3d(ELU_ELS, i1, x_courante) = b
                                m2d(ELU_ELS, i1, x_courante) = 0
                        End Select
                    End If

                Case 3  'Cas où il y a deux noeuds de moment sur une même travée
                    'On mémorise les abcisses repères
                    If (x0(ELU_ELS, i1, 1) + General.PlanCont(i1 - 1).al * 100) > (x0(ELU_ELS, i1, 2) - General.PlanCont(i1 - 1).al * 100) Then
                        xc0_2 = x0(ELU_ELS, i1, 2) - General.PlanCont(i1 - 1).al * 100
                        xc1_2 = x0(ELU_ELS, i1, 1) + General.PlanCont(i1 - 1).al * 100
                        step_1 = True
                    Else
                        xc0_2 = x0(ELU_ELS, i1, 1) + General.PlanCont(i1 - 1).al * 100
                        xc1_2 = x0(ELU_ELS, i1, 2) - General.PlanCont(i1 - 1).al * 100
                        step_1 = False
                    End If
                    Select Case x_courante
                        Case Is < xc0_2
                            'on sera du côté de la première rampe
                            Ic0 = x_courante - General.PlanCont(i1 - 1).al * 100
                            If Ic0 < 0 Then Ic0 = 0
                            rampe_d = Mmin(ELU_ELS, i1, Ic0)
                            m2d(ELU_ELS, i1, x_courante) = rampe_d
                            m3d(ELU_ELS, i1, x_courante) = 0

                        Case xc0_2 To xc1_2
                            'On a dépassé le pallier correspondant à la première rampe
                            'dans le champ de la dent de requin : on détermine la deuxième rampe 
                            If Not step_1 Then
                                m2d(ELU_ELS, i1, x_courante) = 0
                                m3d(ELU_ELS, i1, x_courante) = 0
                            Else
                                Ic0 = x_courante - General.PlanCont(i1 - 1).al * 100  'valeur entière située à gauche
                                If Ic0 < 0 Then Ic0 = 0
                                rampe_d = Mmin(ELU_ELS, i1, Ic0)
                                m2d(ELU_ELS, i1, x_courante) = rampe_d
                                Ic0 = x_courante + General.PlanCont(i1 - 1).al * 100  'valeur entière située à droite 
                                If Ic0 > IcMax Then Ic0 = IcMax
                                rampe_d = Mmin(ELU_ELS, i1, Ic0)
                                m3d(ELU_ELS, i1, x_courante) = rampe_d
                            End If
                        Case Is > xc1_2
                            'on sera du côté de la deuxième rampe
                            Ic0 = x_courante + General.PlanCont(i1 - 1).al * 100
                            If Ic0 > IcMax Then Ic0 = IcMax
                            rampe_d = Mmin(ELU_ELS, i1, Ic0)
                            m3d(ELU_ELS, i1, x_courante) = rampe_d
                            m2d(ELU_ELS, i1, x_courante) = 0
                    End Select

                Case 4   'Cas du bord libre avec rupture dans la travée
                    Ic0 = x_courante + General.PlanCont(i1 - 1).al * 100
                    If Ic0 > IcMax Then Ic0 = IcMax
                    rampe_d = Mmin(ELU_ELS, i1, Ic0)
                    m3d(ELU_ELS, i1, x_courante) = rampe_d
                    m2d(ELU_ELS, i1, x_courante) = 0

                Case 5   'Cas du bord libre avec encastrement
                    Ic0 = x_courante - General.PlanCont(i1 - 1).al * 100
                    If Ic0 < 0 Then Ic0 = 0
                    rampe_d = Mmin(ELU_ELS, i1, Ic0)
                    m2d(ELU_ELS, i1, x_courante) = rampe_d
                    m3d(ELU_ELS, i1, x_courante) = 0

            End Select
        Next x_courante

    End Sub

    Private Sub Aciers_longitudinaux_par_lit_TS(ELU_ELS As Integer, i1 As Integer, j As Integer, Ainf As Double, ByRef d As Double, ByRef str As Double(), ByRef Verif As Boolean)
        Dim Hi As Double, Hs As Double, As_r As Double, Lit_inf As Integer, Asi_r As Double, As_trans As Double, Asi_trans As Double, As_long_min As Double
        Dim i As Integer, j1 As Integer, k As Integer
        Dim MyTs As New Ferraillage_TS, MyTS0 As New Ferraillage_TS, MyTS_inf As New Ferraillage_TS
        Dim As_r_l As Double()
        Dim One_more_lit As Boolean, Ainf_min As Double
        Dim title As String
        Dim one_more_lit_possible As Boolean = False
        Dim As_PF_Min As Double
        Dim Verif_aux As Boolean = True


        Ainf_min = Math.Max(General.bet.dg + 0.005, 0.02)

        As_r_l = New Double(3) {}

        As_r = Ainf  'pour TS1
        Select Case General.PlanCont(i1 - 1).Prefa
            Case False
                Pourcent_mini_acier_flexion(i1, d, As_PF_Min)
                As_long_min = 0.2 * As_PF_Min
            Case Verif_aux
                Pourcent_mini_acier_flexion(i1, d, As_PF_Min)
                As_long_min = 0.2 * As_PF_Min
        End Select

        'Vérification et redressement des informations devant être proposées sur chape inférieure
        Select Case j
            Case 1  'armatures inférieures 
                If As_r < As_PF_Min Then
                    As_r = As_PF_Min
                    As_long_min = 0.2 * As_PF_Min
                End If
                ' The minimum is at least 20 % of the design section Ainf, even when the flexural
                ' minimum is lower. It is saved in str(12).
                If As_long_min < Ainf * 0.2 Then As_long_min = Ainf * 0.2
                str(12) = As_long_min

            Case 2  'Armatures supérieures appui gauche
                ' The left end of the first span gets no top minimum.
                If i1 = 1 Then As_long_min = 0

            Case 3  'Armatures supérieures appui droit
                ' The right end of the last span gets no top minimum.
                If i1 = General.PlanCont.Count Then As_long_min = 0


            Case 4  'Armatures supérieures appui fictif
                As_long_min = 0
        End Select


        As_r_l(1) = 0
        As_r_l(2) = 0
        Lit_inf = 1
        i = -1
        Do
            i = i + 1
            If General.aci.TS(i) Then
                As_r_l(1) = General.aci.As_long(i)
                As_trans = General.aci.As_trans(i)
            End If
        Loop Until As_r_l(1) > As_r And As_trans > As_long_min Or i + 1 = General.aci.nomTS.Count
        If As_r_l(1) < As_r Or As_trans < As_long_min Then
            ' When the span allows only one layer, the limit is raised to two on PlanCont itself
            ' and a warning is queued. Later calls for the same span then also use two layers.
            If j = 1 And General.PlanCont(i1 - 1).MaxnbLitTravee = 1 Or ((j = 2 Or j = 3) And General.PlanCont(i1 - 1).MaxnbLitAppui = 1) Then
                title = String.Empty
                If j = 1 Then
                    General.PlanCont(i1 - 1).MaxnbLitTravee = 2
                    title = "Travée n°" & i1.ToString & " - armatures inférieures"
                End If
                If j = 2 Or j = 3 Then
                    General.PlanCont(i1 - 1).MaxnbLitAppui = 2
                    title = "Travée n°" & i1.ToString & " - armatures supérieures"
                End If

                title = title & "vous avez spécifié une solution à 1 lit, or, aprés calcul, 2 lits de TS sont nécessaires. Calcul effectué avec 2 lits. "
                General.Aff.msg_Avertiss.Add(title)
            End If
            ' -1 flags that no single sheet suffices, which sends the choice to the pair found
            ' below.
            MyTs.indTS = -1
        ElseIf As_r_l(1) > As_r And As_trans > As_long_min Then
            MyTs.indTS = i
        End If

        If j = 1 And General.PlanCont(i1 - 1).MaxnbLitTravee = 2 Or ((j = 2 Or j = 3) And General.PlanCont(i1 - 1).MaxnbLitAppui = 2) Then
            i = 0
            ' 0.1 is a ceiling far above any real pair total, since areas are in m² (0.1 m² is
            ' 1000 cm², as the message below converts). The first valid pair therefore always
            ' replaces it.
            As_r_l(2) = 0.1
            Do
                i = i + 1
                If General.aci.TS(i) Then
                    Hs = General.aci.As_long(i)
                    Asi_trans = General.aci.As_trans(i)
                End If
                j1 = i - 2
                ' j1 starts at i-1, so each sheet is paired only with itself or with the entry
                ' just before it in the catalogue.
                Do
                    j1 = j1 + 1
                    If General.aci.TS(j1) Then
                        Hi = General.aci.As_long(j1)
                        Asi_r = General.aci.As_trans(j1)
                    End If
                Loop Until General.aci.TS(i) And General.aci.TS(j1) And Hs + Hi > As_r And Asi_trans + Asi_r > As_long_min Or j1 = i
                ' A pair is kept only if the upper sheet alone exceeds the flexural minimum and
                ' its own transverse area exceeds As_long_min. Among kept pairs, the smallest
                ' total wins.
                If General.aci.TS(i) And General.aci.TS(j1) And Hs + Hi > As_r And Hs > As_PF_Min And Asi_trans > As_long_min Then
                    one_more_lit_possible = True
                    If Hs + Hi < As_r_l(2) Then
                        As_r_l(2) = Hs + Hi
                        MyTS0.indTS = i
                        MyTS_inf.indTS = j1
                    End If
                End If
            Loop While i + 1 < General.aci.nomTS.Count


            If Not one_more_lit_possible Then   'Cas où la section d'acier est trop importante pour couverture avec deux lits de TS
                ' When the transverse requirement is the one that failed, the message reports
                ' As_long_min instead of the longitudinal section.
                If Asi_trans + Asi_r < As_long_min Then As_r = As_long_min
                title = "La section d'acier requise (" & (As_r * 10000).ToString("#,###.00") & " cm²) est trop importante et ne peut être couverte avec 2 lits d'acier."
                MessageBox.Show(title, "Module de calcul", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Verif = False
                ' This exits before d and the TS lists are updated, so callers must test Verif.
                Exit Sub
            End If
            If MyTs.indTS = -1 Then
                'la solution à un lit de TS n'existe pas pour satisfaire la section d'acier requise
                Lit_inf = 2
                ' The sheet with the larger longitudinal area is kept in MyTS0. It is stored first
                ' and is taken as the layer nearest the face in the centroid below.
                If General.aci.As_long(MyTS_inf.indTS) > General.aci.As_long(MyTS0.indTS) Then
                    k = MyTS0.indTS
                    MyTS0.indTS = MyTS_inf.indTS
                    MyTS_inf.indTS = k
                End If
            Else
                ' When a single-sheet solution exists, two layers are chosen only if their total
                ' area is smaller.
                If As_r_l(1) > As_r_l(2) Then
                    Lit_inf = 2
                Else
                    Lit_inf = 1
                End If
                If Lit_inf = 2 And General.aci.As_long(MyTS_inf.indTS) > General.aci.As_long(MyTS0.indTS) Then
                    'Ordonnancement de TS0 et TS_inf. TS0 doit être au coeur et TS_inf et longeant les parements latéraux.
                    k = MyTS0.indTS
                    MyTS0.indTS = MyTS_inf.indTS
                    MyTS_inf.indTS = k
                End If
            End If
        End If


        Select Case Lit_inf
            Case 1 'une seule TS
                Hs = General.aci.Ølong(MyTs.indTS) / 2

                Select Case j
                    Case 1
                        ' Each list is cleared before adding, so only the latest choice for that
                        ' region remains. For j = 4, the same sheet is stored for both supports H
                        ' and B.
                        General.PlanCont(i1 - 1).TS_trav.Clear()
                        General.PlanCont(i1 - 1).TS_trav.Add(MyTs)
                    Case 2
                        General.PlanCont(i1 - 1).TS_AppG.Clear()
                        General.PlanCont(i1 - 1).TS_AppG.Add(MyTs)
                    Case 3
                        General.PlanCont(i1 - 1).TS_AppD.Clear()
                        General.PlanCont(i1 - 1).TS_AppD.Add(MyTs)
                    Case 4
                        General.PlanCont(i1 - 1).TS_AppH.Clear()
                        General.PlanCont(i1 - 1).TS_AppH.Add(MyTs)
                        General.PlanCont(i1 - 1).TS_AppB.Clear()
                        General.PlanCont(i1 - 1).TS_AppB.Add(MyTs)
                End Select

            Case 2 'deux TS
                ' Depth of the centroid of the two sheets from the face, weighted by longitudinal
                ' area. MyTS0 sits at half its bar diameter. MyTS_inf sits below MyTS0's
                ' longitudinal and transverse bars. Example: MyTS0 with Ølong 0.008, Øtrans 0.006
                ' and area 2, and MyTS_inf with Ølong 0.006 and area 1, give (0.004×2 + 0.017×1)/3
                ' ≈ 0.0083.
                Hs = (General.aci.Ølong(MyTS0.indTS) / 2 * General.aci.As_long(MyTS0.indTS) + (General.aci.Ølong(MyTS0.indTS) + General.aci.Øtrans(MyTS0.indTS) + General.aci.Ølong(MyTS_inf.indTS) / 2) * General.aci.As_long(MyTS_inf.indTS)) / (General.aci.As_long(MyTS0.indTS) + General.aci.As_long(MyTS_inf.indTS))


                Select Case j
                    Case 1
                        General.PlanCont(i1 - 1).TS_trav.Clear()
                        General.PlanCont(i1 - 1).TS_trav.Add(MyTS0)
                        General.PlanCont(i1 - 1).TS_trav.Add(MyTS_inf)
                    Case 2
                        General.PlanCont(i1 - 1).TS_AppG.Clear()
                        General.PlanCont(i1 - 1).TS_AppG.Add(MyTS0)
                        General.PlanCont(i1 - 1).TS_AppG.Add(MyTS_inf)
                    Case 3
                        General.PlanCont(i1 - 1).TS_AppD.Clear()
                        General.PlanCont(i1 - 1).TS_AppD.Add(MyTS0)
                        General.PlanCont(i1 - 1).TS_AppD.Add(MyTS_inf)
                End Select
        End Select

        Select Case j ' Armature inférieures
            Case 1
                ' Effective depth is the slab thickness less the cover of the face concerned and
                ' the depth of the sheet centroid.
                d = General.PlanCont(i1 - 1).H - General.PlanCont(i1 - 1).enrInf - Hs
            Case 2, 3
                d = General.PlanCont(i1 - 1).H - General.PlanCont(i1 - 1).enrSup - Hs
        End Select
        MyTs = Nothing
        MyTS0 = Nothing
        MyTS_inf = Nothing
    End Sub

    ''' <summary>
    ''' Chooses one layer of high-bond bars for region j (1 span, 2 left support, 3 right support, 4
    ''' fictitious support), and transverse bars for the span, then sets d. Each bar count over the
    ''' width is tried, and the count with the smallest total area meeting the requirement is kept.
    ''' </summary>
    Private Sub Aciers_longitudinaux_par_lit_HA(ELU_ELS As Integer, i1 As Integer, j As Integer, Ainf As Double, ByRef d As Double, ByRef str As Double(), ByRef verif As Boolean)
        Dim As_r As Double, As_long_min As Double, long_diag As Double, d1 As Double, As_PF_Min As Double
        Dim i As Integer, k As Integer, imin As Integer, imax As Integer, m As Integer
        Dim As_r_HA1 As Double, As_min_HA As Double
        Dim One_more_lit As Boolean, Verif_aux As Boolean = True
        Dim MyHA_L1 As New Ferraillage_HA, Title As String
        Dim verif_appui As Double


        As_r = Ainf 'Valeur intermédiaire pour adaptation as_r selon le type d'appui
        With General.PlanCont(i1 - 1)
            'On propose des barres longitudinales inférieures, supérieures et des barres transversales (épingles verticales)
            'les barres transversales (épingles verticales) reprennent le cisaillement
            '20% des aciers principaux sont requis sur chape inférieur et 20% des aciers principaux dans les appuis (ici chape supérieure)
            As_long_min = Ainf * 0.2
            str(12) = As_long_min
            Pourcent_mini_acier_flexion(i1, d, As_PF_Min)
            verif_appui = 0.2 * As_PF_Min
            Select Case j
                Case 1 'Travée
                    If As_r < As_PF_Min Then
                        As_r = As_PF_Min
                        As_long_min = verif_appui
                        str(12) = As_long_min
                    End If
                Case 2 'Appui gauche
                    If i1 = 1 Then verif_appui = 0
                Case 3  'Appui droit
                    If i1 = General.PlanCont.Count Then verif_appui = 0
                Case 4  'Appui fictif
                    verif_appui = 0
            End Select

            'J donne la liste des diamètres d'acier HA. Il faut que dans le cadre en avoir au moins n barres (dans notre cas n=3)
            'J'ai prévu de faire 4 cadres. 
            'Avec 5 cadres, on peut avoir de forts espacements. Avec 3 cadres, il est difficile d'avoir des petits espacements
            If j < 4 Then
                ' The bar-count range comes from the spacing limits. Example: Ly 3.0, EspMax 0.33
                ' and Espmin 0.10 give 10 + 1 = 11 to 30 bars, so no gap exceeds EspMax.
                imin = Ceiling(Math.Round(.Ly / .EspMaxPrincipal, 6))
                imax = Int(.Ly / .EspminPrincipal)
                long_diag = .Ly
            Else
                imin = Ceiling(Math.Round(.Lx / .EspMaxSecondaire, 6))
                imax = Int(.Lx / .EspminSecondaire)
                long_diag = .Lx
            End If
            imin = imin + 1
        End With
        ' 0.1 is a ceiling above any usable total. It is tested after the loop to detect that
        ' nothing was kept.
        As_min_HA = 0.1
        For i = imin To imax
            'Source :CASE HA  Avr 2013
            'Il doit y avoir au moins 5 barres non parasismique ou 3 dans le cadre d'une solution parasismique classe DCM
            'Dans les fibres, on doit avoir au moins 3 barres Htor (ici ce seront des barres longitudinale sur chape)
            'STANDARD : ST4, ST6, ST8
            'Il faut que dans le cadre, on puisse loger au moins i barres HA(autorise les valeurs paires et impaires de barres)(3 cadres, 5, 7, 9 barres... )
            k = -1
            Do
                k = k + 1
                ' The required total is As_r times long_diag. The walk stops at the first diameter
                ' giving enough area, or at the end of the list. Entries not flagged Ha_Lg leave
                ' the previous area.
                If General.aci.Ha_Lg(k) Then As_r_HA1 = i * PI * General.aci.Ø_Norm(k) ^ 2 / 4
                If k + 1 = General.aci.Ha_Lg.Count Then Exit Do
            Loop While As_r_HA1 < As_r * long_diag
            ' The strict < keeps the first bar count that reaches the smallest area.
            If As_r_HA1 >= As_r * long_diag And As_r_HA1 < As_min_HA Then
                MyHA_L1 = New Ferraillage_HA
                As_min_HA = As_r_HA1
                With MyHA_L1
                    .nbar = i
                    .φHA = General.aci.Ø_Norm(k)
                    Calcul_Espacement(General.PlanCont(i1 - 1).Ly, i, .S1, .S2, .Scourant)
                End With

                Select Case j
                    Case 1
                        General.PlanCont(i1 - 1).LitInf.Clear()
                        General.PlanCont(i1 - 1).LitInf.Add(MyHA_L1)
                    Case 2
                        General.PlanCont(i1 - 1).LitSupG.Clear()
                        General.PlanCont(i1 - 1).LitSupG.Add(MyHA_L1)
                    Case 3
                        General.PlanCont(i1 - 1).LitSupD.Clear()
                        General.PlanCont(i1 - 1).LitSupD.Add(MyHA_L1)
                    Case 4
                        General.PlanCont(i1 - 1).LitSupH.Clear()
                        General.PlanCont(i1 - 1).LitSupB.Clear()
                        'On vérifie que le module des appuis deux porteurs et à l'envers est présent. Sinon, pas de placement de MyHA en appui supérieur
                        If General.PlanCont(i1 - 1).LappH > 0.05 And General.Aff.EncastPartiel_1_porteur Then
                            With MyHA_L1
                                Calcul_Espacement(General.PlanCont(i1 - 1).Lx, i, .S1, .S2, .Scourant)
                            End With

                            General.PlanCont(i1 - 1).LitSupH.Add(MyHA_L1)
                        End If
                        If General.PlanCont(i1 - 1).LappB > 0.05 And General.Aff.EncastPartiel_1_porteur Then
                            With MyHA_L1
                                Calcul_Espacement(General.PlanCont(i1 - 1).Lx, i, .S1, .S2, .Scourant)
                            End With

                            General.PlanCont(i1 - 1).LitSupB.Add(MyHA_L1)
                        End If
                End Select
            End If
        Next

        'Verification des aciers choisis     
        If As_min_HA = 0.1 Then 'valeur figurée dans As_min_HA au debut du module. Si elle n'a pas changée, c'est qu'aucun acier ne convient
            ' k still holds the last diameter tried, so the message reports imax bars of that
            ' diameter.
            d1 = imax * (General.aci.Ø_Norm(k) ^ 2) / 4 * Math.PI
            Title = "Section" & (As_r * 10000).ToString("#,##0.0") & "cm2 Impossible à satisfaire avec " & imax.ToString & " Barres de " & (General.aci.Ø_Norm(k) * 10000).ToString("#") & " mm ( " & (d1 * 10000).ToString("#,##0.0") & " cm2)." & Environment.NewLine & "Cliquez sur la touche OK"
            MessageBox.Show(Title, "Plancher BA : module de calcul", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            verif = False
            Exit Sub
        End If
        With General.PlanCont(i1 - 1)
            Select Case j 'Armatures inférieures
                Case 1
                    d = .H - .enrInf - MyHA_L1.φHA / 2
                Case 2, 3
                    d = .H - .enrSup - MyHA_L1.φHA / 2
            End Select
        End With

        'Recherche des HA transversales du placage du chapeau
        '20% des aciers principaux sont requis sur chape inférieure et 20% des aciers principaux dans les appuis (ici chape supérieure)
        If j = 2 Then
            ' Transverse bars are sought only for the span and, with HA_Trans_Appui on, for
            ' interior supports.
            If i1 = 1 Or Not General.Aff.HA_Trans_Appui Then 'Appui gauche
                MyHA_L1 = Nothing
                Exit Sub
            End If
        Else
            If j = 3 Then
                If i1 = General.PlanCont.Count Or Not General.Aff.HA_Trans_Appui Then 'appui droit
                    MyHA_L1 = Nothing
                    Exit Sub
                End If
            ElseIf j = 4 Then
                MyHA_L1 = Nothing
                Exit Sub
            End If
        End If

        As_min_HA = 0.1
        imin = Ceiling(Math.Round(General.PlanCont(i1 - 1).Lx / General.PlanCont(i1 - 1).EspMaxSecondaire, 6))
        imin = imin + 1
        imax = Int(General.PlanCont(i1 - 1).Lx / General.PlanCont(i1 - 1).EspminSecondaire)

        For i = imin To imax
            'Source :CASE HA  Avr 2013
            k = -1
            Do
                k = k + 1
                If General.aci.Ha_Lg(k) Then As_r_HA1 = i * PI * General.aci.Ø_Norm(k) ^ 2 / 4
                ' The diameter walk stops at the catalogue index that Indice_Acier gives for the
                ' diameter held in MyHA_L1 at that moment. On the first accepted count, that is
                ' the main bar.
                If k >= Indice_Acier(MyHA_L1.φHA) Then Exit Do
            Loop While As_r_HA1 < As_long_min * General.PlanCont(i1 - 1).Lx
            If As_r_HA1 < As_min_HA Then
                MyHA_L1 = New Ferraillage_HA
                As_min_HA = As_r_HA1
                Select Case j
                    Case 1
                        'pour ces barres, on compte aussi une selon Lx.
                        With MyHA_L1
                            .nbar = i
                            .φHA = General.aci.Ø_Norm(k)
                            Calcul_Espacement(General.PlanCont(i1 - 1).Lx, i, .S1, .S2, .Scourant)

                            'Disposition des armatures inférieures paralleles à 0x
                            'Verification de présence d'armatures selon Ly :
                            'Si présence : préprogrammer la répartition dans les fibres extrêmes
                            'Si absence : considerer que ces armatures sont placées dans les fibres extrême. Elles n'ont pas un effet sur le moment.
                            If General.PlanCont(i1 - 1).Ly + .S1 + .S2 > General.aci.HA_Lg_Max Then General.aci.Position_Portefeuille = True Else General.aci.Position_Portefeuille = False
                        End With
                        General.PlanCont(i1 - 1).LitInf_Y.Clear()
                        General.PlanCont(i1 - 1).LitInf_Y.Add(MyHA_L1)

                        'Cas où les lits sont sur portefeuille
                        If General.aci.Position_Portefeuille Then
                            Dim MyPF As New Ferraillage_HA
                            General.PlanCont(i1 - 1).LitInf_Y.Add(MyPF)
                            ' The second entry copies every field of the first one.
                            General.PlanCont(i1 - 1).LitInf_Y(1).S1 = General.PlanCont(i1 - 1).LitInf_Y(0).S1
                            General.PlanCont(i1 - 1).LitInf_Y(1).S2 = General.PlanCont(i1 - 1).LitInf_Y(0).S2
                            General.PlanCont(i1 - 1).LitInf_Y(1).Scourant = General.PlanCont(i1 - 1).LitInf_Y(0).Scourant
                            General.PlanCont(i1 - 1).LitInf_Y(1).nbar = General.PlanCont(i1 - 1).LitInf_Y(0).nbar
                            General.PlanCont(i1 - 1).LitInf_Y(1).φHA = General.PlanCont(i1 - 1).LitInf_Y(0).φHA
                            General.PlanCont(i1 - 1).LitInf_Y(1).Angle = General.PlanCont(i1 - 1).LitInf_Y(0).Angle
                            MyPF = Nothing
                        End If

                    Case 2, 3
                        If General.Aff.HA_Trans_Appui Then Title = "Module acier_longitudinaux_par_lit_HA - aciers transversaux pour armatures supérieures - calcul non implémenté" : General.Aff.msg_Avertiss.Add(Title)

                End Select

            End If
        Next
        MyHA_L1 = Nothing
    End Sub

    ''' <summary>
    ''' Spreads nbar bars over Longueur, given in metres, and returns the common spacing and the two
    ''' end distances in metres. The work is done in centimetres with 0.1 cm steps. Example:
    ''' Longueur 3.0 and nbar 10 give S_courant = round(300/9) = 33 and a leftover of 3 cm. Then S1
    ''' = 1 and S2 = 2, returned as 0.33, 0.01 and 0.02.
    ''' </summary>
    Private Sub Calcul_Espacement(Longueur As Double, nbar As Integer, ByRef S1 As Double, ByRef S2 As Double, ByRef S_courant As Double)
        Dim stest As Double, i As Integer

        S_courant = Math.Round(Longueur * 100 / (nbar - 1))
        i = 0
        Do
            i = i + 1
            ' Reduce the spacing until the nbar-1 gaps fit inside the length.
            Do
                stest = Longueur * 100 - (nbar - 1) * S_courant
                If stest >= 0 Then Exit Do
                'on resserre de 0.1 cm
                S_courant = S_courant - 1 / 10
                i = i + 1
                ' i counts outer and inner passes together; after 1000, the routine warns and
                ' returns.
                If i > 1000 Then
                    'Gestion erreur : il y a un pb
                    MessageBox.Show("Pb calcul espacement", "Module calcul_espacement", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub

                End If
            Loop
            ' Half the leftover, truncated to whole centimetres, goes to S1 and the rest to S2.
            ' This way S1 + S2 + (nbar-1)·S_courant equals the length.
            S1 = Truncate(stest / 2)
            S2 = Longueur * 100 - S1 - (nbar - 1) * S_courant
            ' Both end distances must be below the spacing. Otherwise the spacing grows by 0.1 cm
            ' and the fit is redone.
            If S1 < S_courant And S2 < S_courant Then Exit Do
            S_courant = S_courant + 1 / 10  'et on remonte de 0.1 cm

        Loop
        S_courant = S_courant / 100
        S1 = S1 / 100
        S2 = S2 / 100
    End Sub

    ''' <summary>
    ''' Returns the diameter of catalogue entry i when it is flagged Ha_Lg, and 0 otherwise.
    ''' </summary>
    Private Function dioL(i As Integer) As Double
        With General.aci
            If .Ha_Lg(i) Then
                dioL = .Ø_Norm(i)
            Else
                dioL = 0
            End If
        End With
    End Function

End Module
