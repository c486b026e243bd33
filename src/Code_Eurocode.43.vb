' Runs serviceability checks for the spans held in PlanCont, in the X and then the Y direction,
' and writes the results as RTF tables through one shared writer. Calcul_section_ELS_4appuis takes
' the characteristic and quasi-permanent moments and derives a modular ratio. It gets the neutral
' axis, cracked inertia and stresses from Verification_armature_flexion_ELS, checks the steel
' stress against 0.8·fyk, and hands each direction to Tab_section_ELS_4appuis, which prints the
' rows and flags concrete stress above 0.6·fck. Fissuration_Calcul_Direct_4appuis handles one
' span: it picks a crack-width limit from the exposure flags and a creep-adjusted ratio, then
' forms the mean strain and crack width from the quasi-permanent moments. Warnings accumulate in
' Aff.msg_Avertiss, and the shared objects bet, aci and PlanCont are read throughout; aci.n_Cont
' can be overwritten along the way.
Partial Module Code_Eurocode

#Region "Section - ELS"
    ''' <summary>
    ''' Loops over every span in PlanCont (M is 1-based, hence PlanCont(M - 1)) and, for each, over
    ''' j = 1 for X and j = 2 for Y. Each pass picks moments, sets the ratio, runs the section
    ''' check, writes any returned message, checks the steel stress against the provided
    ''' reinforcement and finally emits the result table for that span and direction.
    ''' </summary>
    Private Sub Calcul_section_ELS_4appuis(ByRef rtf As To_Rtf.RtfAnsiTextWriter)

        Dim BO As Boolean = True
        Dim M, j As Integer
        ' Despite its name, i is not a loop counter: it holds the steel-to-concrete modular ratio
        ' handed to the section routines, while j selects the direction.
        Dim i As Double
        Dim Mu As Double
        Dim As_min, Mu_ As Double
        Dim y_neutre As Double
        Dim Ifiss As Double
        Dim σbc As Double
        Dim α As Double
        Dim σs As Double
        ' X brings text back from Verification_armature_flexion_ELS; a non-empty value triggers a
        ' report paragraph, and the same variable is later reused to build warning messages.
        Dim X As String = String.Empty
        Dim Y As String = String.Empty
        '----------------------------------------------------------------------------
        'Calcul de la section d'armature à l'ELS 
        '----------------------------------------------------------------------------
        For M = 1 To PlanCont.Count
            With PlanCont(M - 1)
                For j = 1 To 2
                    Select Case j
                        Case 1
                            ' Only Repartition = 1 assigns moments here; the characteristic
                            ' envelope supplies Mu and the quasi-permanent envelope supplies Mu_,
                            ' both in the direction chosen by j.
                            Select Case .Repartition
                                'section en travée   suivant X
                                Case 1
                                    ' Mu drives the stress check and the table, while Mu_ is used
                                    ' only to scale the creep coefficient when n is computed.
                                    Mu = .ELS_Car_Env.Mx_max.M
                                    Mu_ = .ELS_QP_Env.Mx_max.M
                                    'Charge concentrée
                                Case 2

                            End Select 'Répartition
                        Case 2
                            Select Case .Repartition
                                '------------------------------------------------------------
                                'section en travée   suivant Y
                                Case 1
                                    Mu = .ELS_Car_Env.My_Max.M
                                    Mu_ = .ELS_QP_Env.My_Max.M
                                    'Charge concentrée
                                Case 2

                            End Select ' Répartition
                    End Select 'Croissant des section

                    '----------------------------------------------------------------------
                    'Choix sur n - Forcer n par utilisateur ou par calculs ?
                    '----------------------------------------------------------------------
                    Select Case aci.n_Forcer_Cont
                        Case False 'n non forcé
                            Dim n As Double
                            Dim Φ As Double
                            Dim Ecm_ As Double
                            ' Φ is read right after this call, so the call must set it; the age,
                            ' humidity and duration inputs all come from Aff.
                            Calcul_Coef_Fluage(Aff.t0, Aff.RH, Aff.tinf, Φ, rtf)
                            ' The creep coefficient is scaled by the ratio of quasi-permanent to
                            ' characteristic moment, and the effective modulus gives the modular
                            ' ratio against a steel modulus of 200000 MPa. Example: Φ = 2.0 and
                            ' Mu_/Mu = 0.6 give n = 1.2; with Ecm = 33000 MPa, Ecm_ = 33000/2.2 =
                            ' 15000 MPa and i = 200000/15000 = 13.33. When Mu = 0 the ratio is
                            ' undefined, so the full coefficient Φ is used.
                            n = If(Mu = 0, Φ, Φ * (Mu_ / Mu))
                            Ecm_ = bet.Ecm / (1 + n)
                            i = aci.Es / Ecm_
                        Case True 'n forcé par utilisateur
                            ' Any forced value below 2 counts as missing: it is replaced by 15 and
                            ' written back into aci.n_Cont, so later spans and directions see 15
                            ' and the warning is added only the first time.
                            If aci.n_Cont < 2 Then
                                aci.n_Cont = 15
                                Aff.msg_Avertiss.Add("Coefficient d'équivalence n: non renseigné - Pris égal à 15 par défaut")
                            End If
                            i = aci.n_Cont
                    End Select '----------------------------------------------------------

                    'On tient compte du préfabriqué en compression simple
                    If .Prefa = True Then
                        ' This assignment comes after the Select, so a precast span uses 15
                        ' whatever the computed or forced ratio was.
                        i = 15
                    End If
                    '----------------------------------------------------------------------
                    ' Module PrivaTe du calcul des sections d'armatures à l'ELS
                    '----------------------------------------------------------------------
                    Verification_armature_flexion_ELS(M, 1, Mu, i, y_neutre, Ifiss, σbc, α, σs, X, 0, 0, j, False)
                    'Message si verification est fausse pour x1<0 ou Vc>Vt
                    If X <> String.Empty Then
                        ' The message carries the span number, e.g. span 3 gives "Travée 3 en
                        ' travée - " followed by the text in X.
                        Y = "Travée " & M.ToString & " en travée - "
                        ' Every report block is wrapped in WriteStartGroup and WriteEndGroup; the
                        ' pair must stay balanced in every branch.
                        rtf.WriteStartGroup()                                     'bloc 2 paras collés
                        rtf.NewParagraph()
                        rtf.FontSize = 12
                        rtf.FontSize = 9                                 ' reset à la normale
                        rtf.WriteString(Y & X)
                        rtf.NewLine()
                        rtf.WriteEndGroup()
                    End If


                    '----------------------------------------------------------------------------
                    'Contrôle de la contrainte acier:
                    '===============================
                    'Vérification de la capacité à reprendre Ms par les armatures longitudinales
                    'Sous les combinaisons caractéristiques
                    '----------------------------------------------------------------------------
                    If σs > 0.8 * aci.fyk Then
                        'capacité des armatures par rapport à Ms
                        Calcul_armature_flexion_ELS(M, 1, i, Mu, As_min)
                        'Sections existantes
                        Dim As_seuil As Double
                        ' As_seuil is the reinforcement actually provided per metre, rebuilt from
                        ' the span data: X uses the longitudinal mesh table or the LitInf layers
                        ' spread over Ly, Y uses the transverse table or the LitInf_Y layers
                        ' spread over Lx.
                        Select Case j
                            Case 1
                                Select Case .Type_Acier_Travée
                                    Case 1 'Treillis soudés
                                        ' For welded mesh the area is looked up in aci.As_long at
                                        ' the index stored in each TS_trav entry; the second entry
                                        ' is added only when the list holds exactly two, so any
                                        ' entry past the second is not counted.
                                        As_seuil = aci.As_long(.TS_trav(0).indTS)
                                        If .TS_trav.Count = 2 Then
                                            As_seuil = As_seuil + aci.As_long(.TS_trav(1).indTS)
                                        End If
                                    Case 2 'quadrillage
                                        ' For bar layers the layer area is divided by the width to
                                        ' give an area per metre; e.g. Aire = 0.0006 over Ly = 3
                                        ' gives 0.0002, printed as 2.00 cm² after the ×10000
                                        ' conversion.
                                        As_seuil = .LitInf(0).Aire / .Ly
                                        If .LitInf.Count = 2 Then
                                            As_seuil = As_seuil + .LitInf(1).Aire / .Ly
                                        End If
                                End Select
                            Case 2
                                Select Case .Type_Acier_Travée
                                    Case 1 'Treillis soudés
                                        ' Same rule as in X, but reading the transverse mesh
                                        ' table.
                                        As_seuil = aci.As_trans(.TS_trav(0).indTS)
                                        If .TS_trav.Count = 2 Then
                                            As_seuil = As_seuil + aci.As_trans(.TS_trav(1).indTS)
                                        End If
                                    Case 2 'quadrillage
                                        As_seuil = .LitInf_Y(0).Aire / .Lx
                                        If .LitInf_Y.Count = 2 Then
                                            As_seuil = As_seuil + .LitInf_Y(1).Aire / .Lx
                                        End If
                                End Select
                        End Select

                        ' As_min comes from Calcul_armature_flexion_ELS for the same span and
                        ' ratio; when it exceeds what is provided, both values are printed in cm²
                        ' (m² ×10000) and a warning is queued.
                        If As_min > As_seuil Then
                            rtf.WriteStartGroup()
                            rtf.NewParagraph()
                            rtf.FontSize = 12
                            rtf.FontSize = 9
                            rtf.WriteString(" - travée" & M.ToString & " - armatures en travée:  As(ELU) = " & (As_seuil * 10000).ToString("#0.00") & " cm² < " & (As_min * 10000).ToString("#0.00") & " cm² - Modification des lits d'armatures:")
                            rtf.NewLine()
                            rtf.WriteEndGroup()

                            'Message pour prévenir de ce contrôle
                            X = "Calcul section ELS - armatures en travée -  travée" & M.ToString & X & " : σs > 0,8.fyk car As(ELS) (= " & (As_min * 10000).ToString("#0.00") & " cm²) > As(ELU)(= " & (As_seuil * 10000).ToString("#0.00") & " cm²)"
                            Aff.msg_Avertiss.Add(X)

                        Else
                            ' Here the provided steel already covers As_min while σs still exceeds
                            ' 0.8·fyk, so the two results disagree; only a warning is recorded and
                            ' nothing is written to the report.
                            X = " - armatures en travée - "
                            X = "Calcul section ELS - travée" & M.ToString & X & "incohérence dans le calcul: σs > 0,8.fyk et As(ELU)>As(ELS) - voir module de calcul Private Sub Calcul_section_ELS"
                            Aff.msg_Avertiss.Add(X)
                        End If
                    End If
                    '----------------------------------------------------------------------------
                    'Mémoriser et afficher les résultats: Ms; m; Ifiss ; σbc ; σs
                    '----------------------------------------------------------------------------
                    Tab_section_ELS_4appuis(M, j, Mu, y_neutre, Ifiss, σbc, σs, rtf)
                Next 'Travee
            End With
        Next 'travée

    End Sub
    ''' <summary>
    ''' Writes one RTF table for span i1 (1-based) in direction i (1 = X, otherwise Y): a header
    ''' row, a span title, a direction title, then rows for Ms, d, As, y, If, σb and σs, each
    ''' converted from the stored units to the units shown. It also queues a warning when concrete
    ''' stress exceeds 0.6·fck under the XD, XS or XF exposure flags.
    ''' </summary>
    Private Sub Tab_section_ELS_4appuis(ByVal i1 As Integer, ByVal i As Integer, ByVal Mu As Double, ByVal y As Double, ByVal Ifiss As Double, ByVal σbc As Double, ByVal σs As Double, ByRef rtf As To_Rtf.RtfAnsiTextWriter)

        Dim Message As String
        Dim As_seuil As Double
        Dim el As Plancher

        '----------------------------------------------------------------------
        ' Rédaction RTF des tableaux et calculs de section d'acier
        ' mise en page
        '----------------------------------------------------------------------
        rtf.WriteStartGroup()                                     'bloc 2 paras collés
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 9                                    ' reset à la normale
        'Tableau valeurs finales des armatures
        rtf.BeginRow(70, 70, 70, 70, 70)
        ' Column widths 1200 + 900 + 1150 + 5500 add up to 8750, the width given to the
        ' single-cell title rows, so all rows line up; change them together.
        rtf.DeclareCell(1200, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Variables")
        rtf.EndCell()
        rtf.DeclareCell(900, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Unité")
        rtf.EndCell()
        rtf.DeclareCell(1150, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Valeur")
        rtf.EndCell()
        rtf.DeclareCell(5500, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Observations")
        rtf.EndCell()
        rtf.EndRow()

        Dim Type As String = String.Empty
        ' The span is fetched with the same 1-based offset the caller uses for PlanCont.
        el = PlanCont(i1 - 1)

        '-Travée. 1 : Mu         KN.m
        '           d           cm   hauteur utile
        '           As       cm²/ml   section acier répartie  
        '           y           cm   axe neutre
        '           Ifiss    dm4    inertie fissurée
        '           σbc       Mpa     contrainte beton
        '           σs        Mpa     contrainte acier
        '
        '           Sous combinaisons caracteristiques  -> textes 1 ligne

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(8750, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.Bold = True
        rtf.WriteString("Travée n°" & i1.ToString)
        rtf.Bold = False
        rtf.EndCell()
        rtf.EndRow()

        ' Any i other than 1 is labelled as the Y direction.
        If i = 1 Then
            Type = "Vérification contraintes de flexion en travée suivant X"
        Else
            Type = "Vérification contraintes de flexion en travée suivant Y"
        End If
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(8750, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(Type)
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Ms")
        rtf.EndCell()
        rtf.DeclareCell(900, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kN.m")
        rtf.EndCell()
        rtf.DeclareCell(1150, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' Mu is multiplied by 1000 to print under the kN.m heading, e.g. 0.0255 prints as 25.50.
        rtf.WriteString((Mu * 1000).ToString("#,##0.00"))
        rtf.EndCell()
        rtf.DeclareCell(5500, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("moment Maxi sous combinaisons caractéristiques")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("d")
        rtf.EndCell()
        rtf.DeclareCell(900, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm")
        rtf.EndCell()
        rtf.DeclareCell(1150, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' dInf is multiplied by 100 for centimetres, e.g. 0.17 shows as 17.0.
        rtf.WriteString((el.dInf * 100).ToString("#,##0.0"))
        rtf.EndCell()
        rtf.DeclareCell(5500, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("hauteur utile")
        rtf.EndCell()
        rtf.EndRow()

        ' This repeats the caller's calculation of provided steel, so the table shows the same
        ' As_seuil the steel-stress check compared against; a change to one must be mirrored in
        ' the other.
        Select Case i
            Case 1
                Select Case el.Type_Acier_Travée
                    Case 1 'Treillis soudés
                        As_seuil = aci.As_long(el.TS_trav(0).indTS)
                        If el.TS_trav.Count = 2 Then
                            As_seuil = As_seuil + aci.As_long(el.TS_trav(1).indTS)
                        End If
                    Case 2 'quadrillage
                        As_seuil = el.LitInf(0).Aire / el.Ly
                        If el.LitInf.Count = 2 Then
                            As_seuil = As_seuil + el.LitInf(1).Aire / el.Ly
                        End If
                End Select
            Case 2
                Select Case el.Type_Acier_Travée
                    Case 1 'Treillis soudés
                        As_seuil = aci.As_trans(el.TS_trav(0).indTS)
                        If el.TS_trav.Count = 2 Then
                            As_seuil = As_seuil + aci.As_trans(el.TS_trav(1).indTS)
                        End If
                    Case 2 'quadrillage
                        As_seuil = el.LitInf_Y(0).Aire / el.Lx
                        If el.LitInf_Y.Count = 2 Then
                            As_seuil = As_seuil + el.LitInf_Y(1).Aire / el.Lx
                        End If
                End Select
        End Select
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("As")
        rtf.EndCell()
        rtf.DeclareCell(900, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm²/ml")
        rtf.EndCell()
        rtf.DeclareCell(1150, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' The ×10000 factor turns m²/m into cm²/m.
        rtf.WriteString((As_seuil * 10000).ToString("#,##0.00"))
        rtf.EndCell()
        rtf.DeclareCell(5500, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("section acier répartie  ELU armature inférieure")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("y")
        rtf.EndCell()
        rtf.DeclareCell(900, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm")
        rtf.EndCell()
        rtf.DeclareCell(1150, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' The neutral axis depth is multiplied by 100 to print in centimetres.
        rtf.WriteString((y * 100).ToString("#0.0"))
        rtf.EndCell()
        rtf.DeclareCell(5500, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("axe neutre")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("If")
        rtf.EndCell()
        rtf.DeclareCell(900, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("dm4")
        rtf.EndCell()
        rtf.DeclareCell(1150, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' The ×10000 factor turns m⁴ into dm⁴, since 1 m⁴ = 10⁴ dm⁴; e.g. 0.00012 prints as
        ' 1.2000.
        rtf.WriteString((Ifiss * 10000).ToString("#0.0000"))
        rtf.EndCell()
        rtf.DeclareCell(5500, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("inertie fissurée")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("σb")
        rtf.EndCell()
        rtf.DeclareCell(900, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("MPa")
        rtf.EndCell()
        rtf.DeclareCell(1150, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((σbc).ToString("#0.00 "))
        rtf.EndCell()
        rtf.DeclareCell(5500, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' The concrete stress limit is 0.6·fck, e.g. 15.00 MPa for fck = 25. Exceeding it is
        ' marked NS and warned about only when an XD, XS or XF flag is set; otherwise the row just
        ' states the exceedance.
        If σbc > 0.6 * bet.fck Then
            If el.XD1 = True Or el.XD2 = True Or el.XD3 = True Or el.XS1 = True Or el.XS2 = True Or el.XS3 = True Or el.XF1 = True Or el.XF2 = True Or el.XF3 = True Or el.XF4 = True Then
                rtf.WriteString("contrainte béton - σb > 0,6.fck = " & (0.6 * bet.fck).ToString("#0.00") & " MPa - NS")
                ' Each branch closes its own cell and row, so the row is completed whichever text
                ' is written.
                rtf.EndCell()
                rtf.EndRow()
                Message = "Vérification des contraintes à l'ELS - Travée " & i1.ToString & " : contrainte béton trop forte, modifiez la section."
                Aff.msg_Avertiss.Add(Message)
            Else
                rtf.WriteString("contrainte béton - σb > 0,6.fck = " & (0.6 * bet.fck).ToString("#0.00") & " MPa ")
                rtf.EndCell()
                rtf.EndRow()
            End If
        Else
            rtf.WriteString("contrainte béton - σb < 0,6.fck = " & (0.6 * bet.fck).ToString("#0.00") & " MPa - OK")
            rtf.EndCell()
            rtf.EndRow()
        End If

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("σs")
        rtf.EndCell()
        rtf.DeclareCell(900, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("MPa")
        rtf.EndCell()
        rtf.DeclareCell(1150, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((σs).ToString("#0.00 "))
        rtf.EndCell()
        rtf.DeclareCell(5500, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' The steel limit 0.8·fyk, e.g. 400.0 for fyk = 500, is only reported here; the related
        ' warnings are raised by the caller.
        If σs > 0.8 * aci.fyk Then
            rtf.WriteString("contrainte acier - σs > 0,8.fyk = " & (0.8 * aci.fyk).ToString("#0.0") & " MPa - NS")
            rtf.EndCell()
            rtf.EndRow()
        Else
            rtf.WriteString("contrainte acier - σs < 0,8.fyk = " & (0.8 * aci.fyk).ToString("#0.0") & " MPa - OK")
            rtf.EndCell()
            rtf.EndRow()
        End If
        el = Nothing
        ' Closes the group opened at the top, which contains every row of this table.
        rtf.WriteEndGroup()
    End Sub


    ''' <summary>
    ''' Calcul des ouvertures de fissures de flexion ELS
    ''' </summary>
    ''' <param name="i1">Numéro de la travée</param>
    ''' <param name="rtf">Flux de rédaction</param>
    Private Sub Fissuration_Calcul_Direct_4appuis(ByVal i1 As Integer, ByRef rtf As To_Rtf.RtfAnsiTextWriter, ByRef verif As Boolean, ByRef Maitrise_Fissuration As Boolean)

        ' For span i1, writes a constants table, picks the crack-width limit bw from the exposure
        ' flags and derives the long-term ratio Kfl. Then, per direction, it gets the steel stress
        ' and crack spacing and forms wk1 = sr·εm before passing the values to
        ' Tab_Ouverture_Fissure2.
        Dim Kfl, ss, fct, Kt, εm, sr, wk1 As Double
        Dim M As Double
        Dim rhoseff, αe As Double
        Dim y As Double
        Dim j1, j As Integer
        Dim bw As Double

        '---------------------------------------------------------------------------------
        'Résistance moyenne en traction du béton
        '---------------------------------------------------------------------------------
        fct = bet.fctm
        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 9
        rtf.BeginRow(70, 70, 70, 70, 70)
        ' Widths 1200 + 600 + 1000 + 5500 add up to 8300, the width of the single-cell title rows
        ' written below.
        rtf.DeclareCell(1200, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Variables")
        rtf.EndCell()
        rtf.DeclareCell(600, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Unité")
        rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Valeur")
        rtf.EndCell()
        rtf.DeclareCell(5500, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Observations")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Fct,eff")
        rtf.EndCell()
        rtf.DeclareCell(600, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("MPa")
        rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(fct.ToString("#0.00"))
        rtf.EndCell()
        rtf.DeclareCell(5500, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("valeur moyenne de la résistance en traction du béton")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("k1 - K2 - K4")
        rtf.EndCell()
        ' This cell covers the unit and value columns together (600 + 1000 = 1600), so the row
        ' still totals 8300.
        rtf.DeclareCell(1600, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("= 0.8 :  = 0.5 :  = 0.425")
        rtf.EndCell()
        rtf.DeclareCell(5500, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("valeurs k1, K2 et K4 pour eq. 7.11")
        rtf.EndCell()
        rtf.EndRow()
        rtf.WriteEndGroup()

        With PlanCont(i1 - 1)
            ' The limit follows the exposure flags in priority order: any XD or XS flag gives
            ' 0.0002; otherwise any of XC2, XC3 or XC4 gives 0.0003; otherwise 0.0004. A span with
            ' both XS and XC flags therefore takes the first value.
            If .XD1 = True Or .XD2 = True Or .XD3 = True Or .XS1 = True Or .XS2 = True Or .XS3 = True Then
                bw = 0.0002
            Else
                If .XC2 = True Or .XC3 = True Or .XC4 = True Then
                    bw = 0.0003
                Else
                    bw = 0.0004
                End If
            End If


            '-----------------------------------------------------------
            'Coefficients d'équivalence en prenant en compte le fluage
            '-----------------------------------------------------------
            If aci.n_Forcer_Fl = True Then
                Kfl = aci.n_Fl
            Else
                Dim Ecm_Fl As Double
                Dim φ_Fl As Double
                Calcul_Coef_Fluage(Aff.t0_Fl, Aff.RH_Fl, Aff.tinf_Fl, φ_Fl, rtf)
                ' Unlike the section check, the full creep coefficient is applied here with no
                ' moment-ratio scaling; e.g. φ = 2 and Ecm = 33000 give Ecm_Fl = 11000 and, with
                ' Es = 200000, Kfl ≈ 18.18.
                Ecm_Fl = bet.Ecm / (1 + φ_Fl)
                Kfl = aci.Es / Ecm_Fl 'Coef fluage
            End If
            '-----------------------------------------------------------
            'Titre de la travée
            '-----------------------------------------------------------
            rtf.WriteStartGroup()
            rtf.NewParagraph()
            rtf.FontSize = 12
            rtf.FontSize = 9
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(8300, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Travée n°" & i1.ToString)
            rtf.EndCell()
            rtf.EndRow()
            rtf.WriteEndGroup()

            '-----------------------------------------------------------
            'Calculs suivant X et suivant Y
            '-----------------------------------------------------------
            For j = 1 To 2
                ' j1 acts as a flag: it is reset to 1 for each direction and cleared only when the
                ' moment is zero, which writes a "Sans objet" row instead and skips the strain and
                ' width steps.
                j1 = 1
                If j = 1 Then
                    ' Only the first entry of ELS_QP is read for each direction.
                    M = .ELS_QP(0).Mx_max.M
                    rtf.WriteStartGroup()
                    rtf.FontSize = 12
                    rtf.FontSize = 9
                    rtf.BeginRow(70, 70, 70, 70, 70)
                    rtf.DeclareCell(8300, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString(" Ouverture de fissures de flexion en travée sous efforts suivant X")
                    rtf.EndCell()
                    rtf.EndRow()
                    rtf.WriteEndGroup()
                Else
                    M = .ELS_QP(0).My_Max.M
                    rtf.WriteStartGroup()
                    rtf.FontSize = 12
                    rtf.FontSize = 9
                    rtf.BeginRow(70, 70, 70, 70, 70)
                    rtf.DeclareCell(8300, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString(" Ouverture de fissures de flexion en travée sous efforts suivant Y")
                    rtf.EndCell()
                    rtf.EndRow()
                    rtf.WriteEndGroup()
                End If
                If M = 0 Then
                    rtf.WriteStartGroup()
                    rtf.FontSize = 12
                    rtf.FontSize = 9
                    rtf.BeginRow(70, 70, 70, 70, 70)
                    rtf.DeclareCell(8300, -16777216, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString("Sans objet - Moment nul")
                    rtf.EndCell()
                    rtf.EndRow()
                    rtf.WriteEndGroup()
                    j1 = 0
                Else
                    'Calcul de la section d'armature à l'ELS
                    Call Verification_armature_flexion_ELS(i1, 1, M, Kfl, y, 0, 0, 0, ss, "", 0, 0, j, False)
                    ' The neutral axis y obtained from the previous call feeds this spacing
                    ' routine, and rhoseff and sr are read from it afterwards, so these two calls
                    ' must stay in this order.
                    Call SrmaxEQ711_714(i1, 1, y, rhoseff, sr, rtf, j)
                End If
                If j1 = 1 Then
                    '----------------------------------------------------------------------
                    'Module exécutant les calculs Eurocode
                    '----------------------------------------------------------------------
                    Kt = 0.4          'Facteur de durée de chargement
                    αe = aci.Es / bet.Ecm 'Coef équivalence court terme acier/béton
                    'Déf relative moyenne
                    εm = (ss - Kt * (fct / rhoseff) * (1 + αe * rhoseff)) / aci.Es
                    'Déf rélative min
                    If εm < 0.6 * ss / aci.Es Then
                        εm = 0.6 * ss / aci.Es
                    End If
                    ' wk1 takes the length units of sr; e.g. sr = 0.2 gives 0.2 × 0.000925 =
                    ' 0.000185.
                    wk1 = sr * εm 'Ouverture maxi fissure
                    ' bw travels with wk1, so the table routine receives both the computed width
                    ' and the limit from the exposure flags.
                    Call Tab_Ouverture_Fissure2(Kt, M, wk1, ss, εm, αe, bw, rtf)

                End If
            Next 'M
        End With
    End Sub

#End Region

End Module
