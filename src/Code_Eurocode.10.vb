' Computes the ELS bending check for each span of a continuous slab held in General.PlanCont and
' reports it in RTF and in General.Aff.msg_Avertiss. Calcul_section_ELS makes two passes over the
' spans. The first shifts moments with Decalage_moment, derives the ratio n for the midspan,
' left-support and right-support sections and stores it in n_ELS. It then runs
' Verification_armature_flexion_ELS and, when σs exceeds 0.8·fyk, sizes ELS steel into Ac_ELS and
' compares it with the steel provided. The second pass recomputes the moments, reruns the check
' with the stored n and writes a table, using the same section-skipping rules so both arrays line
' up with its rows.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic

Partial Module Code_Eurocode

    ''' <summary>
    ''' Reads moments by combination, span and abscissa from Mmax and Mmin, with x1Max giving the
    ''' abscissa of the maximum; IMmin, V and ΔM are only forwarded to the support-moment helpers.
    ''' Results leave through rtf, General.Aff.msg_Avertiss and General.aci.n_Cont rather than a
    ''' return value; m1d, m2d, m3d and x1Max are handed to Decalage_moment, which runs for a span
    ''' before any of that span's moments are read.
    ''' </summary>
    Private Sub Calcul_section_ELS(ByVal Mmax(,,) As Double, ByVal Mmin(,,) As Double, ByVal IMmin(,) As Integer, ByVal V(,,) As Double, ByVal ΔM(,) As Double, ByRef verif As Boolean, _
                                   ByRef acier_construction() As Boolean, ByRef m1d(,,) As Double, ByRef m2d(,,) As Double, ByRef m3d(,,) As Double, ByRef Mur(,,,) As Double, ByRef x1Max(,) As Integer, ByRef Ainf(,,) As Double, _
                                   ByRef Modification_Acier_HA As Boolean, ByRef rtf As To_Rtf.RtfAnsiTextWriter)

        'Moment Maxi
        '-----------
        Dim i, j, k, JH, nombre_combinaisons, Ac As Integer
        Dim Chaine As String
        ' ELS steel area per span and section, filled only when the first pass finds σs above
        ' 0.8·fyk; column 0 is midspan, 1 the left support, 2 the right support, and row 0 is
        ' never used because spans are counted from 1. The second pass shows it as As min in the
        ' σs row.
        Dim Ac_ELS(General.PlanCont.Count, 2) As Double
        ' The n chosen in the first pass for each span and section, indexed like Ac_ELS, so the
        ' second pass repeats the verification with exactly the same n without recomputing creep.
        Dim n_ELS(General.PlanCont.Count, 2) As Double
        ' Ac_reel receives a steel stress in MPa from Verification_armature_flexion_ELS: it is
        ' compared with 0.8·fyk and printed as σs. m1 is the moment under check, m2 only feeds the
        ' creep ratio, and maxAc and Ac_ELU hold provided steel per metre in m².
        Dim Yns, Ifs, σbc, n, nAs, m1, m2, maxAc, Ac_reel, inclinaison, φinf, Ac_ELU As Double
        Dim Ecm_eff, x(3) As Double
        Dim Mmax_ELS(3, General.PlanCont.Count, 2), x1Maxbis(3, General.PlanCont.Count) As Integer
        Dim nt As String = String.Empty

        ' Combination index 3 supplies every moment that is checked; index 4 is read only for m2
        ' in the creep ratio.
        nombre_combinaisons = 3

        ' Cleared on entry; nothing later in this routine sets it again.
        Modification_Acier_HA = False

        ' Only the first span's Prefa flag decides whether the note is written; its wording
        ' depends on Prefa_Contrainte.
        If General.PlanCont(0).Prefa = True Then
            rtf.WriteStartGroup()

            rtf.NewParagraph()
            ' Text in this group is written at size 9, the second assignment replacing the first.
            rtf.FontSize = 12
            rtf.FontSize = 9

            If General.PlanCont(0).Prefa_Contrainte = True Then
                nt = "Plancher à base de prédalles: possibilité de calculer les contraintes sous inertie homogénéisé conformément à l'article 3.1 du CPT sous réserve que σfl  < fctmfl  "
            Else
                nt = "Plancher à base de prédalles: calcul des contraintes sous inertie fissurée."
            End If
            rtf.WriteString(nt)
            rtf.NewLine()

            rtf.WriteEndGroup()
        End If


        ' First pass: computes n, runs the stress check and sizes ELS steel for each section,
        ' writing short per-span lines; no table is written yet.
        For i = 1 To General.PlanCont.Count

            'sauvegarde des moments avec décalage suivant les dispositions reglementaires (deuxième partie: Combinaisons et Coef prévus aux Eurocodes)
            '---------------------------------------------------------------------------------------------------------------------------------------
            Decalage_moment(nombre_combinaisons, Mmax, Mmin, i, k, Mmax_ELS, x1Max, x1Maxbis, m1d, m2d, m3d)

            ' Each span's lines sit in their own RTF group, closed after its three sections.
            rtf.WriteStartGroup()
            rtf.NewParagraph()
            rtf.FontSize = 12
            rtf.FontSize = 9

            rtf.WriteString("Travée " & i.ToString & " :")  'Text du paragraphe pour chaque travée
            rtf.NewLine()

            ' PlanCont is zero-based while i counts spans from 1, hence i - 1 here and i - 2 for
            ' the previous span.
            With General.PlanCont(i - 1)


                ' j selects the section: 1 midspan, 2 left support, 3 right support. Ac acts as a
                ' flag reset to 1 for every section and set to 0 where no check applies; Chaine is
                ' cleared so an empty value after the verification means no message.
                For j = 1 To 3
                    Chaine = String.Empty
                    Ac = 1
                    ' On the first span with a left support narrower than 0.05, j jumps to 3 at
                    ' the first iteration, so only the right-support section of that span is
                    ' processed and the loop ends after it.
                    If i = 1 And .LappG < 0.05 Then j = 3
                    ' On the last span with a right support narrower than 0.05 the loop leaves at
                    ' j = 1, so none of that span's sections are processed.
                    If i = General.PlanCont.Count And .LappD < 0.05 Then Exit For
                    Select Case j
                        Case 1 'au milieu de la travée
                            ' Midspan: m1 is the combination-3 moment at its maximum abscissa
                            ' x1Max(3, i), and m2 is combination 4 read at that same abscissa
                            ' rather than at its own maximum.
                            m1 = Mmax(nombre_combinaisons, i, x1Max(nombre_combinaisons, i))
                            m2 = Mmax(4, i, x1Max(nombre_combinaisons, i))
                        Case 2 'sur l'appui gauche
                            ' The first span has no left-support section to check.
                            If i = 1 Then
                                Ac = 0
                            ElseIf i > 1 And General.PlanCont(i - 1).H = General.PlanCont(i - 2).H Then
                                rtf.WriteString("Travée " & i.ToString & "   - sur appui gauche..: Voir appui droit travée précédente")
                                rtf.NewLine()
                                Ac = 0
                            Else
                                ' Left-support moment for combination 3 goes to m1, then for
                                ' combination 4 to m2, through the eighth argument of
                                ' Determination_Mu_Appui_Gauche.
                                Call Determination_Mu_Appui_Gauche(nombre_combinaisons, i, IMmin, Mmax, Mmin, V, x1Max, m1, ΔM, 0, 0)
                                Call Determination_Mu_Appui_Gauche(4, i, IMmin, Mmax, Mmin, V, x1Max, m2, ΔM, 0, 0)
                                ' JH is cleared here and set to Fix(Lcx * 100) at the right
                                ' support; the second pass passes JH to
                                ' determination_Mu_Appui_Droit and compares it with Fix(Lcx * 100)
                                ' to choose the moment label.
                                JH = 0
                            End If

                        Case 3 'sur l'appui droit
                            ' Fix truncates toward zero: with Lcx = 4.237, JH becomes 423. It is
                            ' set even on the last span, where no right-support check follows.
                            JH = Fix(.Lcx * 100)
                            If i = General.PlanCont.Count Then
                                Ac = 0
                            Else
                                ' The literal 3 equals nombre_combinaisons, so m1 and m2 come from
                                ' the same two combinations as at midspan.
                                Call determination_Mu_Appui_Droit(3, i, IMmin, Mmax, Mmin, V, x1Max, m1, ΔM, 0, 0)
                                Call determination_Mu_Appui_Droit(4, i, IMmin, Mmax, Mmin, V, x1Max, m2, ΔM, 0, 0)
                            End If
                    End Select

                    ' Ac = 0 skips both n and the stress check, leaving n_ELS(i, j - 1) and
                    ' Ac_ELS(i, j - 1) at 0 for that section.
                    If Ac = 1 Then
                        'calcul du coefficients d'équivalence n
                        '--------------------------------------
                        If .Prefa = True Then
                            ' Prefa spans use a fixed n of 15, whatever the creep data or the
                            ' n_Forcer_Cont setting.
                            n = 15
                        Else

                            ' n_Forcer_Cont False derives n from creep; True takes the value
                            ' entered in General.aci.n_Cont.
                            Select Case General.aci.n_Forcer_Cont

                                Case False

                                    ' The effective modulus divides Ecm by 1 + φinf·(m2/m1), with
                                    ' m1 from combination nombre_combinaisons and m2 from
                                    ' combination 4 at the same section. Example: φinf = 2, m2/m1 =
                                    ' 0.6, Ecm = 33000 gives inclinaison = 1.2, Ecm_eff = 15000
                                    ' and n = 13.33. When m1 is zero the ratio is undefined, so the
                                    ' full coefficient φinf is used.
                                    Calcul_Coef_Fluage(General.Aff.t0, General.Aff.RH, General.Aff.tinf, φinf, rtf)
                                    inclinaison = If(m1 = 0, φinf, φinf * (m2 / m1))
                                    Ecm_eff = General.bet.Ecm / (1 + inclinaison)
                                    ' Es, 200000, is the steel modulus in MPa, so n is only a plain
                                    ' ratio if Ecm is also in MPa.
                                    n = General.aci.Es / Ecm_eff

                                Case True
                                    ' An entered n below 2 is treated as missing: 15 is written
                                    ' back into General.aci.n_Cont, so the warning is added at
                                    ' most once and later sections read 15 directly.
                                    If General.aci.n_Cont < 2 Then
                                        General.aci.n_Cont = 15
                                        General.Aff.msg_Avertiss.Add("Coefficient d'équivalence n: non renseigné - Pris égal à 15 par défaut")
                                    End If

                                    n = General.aci.n_Cont

                            End Select
                        End If
                        ' Kept for the second pass, which must not recompute n.
                        n_ELS(i, j - 1) = n
                        'vérification des contraintes de flexion en travée
                        '-------------------------------------------------
                        Call Verification_armature_flexion_ELS(i, j, m1, n, Yns, Ifs, σbc, nAs, Ac_reel, Chaine, 0, 0, 1, False)
                        ' A message is written only when the verification produced one, prefixed
                        ' with the section label chosen from j.
                        If Chaine <> String.Empty Then
                            If j = 1 Then nt = "   - en travée.........: "
                            If j = 2 Then nt = "   - sur appui gauche..: "
                            If j = 3 Then nt = "   - sur appui droit...: "
                            rtf.WriteString(nt & Chaine)
                            rtf.NewLine()
                        End If


                        ' σs above 0.8·fyk (for example 400 MPa when fyk = 500):
                        ' Calcul_armature_flexion_ELS computes an ELS steel area into Ac_ELS(i, j
                        ' - 1), which is then compared with the steel provided.
                        If Ac_reel > 0.8 * General.aci.fyk Then
                            Call Calcul_armature_flexion_ELS(i, j, n, m1, Ac_ELS(i, j - 1))

                            Select Case j

                                Case 1
                                    ' Provided steel per metre: type 1 sums General.aci.As_long
                                    ' for the indTS of up to two TS_trav entries, type 2 divides
                                    ' the Aire() of up to two LitInf layers by Ly. Example: layers
                                    ' of 3.93e-4 and 2.51e-4 m² with Ly = 1 give 6.44e-4 m², shown
                                    ' as 6.44 cm².
                                    Select Case .Type_Acier_Travée
                                        Case 1
                                            maxAc = General.aci.As_long(.TS_trav(0).indTS)
                                            If .TS_trav.Count = 2 Then maxAc += General.aci.As_long(.TS_trav(1).indTS)
                                        Case 2
                                            maxAc = .LitInf(0).Aire() / .Ly
                                            If .LitInf.Count = 2 Then maxAc += .LitInf(1).Aire() / .Ly
                                    End Select
                                Case 2
                                    ' Same rule for the left support, using the TS_AppG entries or
                                    ' the LitSupG layers.
                                    Select Case .Type_Acier_Appui_Gauche
                                        Case 1
                                            maxAc = General.aci.As_long(.TS_AppG(0).indTS)
                                            If .TS_AppG.Count = 2 Then maxAc += General.aci.As_long(.TS_AppG(1).indTS)
                                        Case 2
                                            maxAc = .LitSupG(0).Aire() / .Ly
                                            If .LitSupG.Count = 2 Then maxAc += .LitSupG(1).Aire() / .Ly
                                    End Select
                                Case 3
                                    ' Same rule for the right support, using the TS_AppD entries
                                    ' or the LitSupD layers.
                                    Select Case .Type_Acier_Appui_Droit
                                        Case 1
                                            maxAc = General.aci.As_long(.TS_AppD(0).indTS)
                                            If .TS_AppD.Count = 2 Then maxAc += General.aci.As_long(.TS_AppD(1).indTS)
                                        Case 2
                                            maxAc = .LitSupD(0).Aire() / .Ly
                                            If .LitSupD.Count = 2 Then maxAc += .LitSupD(1).Aire() / .Ly
                                    End Select
                            End Select

                            ' Areas are kept in m² and multiplied by 10000 for display in cm²;
                            ' this warning is added when the ELS area exceeds the provided one.
                            If Ac_ELS(i, j - 1) > maxAc Then
                                Chaine = "Calcul section ELS - travée" & i.ToString & Chaine & " : σs > 0,8.fyk car As(ELS) (= " & (Ac_ELS(i, j - 1) * 10000).ToString("#0.00") & " cm²) > As(ELU)(= " & (maxAc * 10000).ToString("#0.00") & " cm²)"
                                General.Aff.msg_Avertiss.Add(Chaine)
                            Else
                                ' Otherwise the provided steel is at least the ELS area while σs
                                ' is still above 0.8·fyk, and a warning naming the section is
                                ' added instead.
                                Select Case j
                                    Case 1
                                        Chaine = " - armatures en travée - "
                                    Case 2
                                        Chaine = " - armatures sur appui gauche - "
                                    Case 3
                                        Chaine = " - armatures sur appui droit - "
                                End Select
                                Chaine = "Calcul section ELS - travée" & i.ToString & Chaine & "incohérence dans le calcul: σs > 0,8.fyk et As(ELU)<As(ELS) - voir module de calcul Private Sub Calcul_section_ELS"
                                General.Aff.msg_Avertiss.Add(Chaine)
                            End If


                        End If
                    End If

                Next j
            End With
            ' Closes the span group opened at the top of this iteration.
            rtf.WriteEndGroup()
        Next i

        ' Second pass: one RTF group holds a four-column table (variable, unit, value,
        ' observations). Widths 1200 + 900 + 1150 + 5500 add up to 8750, the width of the
        ' single-cell rows used for headings.
        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 9
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Variables")
        rtf.EndCell()
        rtf.DeclareCell(900, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Unité")
        rtf.EndCell()
        rtf.DeclareCell(1150, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Valeur")
        rtf.EndCell()
        rtf.DeclareCell(5500, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Observations")
        rtf.EndCell()
        rtf.EndRow()

        ' Recomputes each section's moment and repeats the verification with the n stored in
        ' n_ELS, so the table's values follow the first pass.
        For i = 1 To General.PlanCont.Count
            ' nt is reused here for the warning text of a span without positive moment.
            nt = String.Empty
            With General.PlanCont(i - 1)
                For j = 1 To 3
                    Ac = 1
                    ' Same skipping rules as the first pass, so the same sections are visited in
                    ' the same order.
                    If i = 1 And .LappG < 0.05 Then j = 3
                    If i = General.PlanCont.Count And .LappD < 0.05 Then Exit For
                    Select Case j
                        Case 1
                            ' The span heading is written at j = 1; a first span that starts at j
                            ' = 3 gets its heading in the right-support case instead.
                            rtf.BeginRow(70, 70, 70, 70, 70)
                            rtf.DeclareCell(8750, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                            rtf.BeginCell(True)
                            rtf.Bold = True
                            rtf.WriteString("Travée n°" & i.ToString)
                            rtf.Bold = False
                            rtf.EndCell()
                            rtf.EndRow()

                            rtf.BeginRow(70, 70, 70, 70, 70)
                            rtf.DeclareCell(8750, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                            rtf.BeginCell(True)
                            rtf.WriteString("Vérification contraintes de flexion en travée")
                            rtf.EndCell()
                            rtf.EndRow()

                            ' The midspan moment is read again from combination 3; m2 is not
                            ' needed because n is already stored.
                            m1 = Mmax(nombre_combinaisons, i, x1Max(nombre_combinaisons, i))

                            ' Zero maximum midspan moment: a warning is added and a note row
                            ' replaces the Ms and x rows; Ac stays 1, so the verification rows
                            ' still follow.
                            If m1 = 0 Then
                                nt = "Travée n°" & i.ToString("##") & System.Environment.NewLine & "Pas de moment positif en travée. la poutre" & System.Environment.NewLine & "est soulevée sur toute sa longueur."
                                General.Aff.msg_Avertiss.Add("EC2: Sub Calcul_section_ELS - " & nt)

                                rtf.BeginRow(70, 70, 70, 70, 70)
                                rtf.DeclareCell(8750, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("Pas de moment positif en travée. la poutre est soulevée sur toute sa longueur.")
                                rtf.EndCell()
                                rtf.EndRow()

                            Else
                                rtf.BeginRow(70, 70, 70, 70, 70)
                                rtf.DeclareCell(1200, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("Ms")
                                rtf.EndCell()
                                rtf.DeclareCell(900, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("kN.m")
                                rtf.EndCell()
                                rtf.DeclareCell(1150, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                ' m1 is multiplied by 1000 for display in kN.m, so a stored 0.0253
                                ' appears as 25.30.
                                rtf.WriteString((m1 * 1000).ToString("#,##0.00"))
                                rtf.EndCell()
                                rtf.DeclareCell(5500, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("moment Maxi")
                                rtf.EndCell()
                                rtf.EndRow()

                                rtf.BeginRow(70, 70, 70, 70, 70)
                                rtf.DeclareCell(1200, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("x")
                                rtf.EndCell()
                                rtf.DeclareCell(900, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("m")
                                rtf.EndCell()
                                rtf.DeclareCell(1150, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                ' x1Max is an abscissa in centimetre steps; subtracting a1 in
                                ' centimetres and dividing by 100 gives metres from the left
                                ' support face. Example: x1Max = 250, a1 = 0.10 gives (250 - 10) /
                                ' 100 = 2.40 m.
                                Call rtf.WriteString(((x1Max(nombre_combinaisons, i) - (.a1 * 100)) / 100).ToString("#0.00"))
                                rtf.EndCell()
                                rtf.DeclareCell(5500, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("abscisse depuis nu appui gauche du moment Maxi")
                                rtf.EndCell()
                                rtf.EndRow()
                            End If

                        Case 2
                            ' As in the first pass, span 1 has no left-support section.
                            If i = 1 Then
                                Ac = 0
                            Else
                                rtf.BeginRow(70, 70, 70, 70, 70)
                                rtf.DeclareCell(8750, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                ' Equal H: only the cross-reference row is written and m1 is not
                                ' recomputed; the GoTo in the value rows below then skips this
                                ' section's values.
                                If General.PlanCont(i - 1).H = General.PlanCont(i - 2).H Then
                                    rtf.WriteString("Vérification contraintes de flexion sur appui gauche - Voir appui droit travée précédente")
                                    rtf.EndCell()
                                    rtf.EndRow()
                                Else
                                    rtf.WriteString("Vérification contraintes de flexion sur appui gauche")
                                    rtf.EndCell()
                                    rtf.EndRow()
                                    ' Only combination 3 is needed here, and no Ms row is written
                                    ' for a left support.
                                    Call Determination_Mu_Appui_Gauche(nombre_combinaisons, i, IMmin, Mmax, Mmin, V, x1Max, m1, ΔM, 0, 0)
                                End If
                            End If

                        Case 3
                            ' A first span that started at j = 3 never wrote its heading in the
                            ' midspan case, so it is written here.
                            If i = 1 And .LappG < 0.05 Then
                                rtf.BeginRow(70, 70, 70, 70, 70)
                                rtf.DeclareCell(8750, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.Bold = True
                                rtf.WriteString("Travée n°" & i.ToString)
                                rtf.Bold = False
                                rtf.EndCell()
                                rtf.EndRow()
                            End If
                            ' The last span has no right-support section, matching the first pass.
                            If i = General.PlanCont.Count Then
                                Ac = 0
                            Else
                                rtf.BeginRow(70, 70, 70, 70, 70)
                                rtf.DeclareCell(8750, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("Vérification contraintes de flexion sur appui droit")
                                rtf.EndCell()
                                rtf.EndRow()

                                ' JH is passed where the first pass passes 0; the label chosen
                                ' below compares it with Fix(Lcx * 100).
                                Call determination_Mu_Appui_Droit(3, i, IMmin, Mmax, Mmin, V, x1Max, m1, ΔM, JH, 0)

                                rtf.BeginRow(70, 70, 70, 70, 70)
                                rtf.DeclareCell(1200, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("Ms")
                                rtf.EndCell()
                                rtf.DeclareCell(900, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("kN.m")
                                rtf.EndCell()
                                rtf.DeclareCell(1150, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                ' Same kN.m conversion as the midspan Ms row.
                                rtf.WriteString((m1 * 1000).ToString("#,##0.00"))
                                rtf.EndCell()
                                rtf.DeclareCell(5500, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                ' The observation tells where the moment was taken: at the support
                                ' axis for a non-monolithic support, at the face for a monolithic
                                ' one; with Ecretage_Moment on, a monolithic support also gets the
                                ' axis label when JH equals Fix(Lcx * 100).
                                If General.Aff.Ecretage_Moment = False Then
                                    If General.PlanCont(i - 1).App_Monolith = False Then
                                        rtf.WriteString("moment Maxi à l'axe de l'appui")
                                    Else
                                        rtf.WriteString("moment Maxi au nu de l'appui")
                                    End If
                                Else
                                    If General.PlanCont(i - 1).App_Monolith = False Then
                                        rtf.WriteString("moment Maxi à l'axe de l'appui après écrêtage")
                                    Else
                                        If JH = CInt(Fix(.Lcx * 100)) Then
                                            rtf.WriteString("moment Maxi à l'axe de l'appui après écrêtage")
                                        Else
                                            rtf.WriteString("moment Maxi au nu de l'appui")
                                        End If
                                    End If

                                End If
                                rtf.EndCell()
                                rtf.EndRow()
                            End If
                    End Select
                    ' For each checked section the verification is rerun to refresh Yns, Ifs, σbc
                    ' and Ac_reel for the rows that follow.
                    If Ac = 1 Then
                        ' The initializer runs on every pass through this block, so the flag
                        ' restarts at False for each section before the verification sets it.
                        Dim section_non_fissuree As Boolean = False

                        ' An empty message is passed, and section_non_fissuree comes back to
                        ' choose the inertia label.
                        Call Verification_armature_flexion_ELS(i, j, m1, n_ELS(i, j - 1), Yns, Ifs, σbc, nAs, Ac_reel, "", 0, 0, 1, section_non_fissuree)

                        Select Case j
                            Case 1
                                rtf.BeginRow(70, 70, 70, 70, 70)
                                rtf.DeclareCell(1200, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("d")
                                rtf.EndCell()
                                rtf.DeclareCell(900, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("cm")
                                rtf.EndCell()
                                rtf.DeclareCell(1150, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                ' dInf is in metres; times 100 gives centimetres, one decimal.
                                rtf.WriteString((.dInf * 100).ToString("#,##0.0"))
                                rtf.EndCell()
                                rtf.DeclareCell(5500, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("hauteur utile")
                                rtf.EndCell()
                                rtf.EndRow()

                                ' Same provided-steel rule as the first pass, recomputed into
                                ' Ac_ELU for display.
                                Select Case .Type_Acier_Travée
                                    Case 1
                                        Ac_ELU = General.aci.As_long(.TS_trav(0).indTS)
                                        If .TS_trav.Count = 2 Then Ac_ELU += General.aci.As_long(.TS_trav(1).indTS)
                                    Case 2
                                        Ac_ELU = .LitInf(0).Aire() / .Ly
                                        If .LitInf.Count = 2 Then Ac_ELU += .LitInf(1).Aire() / .Ly
                                End Select

                                rtf.BeginRow(70, 70, 70, 70, 70)
                                rtf.DeclareCell(1200, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("As")
                                rtf.EndCell()
                                rtf.DeclareCell(900, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("cm²/ml")
                                rtf.EndCell()
                                rtf.DeclareCell(1150, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                ' Ac_ELU in m² per metre times 10000 gives cm²/ml.
                                rtf.WriteString((Ac_ELU * 10000).ToString("#,##0.00"))
                                rtf.EndCell()
                                rtf.DeclareCell(5500, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("section acier répartie  ELU armature inférieure")
                                rtf.EndCell()
                                rtf.EndRow()

                            Case 2
                                ' Left support sharing the previous span's H: the GoTo jumps to
                                ' the label on Next j, skipping every value row for this section;
                                ' ok and OK match because VB labels ignore case.
                                If General.PlanCont(i - 1).H = General.PlanCont(i - 2).H Then GoTo ok

                                rtf.BeginRow(70, 70, 70, 70, 70)
                                rtf.DeclareCell(1200, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("d")
                                rtf.EndCell()
                                rtf.DeclareCell(900, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("cm")
                                rtf.EndCell()
                                rtf.DeclareCell(1150, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                ' Upper effective depth at the left support, in cm.
                                rtf.WriteString((.dSupG * 100).ToString("#,##0.0"))
                                rtf.EndCell()
                                rtf.DeclareCell(5500, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("hauteur utile")
                                rtf.EndCell()
                                rtf.EndRow()

                                ' Left-support steel from TS_AppG or LitSupG, as in the first
                                ' pass.
                                Select Case .Type_Acier_Appui_Gauche
                                    Case 1
                                        Ac_ELU = General.aci.As_long(.TS_AppG(0).indTS)
                                        If .TS_AppG.Count = 2 Then Ac_ELU += General.aci.As_long(.TS_AppG(1).indTS)
                                    Case 2
                                        Ac_ELU = .LitSupG(0).Aire() / .Ly
                                        If .LitSupG.Count = 2 Then Ac_ELU += .LitSupG(1).Aire() / .Ly
                                End Select

                                rtf.BeginRow(70, 70, 70, 70, 70)
                                rtf.DeclareCell(1200, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("As")
                                rtf.EndCell()
                                rtf.DeclareCell(900, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("cm²/ml")
                                rtf.EndCell()
                                rtf.DeclareCell(1150, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString((Ac_ELU * 10000).ToString("#,##0.00"))
                                rtf.EndCell()
                                rtf.DeclareCell(5500, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("section acier répartie ELU armature supérieure")
                                rtf.EndCell()
                                rtf.EndRow()

                            Case 3
                                rtf.BeginRow(70, 70, 70, 70, 70)
                                rtf.DeclareCell(1200, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("d")
                                rtf.EndCell()
                                rtf.DeclareCell(900, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("cm")
                                rtf.EndCell()
                                rtf.DeclareCell(1150, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                ' Upper effective depth at the right support, in cm.
                                rtf.WriteString((.dSupD * 100).ToString("#,##0.0"))
                                rtf.EndCell()
                                rtf.DeclareCell(5500, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("hauteur utile")
                                rtf.EndCell()
                                rtf.EndRow()

                                ' Right-support steel from TS_AppD or LitSupD, as in the first
                                ' pass.
                                Select Case .Type_Acier_Appui_Droit
                                    Case 1
                                        Ac_ELU = General.aci.As_long(.TS_AppD(0).indTS)
                                        If .TS_AppD.Count = 2 Then Ac_ELU += General.aci.As_long(.TS_AppD(1).indTS)
                                    Case 2
                                        Ac_ELU = .LitSupD(0).Aire() / .Ly
                                        If .LitSupD.Count = 2 Then Ac_ELU += .LitSupD(1).Aire() / .Ly
                                End Select
                                rtf.BeginRow(70, 70, 70, 70, 70)
                                rtf.DeclareCell(1200, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("As")
                                rtf.EndCell()
                                rtf.DeclareCell(900, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("cm²/ml")
                                rtf.EndCell()
                                rtf.DeclareCell(1150, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString((Ac_ELU * 10000).ToString("#,##0.00"))
                                rtf.EndCell()
                                rtf.DeclareCell(5500, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                                rtf.BeginCell(True)
                                rtf.WriteString("section acier répartie ELU armature supérieure")
                                rtf.EndCell()
                                rtf.EndRow()
                        End Select


                        rtf.BeginRow(70, 70, 70, 70, 70)
                        rtf.DeclareCell(1200, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("y")
                        rtf.EndCell()
                        rtf.DeclareCell(900, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("cm")
                        rtf.EndCell()
                        rtf.DeclareCell(1150, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        ' Yns is in metres, shown in centimetres.
                        rtf.WriteString((Yns * 100).ToString("#0.0"))
                        rtf.EndCell()
                        rtf.DeclareCell(5500, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("axe neutre")
                        rtf.EndCell()
                        rtf.EndRow()

                        rtf.BeginRow(70, 70, 70, 70, 70)
                        rtf.DeclareCell(1200, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("If")
                        rtf.EndCell()
                        rtf.DeclareCell(900, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("dm4")
                        rtf.EndCell()
                        rtf.DeclareCell(1150, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        ' Ifs in m⁴ times 10000 gives dm⁴: 1.2e-4 m⁴ shows as 1.2000.
                        rtf.WriteString((Ifs * 10000).ToString("#0.0000"))
                        rtf.EndCell()
                        rtf.DeclareCell(5500, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        ' section_non_fissuree, returned by the verification, chooses between the
                        ' uncracked and cracked inertia labels.
                        If section_non_fissuree Then
                            rtf.WriteString("inertie de section non fissurée")
                            rtf.EndCell()
                            rtf.EndRow()
                        Else
                            rtf.WriteString("inertie de section fissurée")
                            rtf.EndCell()
                            rtf.EndRow()
                        End If

                        rtf.BeginRow(70, 70, 70, 70, 70)
                        rtf.DeclareCell(1200, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("σb")
                        rtf.EndCell()
                        rtf.DeclareCell(900, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("MPa")
                        rtf.EndCell()
                        rtf.DeclareCell(1150, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString(σbc.ToString("#0.00 "))
                        rtf.EndCell()
                        rtf.DeclareCell(5500, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        ' Concrete limit 0.6·fck, for example 15.00 MPa when fck = 25. Exceeding
                        ' it is marked NS and warned about only when one of the XD, XS or XF flags
                        ' is set; otherwise the row just reports the exceedance.
                        If σbc > 0.6 * General.bet.fck Then
                            If .XD1 Or .XD2 Or .XD3 Or .XS1 Or .XS2 Or .XS3 Or .XF1 Or .XF2 Or .XF3 Or .XF4 Then
                                rtf.WriteString("contrainte béton - σb > 0,6.fck = " & (0.6 * General.bet.fck).ToString("#0.00") & " MPa - NS")
                                rtf.EndCell()
                                rtf.EndRow()
                                nt = "Vérification des contraintes à l'ELS - Travée " & i.ToString & " : contrainte béton trop forte, modifiez la section."

                                ' The warning names the span but not the section.
                                General.Aff.msg_Avertiss.Add(nt)
                            Else
                                rtf.WriteString("contrainte béton - σb > 0,6.fck = " & (0.6 * General.bet.fck).ToString("#0.00") & " MPa ")
                                rtf.EndCell()
                                rtf.EndRow()
                            End If

                        Else
                            rtf.WriteString("contrainte béton - σb < 0,6.fck = " & (0.6 * General.bet.fck).ToString("#0.00") & " MPa - OK")
                            rtf.EndCell()
                            rtf.EndRow()
                        End If

                        rtf.BeginRow(70, 70, 70, 70, 70)
                        rtf.DeclareCell(1200, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("σs")
                        rtf.EndCell()
                        rtf.DeclareCell(900, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("MPa")
                        rtf.EndCell()
                        rtf.DeclareCell(1150, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        ' Ac_reel holds the steel stress from the verification above, in MPa.
                        rtf.WriteString(Ac_reel.ToString("#0.00 "))
                        rtf.EndCell()
                        rtf.DeclareCell(5500, System.Drawing.Color.Black.ToArgb, CType(0, To_Rtf.RtfAnsiTextWriter.VerticalAlign), 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        ' Steel limit 0.8·fyk, for example 400.0 MPa when fyk = 500. The NS row
                        ' shows the area stored in Ac_ELS by the first pass, which stays 0 for a
                        ' section the first pass did not size.
                        If Ac_reel > 0.8 * General.aci.fyk Then
                            rtf.WriteString("σ acier - σs > 0,8.fyk = " & (0.8 * General.aci.fyk).ToString("#0.0") & " MPa - NS (As min = " & (Ac_ELS(i, j - 1) * 10000).ToString("#0.00") & " cm²)")
                            rtf.EndCell()
                            rtf.EndRow()
                        Else
                            rtf.WriteString("σ acier - σs < 0,8.fyk = " & (0.8 * General.aci.fyk).ToString("#0.0") & " MPa - OK")
                            rtf.EndCell()
                            rtf.EndRow()
                        End If
                    End If
' Target of the GoTo for left supports already reported with the previous span.
OK:             Next j
            End With
        Next i
        ' Closes the group opened before the table header.
        rtf.WriteEndGroup()


    End Sub


End Module
