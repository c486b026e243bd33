' Checks crack widths at the serviceability limit for one span, at midspan and at its supports,
' and writes the inputs and results to an RTF report. Fissuration_Calcul_Direct sets the allowed
' width from the exposure flags and works out the modular ratio. For each section it takes the
' service moment and calls Verification_armature_flexion_ELS, then reads the neutral axis depth x
' and the steel stress σs. It passes x to SrmaxEQ711_714, which returns the effective
' reinforcement ratio and the maximum crack spacing through ByRef arguments. The caller turns
' these into the strain difference and the crack width wk, and hands both to
' Tab_Ouverture_Fissure2 with the limit. Both methods read span data from PlanCont.Item(i1 - 1),
' where i1 is one-based, and material data from the shared aci and bet objects.
Imports System.Math

Partial Module Code_Eurocode

#Region "Vérification des états limites de service"


    ''' <summary>
    ''' Runs up to three checks for span i1, in this order: j = 1 for the span, j = 2 for the left
    ''' support and j = 3 for the right support. The moment arrays are indexed as (combination,
    ''' span, position), and this method reads only combination kp = 4.
    ''' </summary>
    Private Sub Fissuration_Calcul_Direct(ByVal i1 As Integer, ByVal Mmax(,,) As Double, ByVal Mmin(,,) As Double, ByVal m1d(,,) As Double, ByVal m2d(,,) As Double, ByVal m3d(,,) As Double, ByRef rtf As To_Rtf.RtfAnsiTextWriter, ByRef verif As Boolean, ByRef Maitrise_Fissuration As Boolean)
        Dim σs As Double
        Dim Mser As Double

        Dim fctm As Double

        Dim x, Srmax As Double
        Dim Δεsm As Double
        Dim kt As Double
        Dim wk, wmax As Double

        Dim αe As Double
        Dim n As Double

        Dim Ec As Double

        Dim Section_Verifiée As Integer
        Dim ix As Integer
        Dim j As Integer

        Dim ρ As Double

        Dim kp As Integer

        ' Output buffers filled by Decalage_moment. i_Mmax(kp, i1) is read later as the position
        ' index into Mmax for the span case.
        Dim ij(4, PlanCont.Count, 2) As Integer
        Dim i_Mmin(4, PlanCont.Count) As Integer
        Dim i_Mmax(4, PlanCont.Count) As Integer

        Dim FI As Double

        kp = 4
        fctm = bet.fctm
        kp = 4

        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 9

        ' Header table of the report. Each row declares cells of 1200, 600, 1000 and 5500, so
        ' widths must stay equal across rows for the columns to line up. The k row merges the unit
        ' and value columns into one 1600 cell.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Variables")
        rtf.EndCell()
        rtf.DeclareCell(600, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Unité")
        rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Valeur")
        rtf.EndCell()
        rtf.DeclareCell(5500, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Observations")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Fct,eff")
        rtf.EndCell()
        rtf.DeclareCell(600, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("MPa")
        rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(fctm.ToString("#0.00"))
        rtf.EndCell()
        rtf.DeclareCell(5500, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("valeur moyenne de la résistance en traction du béton")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' These k1, k2 and k4 figures are only printed text. The values actually used are k1t, k2v
        ' and k4 in SrmaxEQ711_714, so the two places must be changed together.
        rtf.WriteString("k1 - K2 - K4")
        rtf.EndCell()
        rtf.DeclareCell(1600, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("= 0.8 :  = 0.5 :  = 0.425")
        rtf.EndCell()
        rtf.DeclareCell(5500, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("valeurs k1, K2 et K4 pour eq. 7.11")
        rtf.EndCell()
        rtf.EndRow()
        rtf.WriteEndGroup()

        ' Must run before the section loop, because the span case reads i_Mmax, which this call
        ' fills.
        Decalage_moment(kp, Mmax, Mmin, i1, 0, ij, i_Mmax, i_Mmin, m1d, m2d, m3d)

        With PlanCont.Item(i1 - 1)
            ' Sets the allowed crack width from the exposure flags. The first matching branch
            ' wins, so any XD or XS flag gives 0.0002 even when an XC flag is also set. The limit
            ' is in the same length unit as Srmax, so 0.0003 is 0.3 mm when lengths are in metres.
            If .XD1 Or .XD2 Or .XD3 Or .XS1 Or .XS2 Or .XS3 Then
                wmax = 0.0002
            ElseIf .XC2 Or .XC3 Or .XC4 Then
                wmax = 0.0003
            Else
                wmax = 0.0004
            End If

            ' Modular ratio for the service stress calculation. It is either the value the user
            ' forced, or Es divided by the long-term modulus Ecm / (1 + φ), with φ from
            ' Calcul_Coef_Fluage. Example: Ecm 33000 and φ 2 give Ec 11000, so with Es 200000, n ≈
            ' 18.2.
            If aci.n_Forcer_Fl Then
                n = aci.n_Fl
            Else
                Calcul_Coef_Fluage(Aff.t0_Fl, Aff.RH_Fl, Aff.tinf_Fl, FI, rtf)
                Ec = bet.Ecm / (1 + FI)
                n = aci.Es / Ec
            End If

            ' Each pass writes one titled group to the report. Section_Verifiée starts at 1 and is
            ' cleared when a section has nothing to check. The width step after the Select
            ' therefore uses σs, ρ and Srmax only when they were computed in this pass.
            For j = 1 To 3
                If i1 = 1 And .LappG < 0.05 Then j = 3
                If i1 = PlanCont.Count And .LappD < 0.05 Then Exit For

                rtf.WriteStartGroup()
                rtf.NewParagraph()
                rtf.FontSize = 12
                rtf.FontSize = 9

                Section_Verifiée = 1

                Select Case j
                    Case 1 'Travée
                        rtf.BeginRow(70, 70, 70, 70, 70)
                        rtf.DeclareCell(8300, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("Travée n°" & i1.ToString & ": ouverture fissures de flexion en travée")
                        rtf.EndCell()
                        rtf.EndRow()

                        ' The span moment is the largest service moment of combination kp, taken
                        ' at the position Decalage_moment stored. A zero moment is reported as not
                        ' applicable, and no width is computed for it.
                        Mser = Mmax(kp, i1, i_Mmax(kp, i1))
                        ix = CInt(Fix(i_Mmax(kp, i1) - .a1))

                        If Mser = 0 Then
                            rtf.BeginRow(70, 70, 70, 70, 70)
                            rtf.DeclareCell(8300, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                            rtf.BeginCell(True)
                            rtf.WriteString("Sans objet - Moment nul")
                            rtf.EndCell()
                            rtf.EndRow()
                            Section_Verifiée = 0
                        Else
                            ' x and σs are read after this call. x feeds the crack spacing, and σs
                            ' feeds the strain formula further down.
                            Verification_armature_flexion_ELS(i1, j, Mser, n, x, 0, 0, 0, σs, "", 0, 0, 1, False)
                            SrmaxEQ711_714(i1, j, x, ρ, Srmax, rtf, 1)
                        End If
                    Case 2 'Appui gauche
                        ' The first span has no left support check and the last span has no right
                        ' support check. Clearing Section_Verifiée skips the width calculation for
                        ' these cases.
                        If i1 = 1 Then
                            Section_Verifiée = 0
                        Else
                            rtf.BeginRow(70, 70, 70, 70, 70)
                            rtf.DeclareCell(8300, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                            rtf.BeginCell(True)
                            rtf.WriteString("Travée n°" & i1.ToString & ": ouverture fissures de flexion sur appui gauche")
                            rtf.EndCell()
                            rtf.EndRow()

                            ' The support moment at position 0, the left end of the span, is
                            ' negated. A hogging (negative) moment is therefore passed on as a
                            ' positive value, as the flexure check expects.
                            Mser = -m2d(kp, i1, 0)
                            ix = 0
                            Verification_armature_flexion_ELS(i1, j, Mser, n, x, 0, 0, 0, σs, "", 0, 0, 1, False)
                            SrmaxEQ711_714(i1, j, x, ρ, Srmax, rtf, 1)
                        End If
                    Case 3 'Appui droit
                        If i1 = PlanCont.Count Then
                            Section_Verifiée = 0
                        Else
                            rtf.BeginRow(70, 70, 70, 70, 70)
                            rtf.DeclareCell(8300, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                            rtf.BeginCell(True)
                            rtf.WriteString("Travée n°" & i1.ToString & ": ouverture fissures de flexion sur appui droit")
                            rtf.EndCell()
                            rtf.EndRow()

                            ' The position of the right end is the span length Lcx times 100,
                            ' truncated by Fix. For example, Lcx = 4.257 gives ix = 425, so the
                            ' moment arrays are sampled in hundredths of the length unit.
                            ix = CInt(Fix(.Lcx * 100))
                            Mser = -m3d(kp, i1, ix)
                            Verification_armature_flexion_ELS(i1, j, Mser, n, x, 0, 0, 0, σs, "", 0, 0, 1, False)
                            SrmaxEQ711_714(i1, j, x, ρ, Srmax, rtf, 1)
                        End If
                End Select

                rtf.WriteEndGroup()

                If Section_Verifiée = 1 Then
                    ' kt = 0.4 is the long-term factor. αe uses the short-term Ecm, unlike n
                    ' above. The strain difference is Δεsm = (σs − kt·fctm/ρ·(1 + αe·ρ)) / Es.
                    ' Example: σs 200, fctm 2.9, ρ 0.01, αe 6 and Es 200000 give 200 −
                    ' 0.4·290·1.06 = 77.04, so Δεsm = 3.85e-4.
                    kt = 0.4 'Combinaison quasi-permanente
                    αe = aci.Es / bet.Ecm
                    Δεsm = (σs - kt * (fctm / ρ) * (1 + αe * ρ)) / aci.Es
                    ' Lower bound on the strain difference. In the example above, 0.6·200/200000 =
                    ' 6.0e-4 is larger than 3.85e-4, so 6.0e-4 is the value used.
                    If Δεsm < 0.6 * σs / aci.Es Then Δεsm = 0.6 * σs / aci.Es
                    ' Crack width is the spacing times the strain difference. For example, Srmax
                    ' 0.2 times 6.0e-4 gives wk = 1.2e-4, which is below the XC2 to XC4 limit of
                    ' 0.0003.
                    wk = Srmax * Δεsm
                    Tab_Ouverture_Fissure2(kt, Mser, wk, σs, Δεsm, αe, wmax, rtf)
                End If
            Next
        End With

    End Sub


#End Region


#Region "Fissuration_Calcul_Sans_Armature_Inf"


    ''' <summary>
    ''' Computes the maximum crack spacing Srmax for section j of span i1, using the neutral axis
    ''' depth x. It also returns the effective reinforcement ratio through ρpeff. Orientation only
    ''' matters for the span (j = 1): 1 selects the longitudinal bars and any other value the
    ''' transverse bars. The supports always use the longitudinal data.
    ''' </summary>
    Private Sub SrmaxEQ711_714(i1 As Integer, j As Integer, x As Double, ByRef ρpeff As Double, ByRef Srmax As Double, ByRef rtf As To_Rtf.RtfAnsiTextWriter, Optional Orientation As Integer = 1)
        Dim As_ρpeff As Double
        Dim hceff As Double
        Dim Srmax3, Espc, Øs, Seuil_q1 As Double
        Dim Enrobage_Min As Double

        ' These are the coefficients actually applied in eq. 7.11. The caller prints the same
        ' numbers as fixed text.
        Dim k1t As Double = 0.8 'k1
        Dim k2v As Double = 0.5 'k2 - Flexion
        Dim kc As Double
        Dim k4 As Double = 0.425
        Dim Øs_ρpeff As Double
        Dim Srmax714 As Double

        With PlanCont.Item(i1 - 1)
            Select Case j
                Case 1 'Traveé
                    Enrobage_Min = .enrInf
                    ' kc is the cover factor. It is 3.4 for a cover up to 0.025. Above that it is
                    ' 3.4·(25/c)^(2/3), with c converted to millimetres by the factor 1000.
                    ' Example: a cover of 0.035 gives 3.4·0.714^(2/3) ≈ 2.72. The span uses the
                    ' bottom cover enrInf and the supports use the top cover enrSup.
                    If Enrobage_Min <= 0.025 Then
                        kc = 3.4
                    Else
                        kc = 3.4 * (25 / (Enrobage_Min * 1000)) ^ (2 / 3)
                    End If

                    ' Type 1 reads mesh data from the aci tables, indexed by indTS. Type 2 reads
                    ' added bar layers and divides their Aire by Ly. Only the first two entries
                    ' are ever read, and the second is added only when Count is exactly 2.
                    Select Case .Type_Acier_Travée
                        Case 1 'Aciers longitudinaux et transversaux
                            If Orientation = 1 Then
                                Espc = aci.Esp_Long(.TS_trav.Item(0).indTS)
                                ' Seuil_q1 = 5·(c + Ø/2) is the bar spacing limit; above it, eq.
                                ' 7.14 is also considered at the end of the method.
                                Seuil_q1 = 5 * (.enrInf + (aci.Ølong(.TS_trav.Item(0).indTS) / 2))
                                As_ρpeff = aci.As_long(.TS_trav.Item(0).indTS)
                                Øs = aci.Ølong(.TS_trav.Item(0).indTS)
                                ' With two layers, the areas add and Øs becomes the equivalent
                                ' diameter (n1·Ø1² + n2·Ø2²)/(n1·Ø1 + n2·Ø2). Example: five 0.012
                                ' bars and five 0.010 bars give 1.22e-3/0.11 ≈ 0.0111. The spacing
                                ' and the threshold still come from the first layer only.
                                If .TS_trav.Count = 2 Then
                                    As_ρpeff = As_ρpeff + aci.As_long(.TS_trav.Item(1).indTS)
                                    Øs = (aci.nbre_fils_N(.TS_trav.Item(0).indTS) * aci.Ølong(.TS_trav.Item(0).indTS) ^ 2 + aci.nbre_fils_N(.TS_trav.Item(1).indTS) * aci.Ølong(.TS_trav.Item(1).indTS) ^ 2) / (aci.nbre_fils_N(.TS_trav.Item(0).indTS) * aci.Ølong(.TS_trav.Item(0).indTS) + aci.nbre_fils_N(.TS_trav.Item(1).indTS) * aci.Ølong(.TS_trav.Item(1).indTS))
                                End If
                            Else
                                ' The transverse branch mirrors the longitudinal one, using the
                                ' Esp_trans, Øtrans, As_trans and nbre_fils_ntrans tables.
                                Espc = aci.Esp_trans(.TS_trav.Item(0).indTS)
                                Seuil_q1 = 5 * (.enrInf + (aci.Øtrans(.TS_trav.Item(0).indTS) / 2))
                                As_ρpeff = aci.As_trans(.TS_trav.Item(0).indTS)
                                Øs = aci.Øtrans(.TS_trav.Item(0).indTS)
                                If .TS_trav.Count = 2 Then
                                    As_ρpeff = As_ρpeff + aci.As_trans(.TS_trav.Item(1).indTS)
                                    Øs = (aci.nbre_fils_ntrans(.TS_trav.Item(0).indTS) * aci.Øtrans(.TS_trav.Item(0).indTS) ^ 2 + aci.nbre_fils_ntrans(.TS_trav.Item(1).indTS) * aci.Øtrans(.TS_trav.Item(1).indTS) ^ 2) / (aci.nbre_fils_ntrans(.TS_trav.Item(0).indTS) * aci.Øtrans(.TS_trav.Item(0).indTS) + aci.nbre_fils_ntrans(.TS_trav.Item(1).indTS) * aci.Øtrans(.TS_trav.Item(1).indTS))
                                End If
                            End If
                        Case 2 'Lits rapportés
                            If Orientation = 1 Then
                                Espc = .LitInf.Item(0).Scourant
                                Seuil_q1 = 5 * (.enrInf + (.LitInf.Item(0).φHA / 2))
                                As_ρpeff = .LitInf.Item(0).Aire / .Ly
                                Øs = .LitInf.Item(0).φHA
                                If .LitInf.Count = 2 Then
                                    As_ρpeff = As_ρpeff + .LitInf.Item(1).Aire / .Ly
                                    Øs = (.LitInf.Item(0).nbar * .LitInf.Item(0).φHA ^ 2 + .LitInf.Item(1).nbar * .LitInf.Item(1).φHA ^ 2) / (.LitInf.Item(0).nbar * .LitInf.Item(0).φHA + .LitInf.Item(1).nbar * .LitInf.Item(1).φHA)
                                End If
                            Else
                                Espc = .LitInf_Y.Item(0).Scourant
                                Seuil_q1 = 5 * (.enrInf + (.LitInf_Y.Item(0).φHA / 2))
                                As_ρpeff = .LitInf_Y.Item(0).Aire / .Ly
                                Øs = .LitInf_Y.Item(0).φHA
                                If .LitInf_Y.Count = 2 Then
                                    As_ρpeff = As_ρpeff + .LitInf_Y.Item(1).Aire / .Ly
                                    Øs = (.LitInf_Y.Item(0).nbar * .LitInf_Y.Item(0).φHA ^ 2 + .LitInf_Y.Item(1).nbar * .LitInf_Y.Item(1).φHA ^ 2) / (.LitInf_Y.Item(0).nbar * .LitInf_Y.Item(0).φHA + .LitInf_Y.Item(1).nbar * .LitInf_Y.Item(1).φHA)
                                End If
                            End If
                    End Select
                    ' Srmax3 is the effective tension height hc,eff. It is the least of (H − x)/3,
                    ' H/2 and 2.5·(H − dInf). Example: H 0.20, x 0.05 and dInf 0.17 give 0.05,
                    ' 0.10 and 0.075, so 0.05 is kept.
                    Srmax3 = Min((.H - x) / 3, 0.5 * .H)
                    Srmax3 = Min(Srmax3, 2.5 * (.H - .dInf))
                Case 2 'Appui gauche
                    ' The left support uses the top cover, the AppG mesh or the LitSupG layers,
                    ' and the depth dSupG. It has no orientation choice.
                    Enrobage_Min = .enrSup
                    If Enrobage_Min <= 0.025 Then
                        kc = 3.4
                    Else
                        kc = 3.4 * (25 / (Enrobage_Min * 1000)) ^ (2 / 3)
                    End If
                    Select Case .Type_Acier_Appui_Gauche
                        Case 1 'Aciers longitudinaux et transversaux
                            Espc = aci.Esp_Long(.TS_AppG.Item(0).indTS)
                            Seuil_q1 = 5 * (.enrSup + (aci.Ølong(.TS_AppG.Item(0).indTS) / 2))
                            As_ρpeff = aci.As_long(.TS_AppG.Item(0).indTS)
                            Øs = aci.Ølong(.TS_AppG.Item(0).indTS)
                            If .TS_AppG.Count = 2 Then
                                As_ρpeff = As_ρpeff + aci.As_long(.TS_AppG.Item(1).indTS)
                                Øs = (aci.nbre_fils_N(.TS_AppG.Item(0).indTS) * aci.Ølong(.TS_AppG.Item(0).indTS) ^ 2 + aci.nbre_fils_N(.TS_AppG.Item(1).indTS) * aci.Ølong(.TS_AppG.Item(1).indTS) ^ 2) / (aci.nbre_fils_N(.TS_AppG.Item(0).indTS) * aci.Ølong(.TS_AppG.Item(0).indTS) + aci.nbre_fils_N(.TS_AppG.Item(1).indTS) * aci.Ølong(.TS_AppG.Item(1).indTS))
                            End If
                        Case 2 'Lits rapportés
                            Espc = .LitSupG.Item(0).Scourant
                            Seuil_q1 = 5 * (.enrSup + (.LitSupG.Item(0).φHA / 2))
                            As_ρpeff = .LitSupG.Item(0).Aire / .Ly
                            Øs = .LitSupG.Item(0).φHA
                            If .LitSupG.Count = 2 Then
                                As_ρpeff = As_ρpeff + .LitSupG.Item(1).Aire / .Ly
                                Øs = (.LitSupG.Item(0).nbar * .LitSupG.Item(0).φHA ^ 2 + .LitSupG.Item(1).nbar * .LitSupG.Item(1).φHA ^ 2) / (.LitSupG.Item(0).nbar * .LitSupG.Item(0).φHA + .LitSupG.Item(1).nbar * .LitSupG.Item(1).φHA)
                            End If
                    End Select
                    Srmax3 = Min((.H - x) / 3, 0.5 * .H)
                    Srmax3 = Min(Srmax3, 2.5 * (.H - .dSupG))
                Case 3 'Appui droit
                    ' The right support mirrors the left one, using TS_AppD or LitSupD and the
                    ' depth dSupD.
                    Enrobage_Min = .enrSup
                    If Enrobage_Min <= 0.025 Then
                        kc = 3.4
                    Else
                        kc = 3.4 * (25 / (Enrobage_Min * 1000)) ^ (2 / 3)
                    End If
                    Select Case .Type_Acier_Appui_Droit
                        Case 1 'Aciers longitudinaux et transversaux
                            Espc = aci.Esp_Long(.TS_AppD.Item(0).indTS)
                            Seuil_q1 = 5 * (.enrSup + (aci.Ølong(.TS_AppD.Item(0).indTS) / 2))
                            As_ρpeff = aci.As_long(.TS_AppD.Item(0).indTS)
                            Øs = aci.Ølong(.TS_AppD.Item(0).indTS)
                            If .TS_AppD.Count = 2 Then
                                As_ρpeff = As_ρpeff + aci.As_long(.TS_AppD.Item(1).indTS)
                                Øs = (aci.nbre_fils_N(.TS_AppD.Item(0).indTS) * aci.Ølong(.TS_AppD.Item(0).indTS) ^ 2 + aci.nbre_fils_N(.TS_AppD.Item(1).indTS) * aci.Ølong(.TS_AppD.Item(1).indTS) ^ 2) / (aci.nbre_fils_N(.TS_AppD.Item(0).indTS) * aci.Ølong(.TS_AppD.Item(0).indTS) + aci.nbre_fils_N(.TS_AppD.Item(1).indTS) * aci.Ølong(.TS_AppD.Item(1).indTS))
                            End If
                        Case 2 'Lits rapportés
                            Espc = .LitSupD.Item(0).Scourant
                            Seuil_q1 = 5 * (.enrSup + (.LitSupD.Item(0).φHA / 2))
                            As_ρpeff = .LitSupD.Item(0).Aire / .Ly
                            Øs = .LitSupD.Item(0).φHA
                            If .LitSupD.Count = 2 Then
                                As_ρpeff = As_ρpeff + .LitSupD.Item(1).Aire / .Ly
                                Øs = (.LitSupD.Item(0).nbar * .LitSupD.Item(0).φHA ^ 2 + .LitSupD.Item(1).nbar * .LitSupD.Item(1).φHA ^ 2) / (.LitSupD.Item(0).nbar * .LitSupD.Item(0).φHA + .LitSupD.Item(1).nbar * .LitSupD.Item(1).φHA)
                            End If
                    End Select
                    Srmax3 = Min((.H - x) / 3, 0.5 * .H)
                    Srmax3 = Min(Srmax3, 2.5 * (.H - .dSupD))
            End Select
            ' hc,eff is taken with a factor of 1. ρpeff is the steel area divided by hc,eff and is
            ' returned to the caller as ρ. Example: an area of 5.65e-4 over 0.05 gives 0.0113.
            hceff = 1 * Srmax3 'hc,eff
            ρpeff = As_ρpeff / hceff 'ρp,eff
            ' Srmax714 is eq. 7.14, 1.3·(H − x), and Øs_ρpeff is eq. 7.11, kc·c +
            ' k1·k2·k4·Øs/ρp,eff. Example: kc 3.4, c 0.025, Øs 0.012 and ρ 0.0113 give 0.085 +
            ' 0.17·0.012/0.0113 ≈ 0.266.
            Srmax714 = 1.3 * (.H - x)
            Øs_ρpeff = kc * Enrobage_Min + (k1t * k2v * k4 * Øs) / (ρpeff)
            ' When the bar spacing is within the threshold, eq. 7.11 is used alone. Otherwise the
            ' larger of the eq. 7.11 and eq. 7.14 results is kept.
            If Espc <= Seuil_q1 Then
                Srmax = Øs_ρpeff
            ElseIf Espc > Seuil_q1 Then
                If Øs_ρpeff > Srmax714 Then
                    Srmax = Øs_ρpeff
                Else
                    Srmax = Srmax714
                End If
            End If

            ' Writes the intermediate values to the report. Srmax and ρpeff are already set for
            ' the caller before this call.
            Tab_Ouverture_Fissure1(As_ρpeff, hceff, Srmax, kc, Enrobage_Min, Espc, Seuil_q1, Srmax3, x, Øs, ρpeff, Øs_ρpeff, Srmax714, rtf)

        End With
    End Sub

#End Region

End Module
