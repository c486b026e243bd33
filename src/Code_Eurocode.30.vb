' Writes three checks on precast slab panels into an RTF calculation note, one span of PlanCont at
' a time: support bearing, propping and integrity. Verification_Repos_Appui_Predalle sets or
' checks the left and right bearing lengths of each span, chosen by Prefa_ReposLisse.
' Verification_etaiement and Verification_integrite each write a header row first. For every span
' they then take the lower reinforcement area A1 and the depth d, derive the prop spacing L, and
' pass these to a calculation routine that calls the matching table writer. Failed checks also add
' a line to General.Aff.msg_Avertiss, and each routine that writes directly to rtf opens and
' closes its own group.
Imports To_Rtf
Imports System.IO

Partial Module Code_Eurocode

#Region "Notes de calcul"

    ''' <summary>
    ''' For each span, Prefa_ReposLisse chooses the mode. 1 writes that the check does not apply. 2
    ''' stores on the span, in Prefa_ReposG and Prefa_ReposD, the minimum bearing for its support
    ''' type and propping. 3 compares the stored values with those minimums and writes a line for
    ''' each one below. Any other value writes only the span heading.
    ''' </summary>
    Private Sub Verification_Repos_Appui_Predalle(ByRef rtf As RtfAnsiTextWriter)
        'Objet : Vérification du repos d'appui des prédalles
        'Entrées : Prefa_h,  Prefa_ReposG, Prefa_ReposD
        'Sorties : note de calcul

        For Each pl As Plancher In PlanCont
            With pl
                rtf.WriteStartGroup()
                rtf.FontSize = 12
                rtf.FontSize = 10
                rtf.Underline = True
                ' Spans are numbered from 1 in the note, using the index of pl in PlanCont.
                rtf.WriteString("- Travée " & (PlanCont.IndexOf(pl) + 1).ToString & ": ")
                rtf.FontSize = 9
                rtf.Underline = False
                rtf.NewLine()

                Select Case .Prefa_ReposLisse
                    Case 1
                        rtf.WriteString(" Sans objet car mise en place d'une lisse de rive. ")
                        rtf.NewLine()
                    Case 2
                        ' A first span whose left bearing LappG is under 0.05 is not checked; the
                        ' note points to the next span. The last span is treated the same way on
                        ' LappD. In a single-span list the left test is tried first.
                        If PlanCont.IndexOf(pl) = 0 And .LappG < 0.05 Then
                            rtf.WriteString(" Voir appui gauche travée suivante.")
                            rtf.NewLine()
                        ElseIf PlanCont.IndexOf(pl) = PlanCont.Count - 1 And .LappD < 0.05 Then
                            rtf.WriteString(" Voir appui droit travée précédente.")
                            rtf.NewLine()
                        Else
                            ' Mode 2 writes nothing. It stores the minimums in metres: with props
                            ' 0.03 when AppuiG or AppuiD is 1 and 0.045 otherwise, without props
                            ' 0.045 and 0.055.
                            If .Prefa_etai Then
                                'prédalles avec étaiement
                                If .AppuiG = 1 Then
                                    .Prefa_ReposG = 3 / 100
                                Else
                                    .Prefa_ReposG = 4.5 / 100
                                End If
                                If .AppuiD = 1 Then
                                    .Prefa_ReposD = 3 / 100
                                Else
                                    .Prefa_ReposD = 4.5 / 100
                                End If

                            Else
                                'prédalles sans étaiement
                                If .AppuiG = 1 Then
                                    .Prefa_ReposG = 4.5 / 100
                                Else
                                    .Prefa_ReposG = 5.5 / 100
                                End If
                                If .AppuiD = 1 Then
                                    .Prefa_ReposD = 4.5 / 100
                                Else
                                    .Prefa_ReposD = 5.5 / 100
                                End If

                            End If
                        End If
                    Case 3
                        ' Same end-span skip as in mode 2, so a short end bearing is neither
                        ' stored nor checked.
                        If PlanCont.IndexOf(pl) = 0 And .LappG < 0.05 Then
                            rtf.WriteString(" Voir appui gauche travée suivante.")
                            rtf.NewLine()
                        ElseIf PlanCont.IndexOf(pl) = PlanCont.Count - 1 And .LappD < 0.05 Then
                            rtf.WriteString(" Voir appui droit travée précédente.")
                            rtf.NewLine()
                        Else
                            ' Mode 3 keeps the stored values and only reports. For example, a
                            ' propped span with AppuiG = 1 and Prefa_ReposG = 0.025 gets the 3cm
                            ' message because 0.025 < 0.03. A value equal to the minimum passes
                            ' silently.
                            If .Prefa_etai Then
                                'prédalles avec étaiement
                                If .AppuiG = 1 Then
                                    If .Prefa_ReposG < 3 / 100 Then
                                        rtf.WriteString(" Repos nominal appui gauche inférieur au repos nominal autorisé (= 3cm) ")
                                        rtf.NewLine()
                                    End If
                                Else
                                    If .Prefa_ReposG < 4.5 / 100 Then
                                        rtf.WriteString(" Repos nominal appui gauche inférieur au repos nominal autorisé (= 4,5cm) ")
                                        rtf.NewLine()
                                    End If
                                End If
                                If .AppuiD = 1 Then
                                    If .Prefa_ReposD < 3 / 100 Then
                                        rtf.WriteString(" Repos nominal appui droit inférieur au repos nominal autorisé (= 3cm) ")
                                        rtf.NewLine()
                                    End If
                                Else
                                    If .Prefa_ReposD < 4.5 / 100 Then
                                        rtf.WriteString(" Repos nominal appui droit inférieur au repos nominal autorisé (= 4,5cm) ")
                                        rtf.NewLine()
                                    End If
                                End If

                            Else
                                'prédalles sans étaiement
                                If .AppuiG = 1 Then
                                    ' Unpropped limits are higher: 0.045 for support type 1 and
                                    ' 0.055 for any other type.
                                    If .Prefa_ReposG < 4.5 / 100 Then
                                        rtf.WriteString(" Repos nominal appui gauche inférieur au repos nominal autorisé (= 4,5cm) ")
                                        rtf.NewLine()
                                    End If
                                Else
                                    If .Prefa_ReposG < 5.5 / 100 Then
                                        rtf.WriteString(" Repos nominal appui gauche inférieur au repos nominal autorisé (= 5,5cm) ")
                                        rtf.NewLine()
                                    End If
                                End If
                                If .AppuiD = 1 Then
                                    If .Prefa_ReposD < 4.5 / 100 Then
                                        rtf.WriteString(" Repos nominal appui droit inférieur au repos nominal autorisé (= 4,5cm) ")
                                        rtf.NewLine()
                                    End If
                                Else
                                    If .Prefa_ReposD < 5.5 / 100 Then
                                        rtf.WriteString(" Repos nominal appui droit inférieur au repos nominal autorisé (= 5,5cm) ")
                                        rtf.NewLine()
                                    End If
                                End If

                            End If
                        End If
                End Select
                ' Closes the per-span group so the font and underline settings set inside it stay
                ' scoped to this span.
                rtf.WriteEndGroup()
            End With
        Next
    End Sub

    ''' <summary>
    ''' Writes the table header once. Then, for every span, it finds the reinforcement area A1, the
    ''' depth d and the prop spacing, and calls Etaie_Critere_Securite, which adds that span's rows
    ''' under this header.
    ''' </summary>
    Private Sub Verification_etaiement(ByRef rtf As RtfAnsiTextWriter)
        'Objet: Vérification des dispositions relatives à "l'etaiement" 
        'Entrées: 
        'Sorties:
        Dim A1 As Double, d As Double
        ' The table starts in a new paragraph; the last FontSize set, 9, is the one in force for
        ' the header cells.
        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 9

        'DEBUT TABLEAU

        'Tableau général
        rtf.BeginRow(70, 70, 70, 70, 70)

        ' Column widths 1200, 1000, 1000 and 5500 add up to 8700, the width of the single-cell
        ' title rows in Tab_Verification_etaiement, so those rows span the four columns.
        rtf.DeclareCell(1200, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Variables")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Unité")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Valeur")
        rtf.EndCell()

        rtf.DeclareCell(5500, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Observations")
        rtf.EndCell()

        rtf.EndRow()
        ' The header group is closed before the span loop; each span's rows are written in their
        ' own group.
        rtf.WriteEndGroup()

        For Each pl As Plancher In PlanCont
            With pl

                ' End spans with a bearing under 0.05 skip this branch, so A1 and d are not
                ' reassigned. They keep the previous span's values, or zero for the first span,
                ' and the check below still runs for those spans.
                If PlanCont.IndexOf(pl) = 0 And .LappG < 0.05 Then
                    'rappel du repos d'appui pour les predalles à cheval sur plusieurs travées exemple : reprise de dalle en dalle
                ElseIf PlanCont.IndexOf(pl) = PlanCont.Count - 1 And .LappD < 0.05 Then
                    'rappel du repos d'appui pour les predalles à cheval sur plusieurs travées exemple : reprise de dalle en dalle
                Else

                    ' With Type_Acier_Travée 1, A1 comes from aci.As_long for the first TS_trav
                    ' entry, plus the second when there are exactly two. With type 2, the areas of
                    ' the first one or two LitInf entries are summed and divided by Ly. Any other
                    ' type leaves A1 unchanged.
                    Select Case .Type_Acier_Travée
                        Case 1 : A1 = aci.As_long(.TS_trav(0).indTS)
                            If .TS_trav.Count = 2 Then A1 += aci.As_long(.TS_trav(1).indTS)
                        Case 2 : If .LitInf.Count = 2 Then A1 = (.LitInf(0).Aire() + .LitInf(1).Aire()) / .Ly Else A1 = .LitInf(0).Aire() / .Ly
                    End Select
                    d = .dInf

                End If  'next rappel du repos d'appui
            End With


            'vérification de l'état limite de service "etaiement"
            If pl.Prefa_etai Then
                ' The loop starts from L = 10 and splits Lx into more equal bays until L is no
                ' more than Prefa_etai_L. Example: Lx = 5 and Prefa_etai_L = 2 give L = 2.5 and
                ' then 1.667, ending with i_file = 3. If Prefa_etai_L is 10 or more the loop never
                ' runs, and L stays 10 whatever Lx is. Prefa_etai_L must be positive for the loop
                ' to end.
                Dim i_file As Integer = 1
                Dim L As Double = 10.0
                While L > pl.Prefa_etai_L
                    'Calcul des files d'étaie
                    L = pl.Lx / (i_file + 1)
                    i_file += 1
                End While
                ' After the loop L = Lx / i_file, so i_file is the number of bays and i_file - 1
                ' the number of intermediate prop lines: 2 in the example above.
                Etaie_Critere_Securite(PlanCont.IndexOf(pl), L, i_file - 1, A1, d, rtf)
            Else
                ' An unpropped span is checked over its full length Lx with no prop lines.
                Etaie_Critere_Securite(PlanCont.IndexOf(pl), pl.Lx, 0, A1, d, rtf)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Computes the factored moment Mu over span L under G1, Qc0 and Qs, and a resistant moment Mrd
    ''' for the precast panel alone, then passes both to Tab_Verification_etaiement, which compares
    ''' them and writes the rows.
    ''' </summary>
    Private Sub Etaie_Critere_Securite(ByVal i1 As Integer, ByVal L As Double, ByVal i_file As Integer, ByVal A1 As Double, ByVal d As Double, ByRef rtf As RtfAnsiTextWriter)
        'Objet : vérification de l'état limite de service "etaiement"
        'Entrées : rtf
        'Sorties : note de calcul

        With PlanCont(i1)
            'Calcul des charges permanentes
            Dim G1 As Double = .Prefa_h * 0.025
            ' Qc0 grows linearly with the thickness H - Prefa_h cast above the panel, plus a fixed
            ' term; Qs is a constant 0.0015 for every span.
            Dim Qc0 As Double = (.H - .Prefa_h) * 0.024 + 0.00016800000000000002
            Dim Qs As Double = 1.5 / 1000
            ' Mu is the midspan moment pL²/8 of a simply supported span, with G1 and Qc0 weighted
            ' by 1.35 and Qs by 1.5. Example: a factored load of 0.01 over L = 2 gives 0.01 × 4 /
            ' 8 = 0.005, shown as 5.0 kN.m after the ×1000 scaling in the table.
            Dim Mu As Double = (1.35 * G1 + 1.35 * Qc0 + 1.5 * Qs) * L ^ 2 / 8

            'Calcul du bras de levier
            Dim a As Double = d - (.H - .Prefa_h)
            ' a re-measures the depth d from the top of the panel by removing the cast thickness H
            ' - Prefa_h. a_eff is Prefa_h minus (a less 1.2 times the square root of a fixed
            ' constant).
            Dim a_eff As Double = .Prefa_h - (a - 1.2 * Math.Sqrt(2.6000000000000002E-05))

            'Calcul du moment résistant
            Dim Mrd As Double
            ' Mrd is not assigned before this call. The value shown and compared afterwards is
            ' whatever Moment_Resistant leaves in it, computed from height Prefa_h, depth a_eff
            ' and area A1 for span number i1 + 1.
            Moment_Resistant(1, .Prefa_h, a_eff, A1, Mrd, 0, 0, i1 + 1, 3)

            Tab_Verification_etaiement(i1, G1, Qc0, Qs, L, i_file, Mu, Mrd, rtf)

        End With
    End Sub

    ''' <summary>
    ''' Writes one span's block of the propping table. On the first span only, it writes three load
    ''' rows for G1, Qc0 and Qs. It then writes a title row and rows for the allowed spacing, the
    ''' number of prop lines, the computed spacing, MEd, and MRd with the verdict.
    ''' </summary>
    Private Sub Tab_Verification_etaiement(ByVal i1 As Integer, ByVal G1 As Double, ByVal Qc0 As Double, ByVal Qs As Double, ByVal L As Double, ByVal i_file As Integer, ByVal Mu As Double, ByVal Mrd As Double, ByRef rtf As RtfAnsiTextWriter)
        'Objet : créer le tableau de vérification de l'état limite de service "Etaiement"
        'Entrées : resultats de verification_etaiement
        'Sorties : tableau contenu dans note de calcul

        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 9

        ' The load rows appear once and carry the first span's values, because
        ' Verification_etaiement calls this for every span in order, starting at index 0.
        If i1 = 0 Then 'initialisation du tableau
            'entete 
            'Tableau des charges
            rtf.BeginRow(70, 70, 70, 70, 70)

            rtf.DeclareCell(1200, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("G1")
            rtf.EndCell()

            rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("daN/m²")
            rtf.EndCell()

            rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' Loads are scaled by 100000 for display in daN/m²; for example, 0.005 prints as
            ' 500.0.
            rtf.WriteString((G1 * 100000).ToString("#,##0.0 "))
            rtf.EndCell()

            rtf.DeclareCell(5500, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("PP predalle+ PP dalle/predalle + CP avant mise en oeuvre")
            rtf.EndCell()
            rtf.EndRow()


            rtf.BeginRow(70, 70, 70, 70, 70)

            rtf.DeclareCell(1200, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Qc0")
            rtf.EndCell()

            rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("daN/m²")
            rtf.EndCell()

            rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString((Qc0 * 100000).ToString("#,##0.0 "))
            rtf.EndCell()

            rtf.DeclareCell(5500, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("PP béton coulé sur predalle")
            rtf.EndCell()
            rtf.EndRow()


            rtf.BeginRow(70, 70, 70, 70, 70)

            rtf.DeclareCell(1200, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Qs")
            rtf.EndCell()

            rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("daN/m²")
            rtf.EndCell()

            rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString((Qs * 100000).ToString("#,##0.0 "))
            rtf.EndCell()

            rtf.DeclareCell(5500, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Charge chantier")
            rtf.EndCell()
            rtf.EndRow()

        End If

        rtf.BeginRow(70, 70, 70, 70, 70)

        ' One cell of width 8700 spans the four header columns.
        rtf.DeclareCell(8700, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Travée n°" & (i1 + 1).ToString("#"))
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("L étaie max")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("m")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' The requested maximum Prefa_etai_L is shown even for an unpropped span, where the
        ' spacing loop did not use it.
        rtf.WriteString(PlanCont(i1).Prefa_etai_L.ToString(" #0.00 "))
        rtf.EndCell()

        rtf.DeclareCell(5500, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Distance maximale entre étaie demandée")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Nb file étaie")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("U")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(i_file.ToString(" #0  "))
        rtf.EndCell()

        rtf.DeclareCell(5500, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Nombre de file d'étaie (hors étaie de rive)")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("L étaie")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("m")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' For a propped span this is Lx divided by the number of bays; for an unpropped span it is
        ' Lx.
        rtf.WriteString(L.ToString(" #0.00 "))
        rtf.EndCell()

        rtf.DeclareCell(5500, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Distance calculée entre étaie")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("MEd,prov")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kN.m")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((Mu * 1000).ToString("#,##0.0 "))
        rtf.EndCell()

        rtf.DeclareCell(5500, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Moment fléchissant en phase provisoire")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Mrd")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kN.m")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' Mrd uses the format #0.0 without a thousands separator, while MEd above uses #,##0.0.
        rtf.WriteString((Mrd * 1000).ToString("#0.0"))
        rtf.EndCell()


        Dim s As String
        ' Equality passes. On failure the cell reads NS, and a warning naming the span is added to
        ' General.Aff.msg_Avertiss so the failure is also reported outside the note.
        If Mu <= Mrd Then
            s = "MEd < MRd -> OK."
        Else
            s = " MEd > MRd -> NS."
            General.Aff.msg_Avertiss.Add("Vérification étaiement - travée n°" & (i1 + 1).ToString & ": Med>Mrd")
        End If


        rtf.DeclareCell(5500, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(s)
        rtf.EndCell()
        rtf.EndRow()

        rtf.WriteEndGroup()

    End Sub

    ''' <summary>
    ''' Uses the same header, the same A1 and d selection and the same prop spacing as
    ''' Verification_etaiement. The prop-line count is not passed on, and each span goes to
    ''' Etaie_Critere_integrite instead.
    ''' </summary>
    Private Sub Verification_integrite(ByRef rtf As RtfAnsiTextWriter)
        'Objet: Vérification des dispositions relatives à "l'integrite" 
        'Entrées: 
        'Sorties:
        Dim A1 As Double, d As Double
        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 9

        'DEBUT TABLEAU

        'Tableau général
        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Variables")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Unité")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Valeur")
        rtf.EndCell()

        rtf.DeclareCell(5500, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Observations")
        rtf.EndCell()

        rtf.EndRow()
        rtf.WriteEndGroup()

        For Each pl As Plancher In PlanCont
            With pl

                ' As in Verification_etaiement, skipped end spans reuse the previous A1 and d, or
                ' zero for the first span.
                If PlanCont.IndexOf(pl) = 0 And .LappG < 0.05 Then
                    'rappel du repos d'appui pour les predalles à cheval sur plusieurs travées exemple : reprise de dalle en dalle
                ElseIf PlanCont.IndexOf(pl) = PlanCont.Count - 1 And .LappD < 0.05 Then
                    'rappel du repos d'appui pour les predalles à cheval sur plusieurs travées exemple : reprise de dalle en dalle
                Else

                    Select Case .Type_Acier_Travée
                        Case 1 : A1 = aci.As_long(.TS_trav(0).indTS)
                            If .TS_trav.Count = 2 Then A1 += aci.As_long(.TS_trav(1).indTS)
                        Case 2 : If .LitInf.Count = 2 Then A1 = (.LitInf(0).Aire() + .LitInf(1).Aire()) / .Ly Else A1 = .LitInf(0).Aire() / .Ly
                    End Select
                    d = .dInf

                End If  'next rappel du repos d'appui
            End With

            'vérification de l'état limite de service "integrite"
            If pl.Prefa_etai Then
                Dim i_file As Integer = 1
                Dim L As Double = 10.0
                While L > pl.Prefa_etai_L
                    'Calcul des files d'étaie
                    L = pl.Lx / (i_file + 1)
                    i_file += 1
                End While
                ' Only L is used from the loop here; the count i_file is dropped.
                Etaie_Critere_integrite(PlanCont.IndexOf(pl), L, A1, d, rtf)
            Else
                Etaie_Critere_integrite(PlanCont.IndexOf(pl), pl.Lx, A1, d, rtf)
            End If

        Next


    End Sub

    ''' <summary>
    ''' Computes the unfactored moment Ms and a stress σt from a homogenised section: concrete of
    ''' width 1 and depth Prefa_h, plus steel area A1 weighted by 15 at depth a. It then hands both
    ''' values to Tab_Verification_integrite.
    ''' </summary>
    Private Sub Etaie_Critere_integrite(ByVal i1 As Integer, ByVal L As Double, ByVal A1 As Double, ByVal d As Double, ByRef rtf As RtfAnsiTextWriter)
        'Objet : vérification de l'état limite de service "Integrite"
        'Entrées : rtf
        'Sorties : note de calcul

        With PlanCont(i1)
            'Calcul des charges permanentes
            Dim G1 As Double = .Prefa_h * 0.025
            Dim Qc0 As Double = (.H - .Prefa_h) * 0.024 + 0.00016800000000000002
            Dim Qs As Double = 1.5 / 1000
            ' Uses the same loads as Etaie_Critere_Securite without the 1.35 and 1.5 factors. For
            ' positive loads and the same L, Ms is therefore below Mu.
            Dim Ms As Double = (G1 + Qc0 + Qs) * L ^ 2 / 8

            'Calcul du bras de levier
            Dim a As Double = d - (.H - .Prefa_h)

            ' Ss is the neutral-axis depth from the top of the panel. It is the first moment,
            ' Prefa_h²/2 for the concrete plus 15·A1·a for the steel, divided by the area Prefa_h
            ' + 15·A1. Example: Prefa_h = 0.05 and A1 = 0 give Ss = 0.025, the mid-depth.
            Dim Ss As Double = 1 * .Prefa_h ^ 2 / 2 + 15 * A1 * a
            Ss = Ss / (1 * .Prefa_h + 15 * A1)
            ' Is is the second moment about Ss: the concrete's own Prefa_h³/12, its parallel-axis
            ' term Prefa_h·(Prefa_h/2 − Ss)², and the steel term 15·A1·(a − Ss)².
            Dim [Is] As Double = 1 * .Prefa_h ^ 3 / 12 + 1 * .Prefa_h * (.Prefa_h / 2 - Ss) ^ 2 + 15 * (A1 * (a - Ss) ^ 2)
            ' Dividing Is by Prefa_h − Ss gives the section modulus of the bottom face, so σt =
            ' Ms·(Prefa_h − Ss)/Is. With A1 = 0 this reduces to 6·Ms/Prefa_h².
            Dim σt As Double = Ms / ([Is] / (.Prefa_h - Ss))

            Tab_Verification_integrite(i1, Ms, σt, rtf)

        End With
    End Sub

    ''' <summary>
    ''' Writes one span's rows in the integrity table: a title row, a note row referring to the
    ''' loads, then Ms and σt with the verdict.
    ''' </summary>
    Private Sub Tab_Verification_integrite(ByVal i1 As Integer, ByVal Ms As Double, ByVal σt As Double, ByRef rtf As RtfAnsiTextWriter)
        'Objet : créer le tableau de vérification de l'état limite de service "integrite"
        'Entrées : resultats de Verification_integrite
        'Sorties : tableau contenu dans note de calcul

        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 9

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(8700, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Travée n°" & (i1 + 1).ToString("#"))
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(8700, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' The loads are not repeated here; this row refers to the G1, Qc0 and Qs rows written once
        ' by Tab_Verification_etaiement.
        rtf.WriteString("Ms =M[G1 + Qc0 + Qs] - Voir valeurs sur tableau précédent.")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Ms")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kN.m")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' Ms is scaled by 1000 for display in kN.m, like MEd in the propping table.
        rtf.WriteString((Ms * 1000).ToString("#,##0.0 "))
        rtf.EndCell()

        rtf.DeclareCell(5500, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Moment fléchissant ELS en phase provisoire")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("σt")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("MPa")
        rtf.EndCell()

        rtf.DeclareCell(1000, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' σt is printed unscaled and compared directly with the 3.6 limit.
        rtf.WriteString(σt.ToString("#0.00"))
        rtf.EndCell()

        Dim s As String
        ' A stress equal to 3.6 passes. Above it, the cell reads NS and a warning for the span is
        ' added to General.Aff.msg_Avertiss.
        If σt <= 3.6 Then
            s = "σt < 3,6 MPa -> OK."
        Else
            s = " σt > 3,6 MPa -> -> NS."
            General.Aff.msg_Avertiss.Add("Vérification intégrite - travée n°" & (i1 + 1).ToString & ": σt > 3,6 MPa")
        End If

        rtf.DeclareCell(5500, RtfAnsiTextWriter.Colors.Black, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(s)
        rtf.EndCell()
        rtf.EndRow()

        rtf.WriteEndGroup()

    End Sub

#End Region

End Module
