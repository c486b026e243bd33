' Sizes the longitudinal slab reinforcement at the fundamental ultimate limit state, span by span,
' and writes the calculation note to an RTF writer. A first pass over PlanCont prints each span's
' redistribution limits. For each span it then derives a design moment for the span, the left
' support, the right support and the top and bottom edges. For each of these it iterates the
' effective depth while computing the theoretical steel, enforces the minimum percentage and
' chooses TS or HA layers. The FE and Ay arrays and the depths stored on each span during that
' pass are read by a second pass, which computes resisting moments, runs the épure per zone and
' harmonises a left support's bars with the previous span's right support. Each span's épure
' section ends with a moment diagram image, and during sizing a called routine that leaves verif
' False ends the whole routine.
Option Strict Off
Option Explicit On

Imports System.Math
Imports To_Rtf
Imports System.IO

Partial Module Code_Eurocode

#Region "Méthodes de verification"


    ''' <summary>
    ''' Both passes walk spans n = 1 to PlanCont.Count and index the envelope arrays as (x, n,
    ''' point), so the caller must supply arrays sized for every span and a writer that accepts
    ''' groups, since every section opens and closes its own group here. verif is set False in this
    ''' routine only when a span has no positive moment; otherwise its value comes from the routines
    ''' it is passed to.
    ''' </summary>
    Private Sub Calcul_section_ELU_Fondamental(ByVal Mmax(,,) As Double, ByVal Mmin(,,) As Double, ByVal M(,,) As Double, ByVal V(,,) As Double, ByVal Rymin() As Double, _
                                               ByVal IMmin(,) As Integer, ByVal Ainf(,,) As Double, ByRef Modification_Acier_HA As Boolean, ByRef verif As Boolean, ByRef acier_construction() As Boolean, _
                                               ByRef m1d(,,) As Double, ByRef m2d(,,) As Double, ByRef m3d(,,) As Double, ByRef Mur(,,,) As Double, ByRef x1Max(,) As Integer, ByRef ΔM(,) As Double, _
                                               ByRef rtf As RtfAnsiTextWriter)

        ''' <summary>
        ''' Calcul de la section d'acier par bande et par face de dalle
        ''' </summary>
        ''' <param name="Mmax">Enveloppe du moment maxi sollicitant (kN.m)</param>
        ''' <param name="Mmin">Enveloppe du moment mini sollicitant (kN.m)</param>
        ''' <param name="M">Enveloppe du moment (kN.m)</param>
        ''' <param name="V">Enveloppe de l'effort tranchant (kN)</param>
        ''' <param name="Rymin">Valeur minimal de la réaction d'appui</param>
        ''' <param name="IMmin">Indice du moment mini à l'abscisse x dans la section</param>
        ''' <param name="Ainf">Section d'acier minimum en travée (m²)</param>
        ''' <param name="Modification_Acier_HA">Modification de l'armature</param>
        ''' <param name="verif">Verification du calcul de la section effectuée</param>
        ''' <param name="acier_construction">Acier de construction sur appui</param>
        ''' <param name="m1d">Moment suivant Dim1 pour le ferraillage inférieur pris par chaque bande</param>
        ''' <param name="m2d">Moment suivant Dim2 pour le ferraillage gauche</param>
        ''' <param name="m3d">Moment suivant Dim3 pour le ferraillage droit</param>
        ''' <param name="Mur">Moment resistant maximum développé par le lit d'armature</param>
        ''' <param name="x1Max">Indice de l'abscisse du moment max positif de la travée</param>
        ''' <param name="ΔM">Ajout du moment au M(x) calculé correspondant à la semelle de la poutre IPE, supposé raide</param>
        ''' <param name="rtf">Fichier rtf</param>

        Dim As_min As Double, MA As Double, MB As Double
        ' c0 carries the working effective depth of the zone being sized; d0 keeps the value c0
        ' had at the start of the current pass so convergence can be measured.
        Dim [As] As Double, c0 As Double, d0 As Double
        Dim Abs_Mur(PlanCont.Count) As Integer 'Abscisse du moment resistant sur chaque appui
        ' ferraillage and i_Mur are not assigned in this routine; they are handed to
        ' Decalage_moment, the support épure routines and Harmonisation_Barre, and one copy of
        ' each serves all spans.
        Dim ferraillage(1, PlanCont.Count, 2) As Integer
        Dim i_Mur(1, PlanCont.Count) As Integer
        ' One array of theoretical diameters is passed to the flexural calculation, then to the
        ' layer routines and the result table of the same zone, and is reused for every zone
        ' sized.
        Dim φ_th(12) As Double

        Dim j As Integer
        Dim Nbrlit As Integer
        Dim Abs_M As Integer

        Dim n As Integer, mm As Integer
        Dim mm1 As Double
        Dim x As Integer
        ' Indexed (span, case) with cases 1 to 4 as in the mm loop. FE is used as a steel area in
        ' m² unless it equals -1000, in which case Ainf(x, n, mm) is taken instead. Ay is kept
        ' from the first pass for the épure routines of the second pass.
        Dim FE(PlanCont.Count, 4) As Double, Ay(PlanCont.Count, 4) As Double
        Dim t As Boolean
        Dim message As String
        Dim Ferraillage_Lit As New Ferraillage_HA

        'n -> indique la travée
        'Abs_M -> no du point de calcul sur la travée.
        x = 1 'Etat Limite Ultime Fondamental 

        ' First pass: every span is sized before any épure runs, because the second pass reads the
        ' previous span's Abs_Mur and Ay(n - 1, 3) when harmonising a left support.
        For n = 1 To PlanCont.Count
            Valeur_Decalage_Moment(n)
            rtf.WriteStartGroup()
            rtf.NewParagraph()
            rtf.FontSize = 12
            rtf.FontSize = 9
            rtf.Underline = True
            rtf.WriteString("- Travée n°" & n.ToString)
            rtf.Underline = False
            rtf.NewLine()
            rtf.NewLine()

            Dim l As Plancher
            l = PlanCont(n - 1)
            ' The redistribution limits δ1 and δ2 of the support between spans k and k+1 are read
            ' from PlanCont(k - 1), the span to its left. So the left support of span n reads
            ' PlanCont(n - 2) and the right support reads l. Example: for span 3 the left-support
            ' values come from PlanCont(1), that is span 2. Each limit prints OK when Aff.δ is at
            ' least that value and NS otherwise.
            If Aff.Redistrib_limit Then
                ' Select Case takes the first matching branch, so with a single span n = 1 =
                ' PlanCont.Count only the Case 1 block runs. The first span's left support and the
                ' last span's right support are not reported here.
                Select Case n
                    Case 1
                        ' Printed only when LappG of this span exceeds 0.05; a support length at
                        ' or below that threshold is treated as no support in this routine.
                        If l.LappG > 0.05 Then
                            rtf.WriteString(" valeur des coefficients limites de redistribution - Appui droit:")
                            rtf.NewLine()
                            If Aff.δ >= l.δ1 Then
                                rtf.WriteString("  - δlim eq 5.10: δ ≥ δ1 = " & l.δ1.ToString("#0.000") & "   -> OK")
                                rtf.NewLine()
                            Else
                                rtf.WriteString("  - δlim eq 5.10: δ < δ1 = " & l.δ1.ToString("#0.000") & "  -> NS")
                                rtf.NewLine()
                            End If
                            If Aff.δ >= l.δ2 Then
                                rtf.WriteString("  - δlim pour la classe acier correspondante: δ ≥ δ2 = " & l.δ2.ToString("#0.000") & "  -> OK")
                                rtf.NewLine()
                            Else
                                rtf.WriteString("  - δlim pour la classe acier correspondante: δ < δ2 = " & l.δ2.ToString("#0.000") & "  -> NS")
                                rtf.NewLine()
                            End If
                        End If
                    Case PlanCont.Count
                        If l.LappD > 0.05 Then
                            rtf.WriteString(" valeur des coefficients de redistribution limites - Appui gauche:")
                            rtf.NewLine()
                            If Aff.δ >= PlanCont(n - 2).δ1 Then
                                rtf.WriteString("  - δlim eq 5.10: δ ≥ δ1 = " & PlanCont(n - 2).δ1.ToString("#0.000") & "  -> OK")
                                rtf.NewLine()
                            Else
                                rtf.WriteString("  - δlim eq 5.10: δ < δ1 = " & PlanCont(n - 2).δ1.ToString("#0.000") & " -> NS")
                                rtf.NewLine()
                            End If
                            If Aff.δ >= PlanCont(n - 2).δ2 Then
                                rtf.WriteString("  - δlim pour la classe acier correspondante: δ ≥ δ2 = " & PlanCont(n - 2).δ2.ToString("#0.000") & "  -> OK")
                                rtf.NewLine()
                            Else
                                rtf.WriteString("  - δlim pour la classe acier correspondante: δ < δ2 = " & PlanCont(n - 2).δ2.ToString("#0.000") & "  -> NS")
                                rtf.NewLine()
                            End If
                        End If
                    Case Else
                        rtf.WriteString(" valeur des coefficients de redistribution limites - Appui gauche:")
                        rtf.NewLine()
                        If Aff.δ >= PlanCont(n - 2).δ1 Then
                            rtf.WriteString("  - δlim eq 5.10: δ ≥ δ1 = " & PlanCont(n - 2).δ1.ToString("#0.000") & "  -> OK")
                            rtf.NewLine()
                        Else
                            rtf.WriteString("  - δlim eq 5.10: δ < δ1 = " & PlanCont(n - 2).δ1.ToString("#0.000") & "  -> NS")
                            rtf.NewLine()
                        End If
                        If Aff.δ >= PlanCont(n - 2).δ2 Then
                            rtf.WriteString("  - δlim pour la classe acier correspondante: δ ≥ δ2 = " & PlanCont(n - 2).δ2.ToString("#0.000") & "   -> OK")
                            rtf.NewLine()
                        Else
                            rtf.WriteString("  - δlim pour la classe acier correspondante: δ < δ2 = " & PlanCont(n - 2).δ2.ToString("#0.000") & "   -> NS")
                            rtf.NewLine()
                        End If
                        rtf.WriteString(" valeur des coefficients de redistribution limites - Appui droit:")
                        rtf.NewLine()
                        If Aff.δ >= l.δ1 Then
                            rtf.WriteString("  - δlim eq 5.10: δ ≥ δ1 = " & PlanCont(n - 1).δ1.ToString("#0.000") & "  -> OK")
                            rtf.NewLine()
                        Else
                            rtf.WriteString("  - δlim eq 5.10: δ < δ1 = " & PlanCont(n - 1).δ1.ToString("#0.000") & "  -> NS")
                            rtf.NewLine()
                        End If
                        If Aff.δ >= l.δ2 Then
                            rtf.WriteString("  - δlim pour la classe acier correspondante: δ ≥ δ2 = " & PlanCont(n - 1).δ2.ToString("#0.000") & "   -> OK")
                            rtf.NewLine()
                        Else
                            rtf.WriteString("  - δlim pour la classe acier correspondante: δ < δ2 = " & PlanCont(n - 1).δ2.ToString("#0.000") & "   -> NS")
                            rtf.NewLine()
                        End If
                End Select
            End If
            If l.App_Monolith Then
                rtf.WriteString("La dalle forme un ensemble monolithique avec les appuis béton.")
                rtf.NewLine()
            End If
            rtf.WriteEndGroup()

            'détermination du décalage du moment positif en travée
            Decalage_moment(x, Mmax, Mmin, n, Abs_Mur(n), ferraillage, x1Max, i_Mur, m1d, m2d, m3d)

            ' Cases are 1 span bottom steel, 2 left support, 3 right support and 4 top and bottom
            ' edges. Assigning mm inside the For moves the loop counter. The first span with LappG
            ' ≤ 0.05 starts at 3, skipping cases 1 and 2. The last span with LappD ≤ 0.05 starts
            ' at 2, skipping case 1. For a single span the first rule wins, because the second
            ' test then sees mm = 3.
            For mm = 1 To 4
                If mm = 1 And n = 1 And l.LappG <= 0.05 Then mm = 3
                If mm = 1 And n = PlanCont.Count And l.LappD <= 0.05 Then mm = 2

                Select Case mm
                    Case 1 'moment maximum positif de la travée
                        'détermination du ferraillage basé sur le moment max en travée, avec décalage de la courbe enveloppe 
                        rtf.WriteStartGroup()
                        rtf.FontSize = 12
                        rtf.FontSize = 9
                        rtf.NewLine()
                        rtf.Bold = True
                        rtf.WriteString("  ■ Armatures inférieures longitudinales en travée: ")
                        rtf.Bold = False
                        rtf.NewLine()

                        ' The span design moment is the envelope maximum at x1Max(x, n). If it is
                        ' zero the whole span is uplifted: a message box is shown, the group is
                        ' closed and the routine ends with verif False, so later spans are neither
                        ' sized nor drawn.
                        mm1 = Mmax(x, n, x1Max(x, n))
                        If mm1 = 0 Then
                            message = "Travée n°" & n.ToString("##") & Environment.NewLine & "Pas de moment positif en travée. La dalle" & Environment.NewLine & "est soulevée sur toute sa longueur."
                            MessageBox.Show(message, "EC2: Sub Calcul_section_ELU_Fondamental", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            rtf.WriteString("Pas de moment positif en travée. la poutre est soulevée sur toute sa longueur.")
                            rtf.NewLine()
                            rtf.WriteEndGroup()
                            verif = False
                            Exit Sub
                        End If
                        ' Report abscissa index moved back by a1 × 100 and truncated. Example:
                        ' x1Max = 250 and a1 = 0.3 give 250 − 30 = 220.
                        Abs_M = CInt(Truncate(x1Max(x, n) - l.a1 * 100.0))

                    Case 2 'moment maximum sur l'appui de gauche
                        ' Continue For leaves before a group is opened and also skips the shared
                        ' WriteEndGroup after the Select, so the RTF groups stay balanced.
                        If n = 1 And l.LappG < 0.05 Then Continue For
                        rtf.WriteStartGroup()
                        rtf.FontSize = 12
                        rtf.FontSize = 9
                        rtf.NewLine()
                        rtf.Bold = True
                        rtf.WriteString("  ■ Armatures supérieures longitudinales sur appui gauche:")
                        rtf.Bold = False
                        rtf.NewLine()
                        ' mm1 and MA are passed to this call. mm1 is then tested against 0.00001
                        ' to decide whether the left support is sized, and MA goes to the result
                        ' table.
                        Determination_Mu_Appui_Gauche(1, n, IMmin, Mmax, Mmin, V, x1Max, mm1, ΔM, Abs_M, MA)

                        ' When Aff.Reprise_M0_1_porteur is set, this end support also bypasses the
                        ' minimum-percentage check further down.
                        If n = 1 And Aff.Reprise_M0_1_porteur Then
                            rtf.WriteString("Reprise moment forfaitaire = 0,15.Mt Max Travée")
                            rtf.NewLine()
                        End If

                    Case 3 'moment max sur l'appui droit, avec décalage de la courbe enveloppe et valeur de la réaction minimum sous le henrissement en congé de la semelle supérieure
                        'détermination du moment sur l'appui 
                        'si aucun moment de calcul , sortir
                        If n = PlanCont.Count And l.LappD < 0.05 Then Exit For
                        rtf.WriteStartGroup()
                        rtf.FontSize = 12
                        rtf.FontSize = 9
                        rtf.NewLine()
                        rtf.Bold = True
                        rtf.WriteString("  ■ Armatures supérieures longitudinales sur appui droit:")
                        rtf.Bold = False
                        rtf.NewLine()
                        Determination_Mu_Appui_Droit(1, n, IMmin, Mmax, Mmin, V, x1Max, mm1, ΔM, Abs_M, MB)
                        If n = PlanCont.Count And Aff.Reprise_M0_1_porteur Then
                            rtf.WriteString("Reprise moment forfaitaire = 0,15.M0")
                            rtf.NewLine()
                        End If

                    Case 4 'moment max sur l'appui haut et bas
                        ' mm1 starts at 0, so edges get steel only when
                        ' Aff.EncastPartiel_1_porteur is set and at least one edge has a support
                        ' length above 0.05. The design moment is then 15 % of the span maximum.
                        ' Example: Mmax = 40 kN.m gives mm1 = 6 kN.m. If a length equals 0.05
                        ' exactly, no branch matches and mm1 stays 0.
                        mm1 = 0
                        rtf.WriteStartGroup()
                        rtf.FontSize = 12
                        rtf.FontSize = 9
                        rtf.NewLine()
                        If Aff.EncastPartiel_1_porteur Then
                            If l.LappH < 0.05 And l.LappB < 0.05 Then
                                rtf.Bold = True
                                rtf.WriteString("  ■ Armatures supérieures sur appui haut et appui bas:")
                                rtf.Bold = False
                                rtf.NewLine()
                                rtf.WriteString("Bords libres pour les 2 appuis - Armatures suivant disposition §9.3.1.4")
                                rtf.NewLine()
                            ElseIf l.LappH > 0.05 And l.LappB > 0.05 Then
                                rtf.Bold = True
                                rtf.WriteString("  ■ Armatures supérieures sur appui haut et appui bas:")
                                rtf.Bold = False
                                rtf.NewLine()
                                rtf.WriteString("Moment développé identique pour les 2 appuis.")
                                rtf.NewLine()
                                mm1 = 0.15 * Mmax(x, n, x1Max(x, n))
                            ElseIf l.LappB < 0.05 And l.LappH > 0.05 Then
                                rtf.Bold = True
                                rtf.WriteString("  ■ Armatures supérieures sur appui bas:")
                                rtf.Bold = False
                                rtf.NewLine()
                                rtf.WriteString("Bord libre - Armatures suivant disposition §9.3.1.4")
                                rtf.NewLine()
                                rtf.NewLine()
                                rtf.Bold = True
                                rtf.WriteString("  ■ Armatures supérieures sur appui haut:")
                                rtf.Bold = False
                                rtf.NewLine()
                                mm1 = 0.15 * Mmax(x, n, x1Max(x, n))
                            ElseIf l.LappB > 0.05 And l.LappH < 0.05 Then
                                rtf.Bold = True
                                rtf.WriteString("  ■ Armatures supérieures sur appui haut:")
                                rtf.Bold = False
                                rtf.NewLine()
                                rtf.WriteString("Bord libre - Armatures suivant disposition §9.3.1.4")
                                rtf.NewLine()
                                rtf.NewLine()
                                rtf.Bold = True
                                rtf.WriteString("  ■ Armatures supérieures sur appui bas:")
                                rtf.Bold = False
                                rtf.NewLine()
                                mm1 = 0.15 * Mmax(x, n, x1Max(x, n))
                            End If
                        Else
                            rtf.Bold = True
                            rtf.WriteString("  ■ Armatures supérieures sur appui haut et appui bas:")
                            rtf.Bold = False
                            rtf.NewLine()
                            rtf.WriteString("Sans objet, aucun moment n'est développé.")
                            rtf.NewLine()
                        End If
                End Select
                ' Closes the group opened by whichever case ran, so each Exit Sub in the sizing
                ' below leaves no group open.
                rtf.WriteEndGroup()

                ' A zone whose design moment is 0.00001 or less gets no steel, no stored depth and
                ' no table.
                If mm1 > 0.00001 Then

                    'approximation d(enrobage moyen) --> calcul de Az
                    If mm = 1 Then c0 = l.H - l.enrInf Else c0 = l.H - l.enrSup
                    j = 1
                    ' Fixed-point loop on the depth. The loop repeats while the relative change of
                    ' c0 over a pass exceeds 1 %, for at most 25 passes. Example: c0 going from
                    ' 0.200 to 0.197 gives 0.003 / 0.197 ≈ 1.5 %, so another pass runs. If c0
                    ' comes back unchanged, the ratio is 0 and one pass is enough.
                    Do
                        ' Reset on each pass so that only the warning from the final pass is kept.
                        message = String.Empty
                        d0 = c0
                        'détermination de Ay théorique
                        Calcul_ELU_armature_flexion_poutre_rectangulaire(x, n, mm, mm1, c0, Ainf, FE(n, mm), Ay(n, mm), φ_th, Nbrlit, verif)
                        ' Any failure reported by the flexural calculation ends the whole routine,
                        ' including the second pass and the diagrams.
                        If Not verif Then Exit Sub
                        t = False
                        ' t is set False just above, so this block runs on every pass.
                        If t = False Or mm = 4 Then
                            If FE(n, mm) = -1000 Then [As] = Ainf(x, n, mm) Else [As] = FE(n, mm)

                            ' In VB, And binds tighter than Or. The minimum percentage is
                            ' therefore skipped for case 4, and, only when
                            ' Aff.Reprise_M0_1_porteur is set, for the left support of span 1 and
                            ' the right support of the last span.
                            If Not mm = 4 And Not (n = 1 And mm = 2 And Aff.Reprise_M0_1_porteur Or n = PlanCont.Count And mm = 3 And Aff.Reprise_M0_1_porteur) Then
                                Pourcent_mini_acier_flexion(n, c0, As_min)
                                'vérification avec pourcentage mini en travée
                                If [As] < As_min Then
                                    Select Case mm
                                        Case 1 : message = "Travée " & n.ToString & " - armatures en travée: "
                                        Case 2 : message = "Travée " & n.ToString & " - armatures sur appui gauche: "
                                        Case 3 : message = "Travée " & n.ToString & " - armatures sur appui droit: "
                                    End Select
                                    ' Areas are in m² and multiplying by 10000 shows cm². Example:
                                    ' As = 0.00031 prints as 3.10 cm². Against As_min = 0.00045
                                    ' (4.50 cm²), the warning is recorded and As is raised to
                                    ' As_min before the layers are chosen.
                                    message = message & "la section d'acier calculée  (" & ([As] * 10000).ToString("#0.00") & " cm²) " & _
                                        " est inférieure au pourcentage minimal (" & (As_min * 10000).ToString("#0.00") & " cm²)."
                                    [As] = As_min
                                End If
                            End If
                            ' Each zone picks its layer routine from its own steel type, TS or HA,
                            ' and case 4 uses the right-support type. A type that is neither calls
                            ' no routine.
                            Select Case mm
                                Case 1 'détermination du lit d'acier en travée
                                    Select Case l.Type_Acier_Travée
                                        Case TypeAcier.TS
                                            Aciers_longitudinaux_par_lit_TS(x, n, mm, [As], c0, φ_th, verif)
                                        Case TypeAcier.HA
                                            Aciers_longitudinaux_par_lit_HA(x, n, mm, [As], c0, φ_th, verif)
                                    End Select
                                    If Not verif Then Exit Sub
                                Case 2 'détermination du lit d'acier en appui gauche
                                    Select Case l.Type_Acier_Appui_Gauche
                                        Case TypeAcier.TS
                                            Aciers_longitudinaux_par_lit_TS(x, n, mm, [As], c0, φ_th, verif)
                                        Case TypeAcier.HA
                                            Aciers_longitudinaux_par_lit_HA(x, n, mm, [As], c0, φ_th, verif)
                                    End Select
                                    If Not verif Then Exit Sub

                                Case 3 'détermination du lit d'acier en appui droit
                                    Select Case l.Type_Acier_Appui_Droit
                                        Case TypeAcier.TS
                                            Aciers_longitudinaux_par_lit_TS(x, n, mm, [As], c0, φ_th, verif)
                                        Case TypeAcier.HA
                                            Aciers_longitudinaux_par_lit_HA(x, n, mm, [As], c0, φ_th, verif)
                                    End Select
                                    If Not verif Then Exit Sub

                                Case 4
                                    Select Case l.Type_Acier_Appui_Droit
                                        Case TypeAcier.TS
                                            Aciers_longitudinaux_par_lit_TS(x, n, mm, [As], c0, φ_th, verif)
                                        Case TypeAcier.HA
                                            Aciers_longitudinaux_par_lit_HA(x, n, mm, [As], c0, φ_th, verif)
                                    End Select
                                    If Not verif Then Exit Sub
                            End Select
                        End If
                        If Not verif Then Exit Sub
                        'déterminer l'approximation de l'enrobage moyen avec dmoy calculé à partir du lit d'acier
                        j = j + 1
                        If j > 25 Then Exit Do
                    Loop While Abs(c0 - d0) / c0 > 0.01

                    ' The minimum-percentage warning is added once per zone, after the depth has
                    ' converged.
                    If message <> String.Empty Then Aff.msg_Avertiss.Add(message)
                    ' The converged depth is stored on the span as dInf, dSupG or dSupD and read
                    ' back by the second pass for the resisting moments. Case 4 stores none.
                    Select Case mm
                        Case 1
                            l.dInf = c0
                            Tableau_ELU_Armature_Flexion(mm1, ΔM, MA, MB, n, mm, Abs_M, c0, φ_th, Nbrlit, rtf)
                            Ferraillage_Pratique(n, mm, rtf)
                        Case 2
                            l.dSupG = c0
                            ' From the second span on, a left support whose steel matches the
                            ' previous span's right support only gets a pointer to the earlier
                            ' table, and Ferraillage_Pratique is not called for it. For TS, a
                            ' match means the same nomTS for the first entry and the same count.
                            ' For HA, it means the same nbar and φHA in the first layer.
                            If n > 1 Then
                                Select Case l.Type_Acier_Appui_Gauche
                                    Case TypeAcier.TS
                                        If aci.nomTS(l.TS_AppG(0).indTS) = aci.nomTS(PlanCont(n - 2).TS_AppD(0).indTS) And l.TS_AppG.Count = PlanCont(n - 2).TS_AppD.Count Then
                                            rtf.WriteStartGroup()
                                            rtf.FontSize = 12
                                            rtf.FontSize = 9
                                            rtf.WriteString("Ferraillage identique avec le calcul de l'appui droit de la travée précédente car données identiques - Pour les détails du calcul, voir tableau de la travée précédente.")
                                            rtf.NewLine()
                                            rtf.WriteEndGroup()
                                        Else
                                            Tableau_ELU_Armature_Flexion(mm1, ΔM, MA, MB, n, mm, Abs_M, c0, φ_th, Nbrlit, rtf)
                                            Ferraillage_Pratique(n, mm, rtf)
                                        End If
                                    Case TypeAcier.HA
                                        If l.LitSupG(0).nbar = PlanCont(n - 2).LitSupD(0).nbar And l.LitSupG(0).φHA = PlanCont(n - 2).LitSupD(0).φHA Then
                                            rtf.WriteStartGroup()
                                            rtf.FontSize = 12
                                            rtf.FontSize = 9
                                            rtf.WriteString("Ferraillage identique avec le calcul de l'appui droit de la travée précédente car données identiques - Pour les détails du calcul, voir tableau de la travée précédente.")
                                            rtf.NewLine()
                                            rtf.WriteEndGroup()
                                        Else
                                            Tableau_ELU_Armature_Flexion(mm1, ΔM, MA, MB, n, mm, Abs_M, c0, φ_th, Nbrlit, rtf)
                                            Ferraillage_Pratique(n, mm, rtf)
                                        End If
                                End Select
                            Else
                                Tableau_ELU_Armature_Flexion(mm1, ΔM, MA, MB, n, mm, Abs_M, c0, φ_th, Nbrlit, rtf)
                                Ferraillage_Pratique(n, mm, rtf)
                            End If
                        Case 3
                            l.dSupD = c0
                            Tableau_ELU_Armature_Flexion(mm1, ΔM, MA, MB, n, mm, Abs_M, c0, φ_th, Nbrlit, rtf)
                            Ferraillage_Pratique(n, mm, rtf)
                        Case 4
                            ' For the first and last spans the edge table is replaced by a
                            ' reference note, but Ferraillage_Pratique runs in every branch.
                            If n = 1 Then
                                rtf.WriteStartGroup()
                                rtf.FontSize = 12
                                rtf.FontSize = 9
                                rtf.WriteString("Calcul identique à celui de l'appui gauche - Pour les détails du calcul, voir tableau précédent.")
                                rtf.NewLine()
                                rtf.WriteEndGroup()
                            ElseIf n = PlanCont.Count Then
                                rtf.WriteStartGroup()
                                rtf.FontSize = 12
                                rtf.FontSize = 9
                                rtf.WriteString("Calcul identique à celui de l'appui droit - Pour les détails du calcul, voir tableau précédent.")
                                rtf.NewLine()
                                rtf.WriteEndGroup()
                            Else
                                Tableau_ELU_Armature_Flexion(mm1, ΔM, MA, MB, n, mm, Abs_M, c0, φ_th, Nbrlit, rtf)
                            End If
                            Ferraillage_Pratique(n, mm, rtf)
                    End Select
                End If
            Next mm
        Next n

        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.Underline = True
        rtf.WriteString("2 - 2  Epure des armatures")
        rtf.NewLine()
        rtf.FontSize = 9
        rtf.NewLine()
        rtf.WriteString("- Clause générale")
        rtf.Underline = False
        rtf.NewLine()
        rtf.WriteString("EN1992-1-1 A9.2.1.4(2) modifié par AN et commission EC2: FE= [Ved].a1/z + Med/z  (Ned = 0 en flexion simple).")
        rtf.NewLine()
        rtf.WriteString("Pour les appuis d'extrémités, le 1ier lit inférieur est ancré totalement quelque soit la valeur de Ved (EN1992-1-1 A9.2.1.4(3)). ")
        rtf.NewLine()
        rtf.WriteEndGroup()
        ' Second pass: épure per span, using FE, Ay and the depths stored on each span by the
        ' first pass.
        For n = 1 To PlanCont.Count
            rtf.WriteStartGroup()
            rtf.NewParagraph()
            rtf.FontSize = 12
            rtf.FontSize = 9
            rtf.Bold = True
            rtf.Underline = True
            rtf.WriteString("- Travée n°" & n.ToString)
            rtf.Bold = False
            rtf.Underline = False
            rtf.NewLine()
            rtf.NewLine()
            rtf.WriteString("Valeur du décalage de la courbe enveloppe du moment sollicitant: al = " & PlanCont(n - 1).al.ToString("#0.00") & " m (eq. 9.2 de l'EN1992-1-1).")
            rtf.NewLine()
            rtf.WriteEndGroup()
            With PlanCont(n - 1)
                For mm = 1 To 4
                    Select Case mm
                        Case 1
                            ' Skip rules match the first pass: the span zone is not treated for an
                            ' end span that lacks its outer support.
                            If n = 1 And .LappG <= 0.05 Then Continue For
                            If n = PlanCont.Count And .LappD <= 0.05 Then Continue For

                            ' Recomputed because mm1 still holds the moment of the last zone
                            ' handled before.
                            mm1 = Mmax(x, n, x1Max(x, n))
                            If FE(n, mm) = -1000 Then [As] = Ainf(x, n, mm) Else [As] = FE(n, mm)

                            ' Resisting moments use the dInf stored by the first pass. Mur is then
                            ' read by the support check and the span épure, and written out by
                            ' Tab_Epure.
                            Moment_resistant_Lit_Acier(x, n, mm, mm1, .dInf, [As], Mur)

                            Select Case .Type_Acier_Travée
                                Case TypeAcier.TS
                                    'Vérifier que le lit d'acier en appui respecte le critère de ferraillage en appui de Mcrd
                                    Verification_Acier_sur_appui_TS(1, n, .dInf, M, V, rtf)
                                    'Epure des aciers dans la travée pour savoir si le ferraillage en travée est satisfaisant 
                                    Epure_lit_acier_en_travee_TS(x, n, Mur, m1d, Ay(n, mm))
                                Case TypeAcier.HA
                                    'Vérifier que le lit d'acier en appui respecte le critère de ferraillage en appui de Mcrd
                                    Verification_Acier_sur_appui_HA(1, n, .dInf, M, V, rtf)
                                    'Epure des aciers dans la travée pour savoir si le ferraillage en travée est satisfaisant 
                                    Epure_lit_acier_en_travee_HA(x, n, Mur, m1d, Ay(n, mm))
                            End Select
                            Tab_Epure(n, mm, Mur, rtf)

                        Case 2
                            ' Harmonisation applies only to HA left supports whose bars differ
                            ' from the previous span's right support: first-layer diameter or
                            ' count differs, or, when both sides have two layers, the second layer
                            ' differs. AndAlso keeps index 1 from being read unless both sides
                            ' have two layers.
                            If n > 1 AndAlso .Type_Acier_Appui_Gauche = TypeAcier.HA Then
                                If Not .LitSupG(0).φHA = PlanCont(n - 2).LitSupD(0).φHA _
                                   Or (.LitSupG.Count = 2 And PlanCont(n - 2).LitSupD.Count = 2 AndAlso Not .LitSupG(1).φHA = PlanCont(n - 2).LitSupD(1).φHA) _
                                   Or Not .LitSupG(0).nbar = PlanCont(n - 2).LitSupD(0).nbar _
                                   Or (.LitSupG.Count = 2 And PlanCont(n - 2).LitSupD.Count = 2 AndAlso Not .LitSupG(1).nbar = PlanCont(n - 2).LitSupD(1).nbar) Then
                                    ' When span n − 1 (for n > 2) had no positive moment, no
                                    ' harmonisation is done; a warning is stored and also shown in
                                    ' a message box.
                                    If n > 2 And Mmax(x, n - 1, x1Max(x, n - 1)) = 0 Then
                                        message = "la travée précédente " & (n - 1).ToString & " soulevé sur toute sa longueur - diamètre et le nombre de barre appui gauche pour travée " & n.ToString & " sont déterminées par la travée précédente"
                                        Aff.msg_Avertiss.Add(message)
                                        MessageBox.Show("Cas non implémenté !" & Environment.NewLine & message)
                                    Else
                                        ' Takes Abs_Mur(n - 1) and Ay(n - 1, 3), the right-support
                                        ' results of the previous span. The first pass filled
                                        ' these for every span before this loop began.
                                        Harmonisation_Barre(x, n, Ainf, m2d, m3d, Abs_Mur(n - 1), ferraillage, i_Mur, Ay(n - 1, 3), Mur, acier_construction, verif)
                                    End If
                                End If
                            End If
                            If n = 1 And .LappG <= 0.05 Then Continue For
                            ' The left-support épure runs only when that side has at least one HA
                            ' layer or TS entry. MA and mm1 are derived again because later zones
                            ' reused those variables.
                            If .LitSupG.Count >= 1 Or .TS_AppG.Count >= 1 Then
                                Determination_Mu_Appui_Gauche(1, n, IMmin, Mmax, Mmin, V, x1Max, mm1, ΔM, Abs_M, MA)
                                If FE(n, mm) = -1000 Then [As] = Ainf(x, n, mm) Else [As] = FE(n, mm)
                                Moment_resistant_Lit_Acier(x, n, mm, mm1, .dSupG, [As], Mur)
                                Select Case .Type_Acier_Appui_Gauche
                                    Case TypeAcier.TS
                                        Epure_lit_acier_appui_gauche_TS(verif, x, n, Abs_Mur(n), ferraillage, i_Mur, Ay(n, mm), Mur, m2d, acier_construction)
                                    Case TypeAcier.HA
                                        Epure_lit_acier_appui_gauche_HA(verif, x, n, Abs_Mur(n), ferraillage, i_Mur, Ay(n, mm), Mur, m2d, acier_construction)
                                End Select
                                Tab_Epure(n, mm, Mur, rtf)
                            End If
                            ' For the last span without a right support, this skips cases 3 and 4.
                            If n = PlanCont.Count And .LappD < 0.05 Then Exit For

                        Case 3
                            If n = PlanCont.Count And .LappD <= 0.05 Then Exit For
                            If .LitSupD.Count >= 1 Or .TS_AppD.Count >= 1 Then

                                'Détermination du moment résistant suivant Dim1 sur l'appui droit d'un lit d'acier TS
                                'par Harmonisation_Barre en ayant déterminé l'indice3
                                'Epure_lit_acier_appui_droit_TS

                                'détermination du moment sur l'appui 
                                Determination_Mu_Appui_Droit(1, n, IMmin, Mmax, Mmin, V, x1Max, mm1, ΔM, Abs_M, MB)

                                ' Same fallback to Ainf when FE holds -1000; the right-support
                                ' depth dSupD stored by the first pass is used.
                                If FE(n, mm) = -1000 Then [As] = Ainf(x, n, mm) Else [As] = FE(n, mm)
                                Moment_resistant_Lit_Acier(x, n, mm, mm1, .dSupD, [As], Mur)
                                Select Case .Type_Acier_Appui_Droit
                                    Case TypeAcier.TS
                                        Epure_lit_acier_appui_droit_TS(verif, x, n, Abs_Mur(n), ferraillage, i_Mur, Ay(n, mm), Mur, m3d, acier_construction)
                                    Case TypeAcier.HA
                                        Epure_lit_acier_appui_droit_HA(verif, x, n, Abs_Mur(n), ferraillage, i_Mur, Ay(n, mm), Mur, m3d, acier_construction)
                                End Select
                                Tab_Epure(n, mm, Mur, rtf)
                            End If

                        Case 4

                            If Aff.EncastPartiel_1_porteur Then
                                ' With both edges free nothing is produced for case 4; Exit Select
                                ' leaves only this Select, and the mm loop carries on.
                                If .LappH < 0.05 And .LappB < 0.05 Then Exit Select
                                ' Ay(n, 4) is the edge steel kept from the first pass.
                                Epure_lit_acier_appui_Haut_Bas(x, n, Ay(n, mm))
                            Else
                                rtf.WriteStartGroup()
                                rtf.FontSize = 12
                                rtf.FontSize = 9
                                rtf.Bold = True
                                rtf.WriteString("  ■ Armatures supérieures sur appui haut et appui bas:")
                                rtf.Bold = False
                                rtf.NewLine()
                                rtf.WriteString("Sans objet, aucun moment n'est développé.")
                                rtf.NewLine()
                                rtf.WriteEndGroup()
                            End If

                    End Select

                Next mm
            End With


            rtf.WriteStartGroup()
            rtf.NewParagraph()
            rtf.FontSize = 12
            rtf.FontSize = 9
            rtf.WriteString("Les Abscisses marquées par une * correspondent aux aciers totalement ancrés sur appui.")
            rtf.NewLine()
            rtf.WriteEndGroup()

            'Ecriture des courbes de moments
            rtf.WriteStartGroup()
            ' The moment diagram is drawn on a 530 × 330 resource bitmap, saved as test1.bmp in
            ' the current directory, inserted into the report and then deleted. Any exception
            ' shows a message box and the note goes on without the image; the group is closed
            ' after the Try in both cases.
            Try
                Dim b As Image
                'dessin du moment sollicitant et courbe enveloppe
                b = My.Resources.Test530_330
                Dim g As Graphics
                ' Graphics.FromImage draws directly onto the resource bitmap, so what
                ' Affichage_Moment draws is what gets inserted.
                g = Graphics.FromImage(b)

                'Appel direct à la procédure Affichage_Moment pour modifier le graphic de l'image et dessiner dessus

                Affichage_Moment(g, n, 2, 0, 530, 330, 1, M, Mmax, Mmin, m1d, m2d, m3d, Mur, x1Max, ΔM)
                'enregistrer l'image
                b.Save(IO.Path.Combine(Directory.GetCurrentDirectory, "test1.bmp"))
                g.Dispose()
                rtf.InsertImage(b)

                ' Removes the temporary bitmap. If this throws, the image is already in the report
                ' and only the message box follows.
                My.Computer.FileSystem.DeleteFile(Directory.GetCurrentDirectory & "\test1.bmp")
            Catch ex As Exception
                message = "Le logiciel n'a pas pu chargé l'image correspondante." & Environment.NewLine & _
                "Erreur: " & ex.Message & ex.StackTrace & Environment.NewLine & "Note de calcul sans image"
                MessageBox.Show(message, "EC2: calcul section ELU fondamental", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            rtf.WriteEndGroup()
        Next n
    End Sub

#End Region

End Module
