' Sizes the reinforcement of one slab panel, General.PlanCont(i1 - 1), for one zone: the span (j =
' 1), the left or right support (2, 3) or the four-support case (4). One routine picks welded mesh
' sheets in one or two layers from the steel catalogue; the other picks a bar count and diameter
' of loose bars, plus transverse bars in the span. Both first raise the required areas to the
' minimum from Pourcent_mini_acier_flexion, which reads the incoming d. They then write the chosen
' reinforcement into the panel's list for that zone and return a new effective depth through the
' ByRef d. On failure they show a message box, set the ByRef flag to False and return early.
Imports System.Math
Imports VB = Microsoft.VisualBasic

Partial Module Code_Eurocode

    Private Sub Aciers_longitudinaux_par_lit_TS_4appuis(i1 As Integer, j As Integer, AcX As Double, AcY As Double, N_Interval As Integer, ByRef d As Double, ByRef str() As Double, ByRef Verif As Boolean)

        Dim Estrib As Double
        Dim ind, i3, Nb_Lit As Integer
        Dim As_Trans1, As_Trans_Lit1, As_Trans2, Min_ACu_long, Ep As Double
        Dim NbrLit As New Ferraillage_TS
        Dim TS_trav As New Ferraillage_TS
        Dim TS_Suppl As New Ferraillage_TS
        Dim AsL1, AsL2 As Double
        Dim Act1() As Double = {0, 0, 0, 0}
        Dim GoodSolution As Boolean = True
        Dim Verif_As_Trans As Boolean = False
        Dim Vl(3, 3) As Double

        ' Gap used between two mesh layers: aggregate size plus 5 mm, never below 20 mm (dg = 0.02
        ' gives 0.025).
        Estrib = Max(General.bet.dg + 0.005, 0.02)
        Dim Pl As Plancher = General.PlanCont(i1 - 1)
        Call Pourcent_mini_acier_flexion(i1, d, Min_ACu_long)

        ' In the span both directions must reach the minimum, which is also reported in str(12).
        ' At supports AcY = 0, so any sheet's transverse area passes.
        Select Case j

            Case 1

                If AcX < Min_ACu_long Then AcX = Min_ACu_long
                If AcY < Min_ACu_long Then AcY = Min_ACu_long
                str(12) = Min_ACu_long

            Case 2, 3, 4

                AcY = 0#

        End Select

        Act1(1) = 0
        Act1(2) = 0
        Nb_Lit = 1
        ind = -1

        ' Scans the catalogue from index 0 and stops at the first sheet flagged TS whose two areas
        ' both strictly exceed the required ones, or at the last entry. Entries not flagged TS
        ' keep the previous sheet's areas.
        Do
            ind = ind + 1

            If General.aci.TS(ind) Then

                'Calcul de l'aire au mètre linéaire de TS requise dans chaque direction

                '***Prédimensionnement de la section d'acier longitudinale requise pour chaque travée ***
                Act1(1) = General.aci.As_long(ind)
                As_Trans1 = General.aci.As_trans(ind)

            End If

        Loop Until Act1(1) > AcX And As_Trans1 > AcY Or ind + 1 = General.aci.nomTS.Count

        ' No single sheet fits. If the zone was limited to one layer, the limit is raised to two
        ' so the pair search below runs; indTS = -1 records that there is no single-layer
        ' solution.
        If Act1(1) < AcX Or As_Trans1 < AcY Then

            If j = 1 And Pl.MaxnbLitTravee = 1 Or (j = 2 Or j = 3 Or j = 4) And Pl.MaxnbLitAppui = 1 Then
                Dim Msg As String = "Vous avez spécifié une solution à 1 lit, or, aprés calcul, 2 lits de TS sont nécessaires. Calcul effectué avec 2 lits. "
                General.Aff.msg_Avertiss.Add(Msg)
                If j = 1 Then Pl.MaxnbLitTravee = 2
                If j = 2 Or j = 3 Or j = 4 Then Pl.MaxnbLitAppui = 2
            End If

            TS_trav.indTS = -1

        ElseIf Act1(1) > AcX And As_Trans1 > AcY Then
            'Sortie de la section d'acier 1'intervale

            TS_trav.indTS = ind
            TS_trav.Intervalle = N_Interval

        End If

        If j = 1 And Pl.MaxnbLitTravee = 2 Or (j = 2 Or j = 3 Or j = 4) And Pl.MaxnbLitAppui = 2 Then
            'Il est necessaire de vérifié si une section double lit est moins coûteuse que la section d'un lit

            ind = 0

            ' 0.1 m² per metre is a sentinel above any real sum of two sheets; the smallest
            ' qualifying sum replaces it.
            Act1(2) = 0.1

            Do
                ind = ind + 1

                If General.aci.TS(ind) Then
                    AsL1 = General.aci.As_long(ind)
                    As_Trans_Lit1 = General.aci.As_trans(ind)
                End If

                ' The inner loop tries only i3 = ind - 1 and then i3 = ind, so a pair is either
                ' two neighbouring catalogue sheets or the same sheet twice.
                i3 = ind - 2

                Do
                    i3 = i3 + 1

                    If General.aci.TS(i3) Then
                        AsL2 = General.aci.As_long(i3)
                        As_Trans2 = General.aci.As_trans(i3)
                    End If

                Loop Until General.aci.TS(ind) And General.aci.TS(i3) And AsL1 + AsL2 > AcX And As_Trans_Lit1 + As_Trans2 > AcY Or i3 = ind

                If General.aci.TS(ind) And General.aci.TS(i3) And AsL1 + AsL2 > AcX And As_Trans_Lit1 + As_Trans2 > AcY Then
                    Verif_As_Trans = True
                    ' Among qualifying pairs, the one with the least total longitudinal area wins;
                    ' its sum is kept in Act1(2) for comparison with the single sheet.
                    If AsL1 + AsL2 < Act1(2) Then
                        Act1(2) = AsL1 + AsL2
                        NbrLit.indTS = ind '1er lit de TS
                        TS_Suppl.indTS = i3 '2eme lit de TS

                        NbrLit.Intervalle = N_Interval
                        TS_Suppl.Intervalle = N_Interval
                    End If

                End If

            Loop While ind + 1 < General.aci.nomTS.Count

            ' No pair reaches both areas, so the zone cannot be covered and nothing is written to
            ' the panel.
            If Verif_As_Trans = False Then
                Dim Msg As String = "Les sectiosn d'acier requise (" & (AcX * 10000.0#).ToString("#,###.00") & " cm² et " & (AcY * 10000.0#).ToString("#,###.00") & " cm²) sont trop importante et ne peuvent être couverte avec 2 lits d'acier."
                MessageBox.Show(Msg, "Module de calcul", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Verif = False
                Exit Sub
            End If

            'si une section double lit est nécessaire, déterminer le nombre de lit approprié pour couvrir les aciers longitudinaux et les aciers transversaux

            If TS_trav.indTS < 0 Or TS_trav.indTS > 0 And Act1(1) > Act1(2) Then
                ' Two layers are used when no single sheet fits, or when a single sheet at an
                ' index above 0 carries more longitudinal area than the best pair. Otherwise the
                ' single sheet is kept.
                Nb_Lit = 2
            Else
                Nb_Lit = 1
            End If

            'classer la section d'acier longitudinale du 1er lit < à celle du 2er lit ( ind1 < ind2)
            If Nb_Lit = 2 And General.aci.As_long(TS_Suppl.indTS) > General.aci.As_long(NbrLit.indTS) Then
                ' After this swap, the first layer holds the sheet with the larger longitudinal
                ' area; i3 serves as the temporary.
                i3 = NbrLit.indTS
                NbrLit.indTS = TS_Suppl.indTS
                TS_Suppl.indTS = i3
                NbrLit.Intervalle = N_Interval
                TS_Suppl.Intervalle = N_Interval
            End If

        End If

        Select Case Nb_Lit

            Case 1
                ' Ep is the distance from the outer face of the steel to the centroid of the
                ' longitudinal bars; for one layer it is half the bar diameter.
                Ep = General.aci.Ølong(TS_trav.indTS) / 2

                Select Case j

                    Case 1

                        Pl.TS_trav.Clear()
                        Pl.TS_trav.Add(TS_trav)

                    Case 2

                        Pl.TS_AppG.Clear()
                        Pl.TS_AppG.Add(TS_trav)

                    Case 3

                        Pl.TS_AppD.Clear()
                        Pl.TS_AppD.Add(TS_trav)

                    Case 4 '4 appuis

                        Pl.TS_AppH.Clear()
                        Pl.TS_AppH.Add(TS_trav)
                        Pl.TS_AppB.Clear()
                        Pl.TS_AppB.Add(TS_trav)

                End Select

            Case 2

                If j = 1 Then

                    If General.aci.Position_Arma = 2 Then
                        ' The centroid is weighted by As_long, with the second layer centred at Ø1
                        ' + gap + Ø2/2. Example: Ø1 = 0.01, Ø2 = 0.008, equal areas, gap 0.025
                        ' gives (0.005 + 0.039) / 2 = 0.022. Without the gap (Position_Arma = 1)
                        ' it gives 0.0095.
                        Estrib = Max(Estrib, General.aci.Ølong(NbrLit.indTS))
                        Estrib = Max(Estrib, General.aci.Ølong(TS_Suppl.indTS))
                        Ep = (General.aci.Ølong(NbrLit.indTS) / 2 * General.aci.As_long(NbrLit.indTS) + (General.aci.Ølong(NbrLit.indTS) + Estrib + General.aci.Ølong(TS_Suppl.indTS) / 2) * General.aci.As_long(TS_Suppl.indTS)) / (General.aci.As_long(NbrLit.indTS) + General.aci.As_long(TS_Suppl.indTS))

                    ElseIf General.aci.Position_Arma = 1 Then
                        Ep = (General.aci.Ølong(NbrLit.indTS) / 2 * General.aci.As_long(NbrLit.indTS) + (General.aci.Ølong(NbrLit.indTS) + General.aci.Ølong(TS_Suppl.indTS) / 2) * General.aci.As_long(TS_Suppl.indTS)) / (General.aci.As_long(NbrLit.indTS) + General.aci.As_long(TS_Suppl.indTS))

                    End If

                Else
                    Ep = (General.aci.Ølong(NbrLit.indTS) / 2 * General.aci.As_long(NbrLit.indTS) + (General.aci.Ølong(NbrLit.indTS) + General.aci.Ølong(TS_Suppl.indTS) / 2) * General.aci.As_long(TS_Suppl.indTS)) / (General.aci.As_long(NbrLit.indTS) + General.aci.As_long(TS_Suppl.indTS))

                End If

                Select Case j

                    Case 1

                        Pl.TS_trav.Clear()
                        Pl.TS_trav.Add(NbrLit)
                        Pl.TS_trav.Add(TS_Suppl)

                    Case 2

                        Pl.TS_AppG.Clear()
                        Pl.TS_AppG.Add(NbrLit)
                        Pl.TS_AppG.Add(TS_Suppl)

                    Case 3

                        Pl.TS_AppD.Clear()
                        Pl.TS_AppD.Add(NbrLit)
                        Pl.TS_AppD.Add(TS_Suppl)

                    Case 4

                        ' In the four-support case the same Ferraillage_TS objects are placed in
                        ' both TS_AppH and TS_AppB.
                        Pl.TS_AppH.Clear()
                        Pl.TS_AppB.Clear()
                        Pl.TS_AppH.Add(NbrLit)
                        Pl.TS_AppH.Add(TS_Suppl)
                        Pl.TS_AppB.Add(NbrLit)
                        Pl.TS_AppB.Add(TS_Suppl)

                End Select
        End Select

        Select Case j

            Case 1

                ' Example: H = 0.20, enrInf = 0.025, Ep = 0.0095 gives d = 0.20 - 0.025 - 0.0095 -
                ' 0.005 = 0.1605. Case 4 leaves d as passed in.
                d = Pl.H - Pl.enrInf - Ep - 0.005

            Case 2, 3

                d = Pl.H - Pl.enrSup - Ep - 0.005

        End Select

        Pl = Nothing

        TS_trav = Nothing
        NbrLit = Nothing
        TS_Suppl = Nothing

    End Sub

    ''' <summary>
    ''' Finds, over a range of bar counts, the count and diameter with the least total area that
    ''' reaches the required main area. In the span it then does the same for transverse bars no
    ''' thicker than the main bar.
    ''' </summary>
    Private Sub Aciers_longitudinaux_par_lit_HA_4appuis(ELU_ELS As Integer, i1 As Integer, j As Integer, AcX As Double, AcY As Double, ByRef d As Double, ByRef verif As Boolean)

        Dim Espmax, Espmin As Integer
        Dim Esp_Sec_Max, Esp_Sec_Min As Integer
        Dim ind, n_Esp As Integer
        Dim Ss2, Longueur As Double
        Dim Acier As New Ferraillage_HA
        Dim Acier2 As New Ferraillage_HA
        Dim ct1 As Boolean = True
        Dim Msg As String
        Dim Pl As Plancher = General.PlanCont(i1 - 1)
        Dim Min_ACu_long As Double
        Dim Lg As Double

        Call Pourcent_mini_acier_flexion(i1, d, Min_ACu_long)
        If AcY < Min_ACu_long Then AcY = Min_ACu_long
        ' In the span d is the depth of the upper (Y) bars; the X bars lie 7 mm lower, as for Afinf.
        If j = 1 Then Call Pourcent_mini_acier_flexion(i1, Pl.H - Pl.enrInf - 0.007, Min_ACu_long)
        ' For the span, AcX gets the minimum recomputed at the lower X-bar depth; for the other
        ' zones it gets the same minimum as AcY.
        If AcX < Min_ACu_long Then AcX = Min_ACu_long

        Select Case j

            Case 1

            Case 2

            Case 3

            Case 4

        End Select


        ' For zones 1 to 3, main bars are spread across Ly with the principal spacing limits; the
        ' four-support case uses Lx and the secondary limits.
        If j <= 3 Then

            ' The widest spacing gives the fewest bars. Example: Ly = 4, spacings 0.25 and
            ' 0.10 give 17 to 40 bars, tried from fewer to more.
            Espmax = Ceiling(Math.Round(Pl.Ly / Pl.EspMaxPrincipal, 6)) + 1
            Espmin = Int(Pl.Ly / Pl.EspminPrincipal)
            Lg = Pl.Ly

        Else

            Espmax = Ceiling(Math.Round(Pl.Lx / Pl.EspMaxSecondaire, 6)) + 1
            Espmin = Int(Pl.Lx / Pl.EspminSecondaire)
            Lg = Pl.Lx

        End If

        ' Ss2 is a 0.1 m² sentinel for the smallest total bar area found; if it is still 0.1 after
        ' the loop, no count succeeded.
        Ss2 = 0.1

        For n_Esp = Espmax To Espmin
            'vérifier si le diamètre de la barre est <= au Ø intérieur entre barres

            ind = -1
            Longueur = 0.2

            ' Takes the first catalogue diameter flagged Ha_Lg whose total area n·π·Ø²/4 reaches
            ' AcX·Lg. Example: AcX = 0.0005, Lg = 4 needs 0.002 m²; 17 bars of 0.012 give 0.00192,
            ' while 17 bars of 0.014 give 0.00262.
            Do

                ind = ind + 1

                If General.aci.Ha_Lg(ind) Then

                    Longueur = n_Esp * PI * General.aci.Ø_Norm(ind) ^ 2 / 4

                End If

                ' The catalogue is exhausted and still short, so this bar count is skipped.
                If ind + 1 >= General.aci.Ø_Norm.Count And Longueur < AcX * Lg Then Continue For

            Loop Until Longueur >= AcX * Lg

            ' Acier is a single object updated in place, so the zone's list always ends up holding
            ' the last and smallest solution.
            If Longueur < Ss2 Then

                Ss2 = Longueur

                With Acier
                    .nbar = n_Esp
                    .φHA = General.aci.Ø_Norm(ind)
                    ' Spacing is computed over Ly here; the four-support case recomputes it over
                    ' Lx below.
                    Call Calcul_Espacement(General.PlanCont(i1 - 1).Ly, n_Esp, .S1, .S2, .Scourant)
                End With

                Select Case j

                    Case 1 'travée

                        Pl.LitInf.Clear()
                        Pl.LitInf.Add(Acier)

                    Case 2 'appuis gauche

                        Pl.LitSupG.Clear()
                        Pl.LitSupG.Add(Acier)

                    Case 3 'appuis droit

                        Pl.LitSupD.Clear()
                        Pl.LitSupD.Add(Acier)

                    Case 4 '4 appuis

                        Pl.LitSupH.Clear()
                        Pl.LitSupB.Clear()

                        With Acier
                            Call Calcul_Espacement(General.PlanCont(i1 - 1).Lx, n_Esp, .S1, .S2, .Scourant)
                        End With

                        Pl.LitSupH.Add(Acier)
                        Pl.LitSupB.Add(Acier)

                End Select

            End If

        Next

        ' The message quotes the largest bar count with the last diameter tried.
        If Ss2 = 0.1 Then

            'vérifier le nombre de barre transversal requis > à  3 barres

            Longueur = Espmin * (General.aci.Ø_Norm(ind) ^ 2) / 4 * PI

            Msg = "Section" & (AcX * 10000.0#).ToString("#,##0.0") & "cm2 Impossible à satisfaire avec " & Espmin.ToString & " Barres de " & (General.aci.Ø_Norm(ind) * 1000.0#).ToString("#") & " mm ( " & (Longueur * 10000.0#).ToString("#,##0.0") & " cm2)." & Environment.NewLine & "Cliquez sur la touche OK"
            MessageBox.Show(Msg, "Plancher BA : module de calcul", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            verif = False
            Exit Sub
        End If

        ' The four-support case has no transverse bars and leaves d unchanged.
        If j = 4 Then Exit Sub

        Ss2 = 0.1

        Select Case j

            Case 2  '3 appuis

                ' Support transverse bars are sized only at interior supports and only when
                ' HA_Trans_Appui is set.
                If i1 = 1 Or General.Aff.HA_Trans_Appui = False Then Exit Sub

            Case 3  '3 appuis

                If i1 = General.PlanCont.Count Or General.Aff.HA_Trans_Appui = False Then Exit Sub

        End Select

        ' Transverse bars run across Lx and use the principal spacing limits.
        Esp_Sec_Max = Ceiling(Math.Round(Pl.Lx / Pl.EspMaxPrincipal, 6)) + 1
        Esp_Sec_Min = Int(Pl.Lx / Pl.EspminPrincipal)

        For n_Esp = Esp_Sec_Max To Esp_Sec_Min

            'vérifier si le diamètre de la barre est <= au Ø intérieur entre barres

            ind = -1
            Longueur = 0.2

            Do

                ind = ind + 1

                If General.aci.Ha_Lg(ind) Then

                    ' Same search as for the main bars, but the target is AcY·Lx.
                    Longueur = n_Esp * PI * General.aci.Ø_Norm(ind) ^ 2 / 4

                End If

                ' Transverse bars must not be thicker than the main bar. Passing that diameter
                ' drops this bar count.
                If General.aci.Ø_Norm(ind) > Acier.φHA Then Continue For

            Loop Until Longueur >= AcY * Pl.Lx

            If Longueur < Ss2 Then

                Ss2 = Longueur

                Select Case j

                    Case 1 'travée

                        With Acier2
                            .nbar = n_Esp
                            .φHA = General.aci.Ø_Norm(ind)
                            Call Calcul_Espacement(General.PlanCont(i1 - 1).Lx, n_Esp, .S1, .S2, .Scourant)
                        End With

                        ' The bar length is taken as Ly plus S1 and S2. When that exceeds the
                        ' longest available bar, Position_Portefeuille is set and Acier2 is added
                        ' twice to LitInf_Y.
                        If (General.PlanCont(i1 - 1).Ly + Acier2.S1 + Acier2.S2) > General.aci.HA_Lg_Max Then
                            General.aci.Position_Portefeuille = True
                        Else
                            General.aci.Position_Portefeuille = False
                        End If

                        Pl.LitInf_Y.Clear()
                        Pl.LitInf_Y.Add(Acier2)
                        If General.aci.Position_Portefeuille = True Then
                            Pl.LitInf_Y.Add(Acier2)

                        End If

                    Case 2, 3 '2eme et 3eme appuis

                        ' At supports no transverse bars are stored; only a warning is recorded,
                        ' once per better bar count found.
                        If General.Aff.HA_Trans_Appui = True Then
                            Msg = "Module acier_longitudinaux_par_lit_HA - aciers transversaux pour armatures supérieures - calcul non implémenté"
                            General.Aff.msg_Avertiss.Add(Msg)

                        End If

                End Select


            End If

        Next

        If j = 1 And Ss2 = 0.1 Then
            Msg = "Section transversale " & (AcY * 10000.0#).ToString("#,##0.0") & " cm2 impossible à satisfaire avec des barres de diamètre inférieur à " & (Acier.φHA * 1000.0#).ToString("#") & " mm." & Environment.NewLine & "Cliquez sur la touche OK"
            MessageBox.Show(Msg, "Plancher BA : module de calcul", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            verif = False
            Exit Sub
        End If

        Select Case j

            Case 1

                ' Example: H = 0.20, enrInf = 0.03, φHA = 0.012 gives d = 0.20 - 0.03 - 0.006 =
                ' 0.164.
                d = Pl.H - Pl.enrInf - Acier.φHA / 2

            Case 2, 3

                d = Pl.H - Pl.enrSup - Acier.φHA / 2

        End Select

        Acier = Nothing
        Acier2 = Nothing
        Pl = Nothing

    End Sub

End Module
