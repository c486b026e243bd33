' Checks crack control for one slab in the shared list General.PlanCont by the simplified method,
' without a direct crack-width calculation, and writes the results as rows of an RTF table. The
' crack limit wmax comes from the slab's exposure flags. The admissible steel stress σs comes from
' a local lambda that looks up diameter and spacing tables. Asmin is built from kc, k, fct,eff and
' the tensioned concrete area. Each zone checked (span, left support, right support) gets a
' heading row, a block of value rows and a pass or fail line that compares the provided steel with
' Asmin. The combined verdict goes back to the caller through Maitrise_Fissuration.
Imports To_Rtf
Partial Module Code_Eurocode

    ''' <summary>
    ''' i1 is the 1-based position of the slab in General.PlanCont and also decides which zones are
    ''' checked, since the first and last slabs get fewer zones. tour = 1 adds the table header and
    ''' the fct,eff row before the zone blocks. rtf must already be open and positioned where the
    ''' table belongs, because every row is appended to it.
    ''' </summary>
    Private Sub Fissuration_verification_forfaitaire(ByVal tour As Integer, ByVal i1 As Integer,
                                                     ByRef rtf As RtfAnsiTextWriter, ByRef verif As Boolean,
                                                     ByRef Maitrise_Fissuration As Boolean)
        Dim groupeerr As Integer
        ' Row of dcalc and tbdm found for the bar diameter. Calcul_σs sets it, and it is read
        ' again later to name the table that gave σs.
        Dim indi As Integer

        ' Zone being checked: 1 span, 2 left support, 3 right support. Calcul_σs reads it through
        ' the closure, so it must hold the current zone before each call.
        Dim indmax As Integer

        Dim tbv(4, General.PlanCont.Count) As Integer

        indmax = 0
        ' Row of decalc and tbdm found for the bar spacing. Only the 0.0003 and 0.0002 branches of
        ' Calcul_σs reset and set it.
        Dim kflag As Integer

        ' Crack width limit in metres, so 0.0002, 0.0003 and 0.0004 stand for 0.2, 0.3 and 0.4 mm.
        Dim wmax As Double
        Dim kc As Double
        Dim k As Double
        ' Minimum tension steel in m² for a one-metre strip, because Ac_eff is taken over a width
        ' of 1. It is printed ×10000 as cm².
        Dim Asmin As Double
        Dim fct_eff As Double
        ' Admissible steel stress in MPa, written only by Calcul_σs.
        Dim σs As Double
        ' Steel provided in the zone's tension face, from the first layer or mesh plus a second
        ' one when exactly two are present.
        Dim As_ELU As Double
        Dim Ac_eff As Double
        Dim cc As Double
        ' Suffix for the σs observation cell, naming the rule or table that produced σs.
        Dim obs_σsmaxi As String

        Dim pcour As Plancher
        ' i1 counts from 1, so the list index is i1 - 1.
        pcour = General.PlanCont(i1 - 1)

        groupeerr = 4

        'Calcul de fct,eff
        fct_eff = General.bet.fctm

        'Détermination de l'ouverture maxi de la fissure
        If pcour.XD1 = True Or pcour.XD2 = True Or pcour.XD3 = True Or pcour.XS1 = True Or pcour.XS2 = True Or pcour.XS3 = True Then
            'Classe D et S
            wmax = 0.0002
        ElseIf pcour.XC2 = True Or pcour.XC3 = True Or pcour.XC4 = True Then
            'Classe C2, C3, C4 -> AN -> wmax = 0.3mm
            wmax = 0.0003
        Else
            'Classe C0, C1
            wmax = 0.0004
        End If

        'tableaux de conversion des diamètres maxi ou espacement maxi en contrainte admissible 
        'Détermination de σs
        Dim tbdm() As Integer = {160, 200, 240, 280, 320, 360, 400, 450}

        ' Lambda sharing the enclosing locals. It reads pcour, wmax and indmax, writes indi and
        ' kflag, and leaves its result in σs. tbdm above holds the stresses, in MPa, that each
        ' table row maps to. Select Case wmax tests exact equality on a Double. This matches
        ' because wmax is only ever assigned one of the three literals it is compared with.
        Dim Calcul_σs As Action = Sub()
        ' Thin slabs (H up to 0.2 m) take σs = fyk straight from the steel data. indi and kflag
        ' keep whatever values they held before.
        If pcour.H <= 0.2 Then
            'Condition ANF épaisseur planche < 200mm
            σs = General.aci.fyk
        Else
            Select Case wmax
                ' wmax 0.4 mm: only the diameter table is used.
                Case Is = 0.0004
                    'tableau 7.2NF
                    Dim dcalc() As Double = {0.04, 0.032, 0.02, 0.016, 0.012, 0.01, 0.008, 0.006}
                    ' Reset on each call, since indi is shared between zones.
                    indi = 0
                    ' 1 selects welded mesh (TS) and 2 selects loose bars (HA). Any other value
                    ' leaves indi at 0, which gives tbdm(0) = 160.
                    Select Case pcour.Type_Acier_Travée
                        Case Is = 1
                            'TS
                            Select Case indmax
                                ' For mesh, the diameter comes from General.aci.Ølong at the index
                                ' of the first mesh item. A second mesh does not affect σs.
                                Case Is = 1
                                    'travée
                                    Do Until General.aci.Ølong(pcour.TS_trav.Item(0).indTS) >= dcalc(indi)
                                        ' Walks down the table to the first diameter not larger
                                        ' than the bar. For a 0.012 bar, 0.04, 0.032, 0.02 and
                                        ' 0.016 fail, so indi stops at 4 and σs = tbdm(4) = 320.
                                        indi = indi + 1
                                        ' Stops once indi reaches the last index (7) without
                                        ' testing that entry. Any bar thinner than 0.008 therefore
                                        ' ends at 7 and gets 450 MPa, and the index never runs
                                        ' past the arrays.
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                                Case Is = 2
                                    'appuis gauche
                                    Do Until General.aci.Ølong(pcour.TS_AppG.Item(0).indTS) >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                                Case Is = 3
                                    'appuis droit
                                    Do Until General.aci.Ølong(pcour.TS_AppD.Item(0).indTS) >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                            End Select
                        Case Is = 2
                            'HA
                            Select Case indmax
                                ' For bars, the diameter is φHA of the first layer: LitInf for the
                                ' span, LitSupG or LitSupD for the supports.
                                Case Is = 1
                                    'travée
                                    Do Until pcour.LitInf.Item(0).φHA >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                                Case Is = 2
                                    'appuis gauche
                                    Do Until pcour.LitSupG.Item(0).φHA >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                                Case Is = 3
                                    'appuis droit
                                    Do Until pcour.LitSupD.Item(0).φHA >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                            End Select
                    End Select
                    σs = tbdm(indi)
                ' wmax 0.3 mm: both the diameter table and the spacing table are searched, and σs
                ' is the larger of the two stresses.
                Case Is = 0.0003
                    'tableau 7.3NF
                    Dim dcalc() As Double = {0.032, 0.025, 0.016, 0.012, 0.01, 0.008, 0.006, 0.005}
                    ' Bar spacings in metres, decreasing, with last index 5. The spacing search
                    ' can therefore reach tbdm(5) = 360 at most.
                    Dim decalc() As Double = {0.3, 0.25, 0.2, 0.15, 0.1, 0.05}
                    indi = 0
                    ' Reset on each call, like indi.
                    kflag = 0
                    Select Case pcour.Type_Acier_Travée
                        Case Is = 1
                            'TS
                            Select Case indmax
                                Case Is = 1
                                    'travée
                                    Do Until General.aci.Ølong(pcour.TS_trav.Item(0).indTS) >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                                    'Pour les armatures de gros diamètre, réduction de l'espacement des barres
                                    Do Until General.aci.Esp_Long(pcour.TS_trav.Item(0).indTS) >= decalc(kflag)
                                        ' Walks to the first listed spacing not larger than the
                                        ' actual one. For a spacing of 0.15, kflag stops at 3 (280
                                        ' MPa). With a 0.012 bar (indi 4, 320 MPa), σs = Max(320,
                                        ' 280) = 320.
                                        kflag = kflag + 1
                                        ' A spacing below 0.1 reaches index 5 and stops there
                                        ' without being compared with 0.05.
                                        If kflag = UBound(decalc) Then
                                            'on prend le Ø le plus grand
                                            Exit Do
                                        End If
                                    Loop
                                Case Is = 2
                                    'appuis gauche
                                    Do Until General.aci.Ølong(pcour.TS_AppG.Item(0).indTS) >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                                    'Pour les armatures de gros diamètre, réduction de l'espacement des barres
                                    Do Until General.aci.Esp_Long(pcour.TS_AppG.Item(0).indTS) >= decalc(kflag)
                                        ' Same spacing search for the left-support mesh, using
                                        ' General.aci.Esp_Long at that mesh's index.
                                        kflag = kflag + 1
                                        If kflag = UBound(decalc) Then
                                            'on prend le Ø le plus grand
                                            Exit Do
                                        End If
                                    Loop
                                Case Is = 3
                                    'appuis droit
                                    Do Until General.aci.Ølong(pcour.TS_AppD.Item(0).indTS) >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                                    'Pour les armatures de gros diamètre, réduction de l'espacement des barres
                                    Do Until General.aci.Esp_Long(pcour.TS_AppD.Item(0).indTS) >= decalc(kflag)
                                        kflag = kflag + 1
                                        If kflag = UBound(decalc) Then
                                            'on prend le Ø le plus grand
                                            Exit Do
                                        End If
                                    Loop
                            End Select
                        Case Is = 2
                            'HA
                            Select Case indmax
                                Case Is = 1
                                    'travée
                                    Do Until pcour.LitInf.Item(0).φHA >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                                    'Pour les armatures de gros diamètre, réduction de l'espacement des barres
                                    Do Until pcour.LitInf.Item(0).Scourant >= decalc(kflag)
                                        ' For bars, the spacing is Scourant of the first layer of
                                        ' the zone.
                                        kflag = kflag + 1
                                        If kflag = UBound(decalc) Then
                                            'on prend le Ø le plus grand
                                            Exit Do
                                        End If
                                    Loop
                                Case Is = 2
                                    'appuis gauche
                                    Do Until pcour.LitSupG.Item(0).φHA >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                                    'Pour les armatures de gros diamètre, réduction de l'espacement des barres
                                    Do Until pcour.LitSupG.Item(0).Scourant >= decalc(kflag)
                                        kflag = kflag + 1
                                        If kflag = UBound(decalc) Then
                                            'on prend le Ø le plus grand
                                            Exit Do
                                        End If
                                    Loop
                                Case Is = 3
                                    'appuis droit
                                    Do Until pcour.LitSupD.Item(0).φHA >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                                    'Pour les armatures de gros diamètre, réduction de l'espacement des barres
                                    Do Until pcour.LitSupD.Item(0).Scourant >= decalc(kflag)
                                        kflag = kflag + 1
                                        If kflag = UBound(decalc) Then
                                            'on prend le Ø le plus grand
                                            Exit Do
                                        End If
                                    Loop
                            End Select
                    End Select
                    σs = Math.Max(tbdm(indi), tbdm(kflag))
                ' wmax 0.2 mm: same two searches as above, with a shorter diameter table.
                Case Is = 0.0002
                    'tableau 7.3NF
                    Dim dcalc() As Double = {0.025, 0.016, 0.012, 0.008, 0.006, 0.005, 0.004}
                    Dim decalc() As Double = {0.3, 0.25, 0.2, 0.15, 0.1, 0.05}
                    ' Both indices are reset so nothing carries over from an earlier zone.
                    indi = 0
                    kflag = 0
                    Select Case pcour.Type_Acier_Travée
                        Case Is = 1
                            'TS
                            Select Case indmax
                                Case Is = 1
                                    'travée
                                    Do Until General.aci.Ølong(pcour.TS_trav.Item(0).indTS) >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                                    'Pour les armatures de gros diamètre, réduction de l'espacement des barres
                                    Do Until General.aci.Esp_Long(pcour.TS_trav.Item(0).indTS) >= decalc(kflag)
                                        kflag = kflag + 1
                                        If kflag = UBound(decalc) Then
                                            'on prend le Ø le plus grand
                                            Exit Do
                                        End If
                                    Loop
                                Case Is = 2
                                    'appuis gauche
                                    Do Until General.aci.Ølong(pcour.TS_AppG.Item(0).indTS) >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                                    'Pour les armatures de gros diamètre, réduction de l'espacement des barres
                                    Do Until General.aci.Esp_Long(pcour.TS_AppG.Item(0).indTS) >= decalc(kflag)
                                        kflag = kflag + 1
                                        If kflag = UBound(decalc) Then
                                            'on prend le Ø le plus grand
                                            Exit Do
                                        End If
                                    Loop
                                Case Is = 3
                                    'appuis droit
                                    Do Until General.aci.Ølong(pcour.TS_AppD.Item(0).indTS) >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                                    'Pour les armatures de gros diamètre, réduction de l'espacement des barres
                                    Do Until General.aci.Esp_Long(pcour.TS_AppD.Item(0).indTS) >= decalc(kflag)
                                        kflag = kflag + 1
                                        If kflag = UBound(decalc) Then
                                            'on prend le Ø le plus grand
                                            Exit Do
                                        End If
                                    Loop
                            End Select
                        Case Is = 2
                            'HA
                            Select Case indmax
                                Case Is = 1
                                    'travée
                                    Do Until pcour.LitInf.Item(0).φHA >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                                    'Pour les armatures de gros diamètre, réduction de l'espacement des barres
                                    Do Until pcour.LitInf.Item(0).Scourant >= decalc(kflag)
                                        kflag = kflag + 1
                                        If kflag = UBound(decalc) Then
                                            'on prend le Ø le plus grand
                                            Exit Do
                                        End If
                                    Loop
                                Case Is = 2
                                    'appuis gauche
                                    Do Until pcour.LitSupG.Item(0).φHA >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                                    'Pour les armatures de gros diamètre, réduction de l'espacement des barres
                                    Do Until pcour.LitSupG.Item(0).Scourant >= decalc(kflag)
                                        kflag = kflag + 1
                                        If kflag = UBound(decalc) Then
                                            'on prend le Ø le plus grand
                                            Exit Do
                                        End If
                                    Loop
                                Case Is = 3
                                    'appuis droit
                                    Do Until pcour.LitSupD.Item(0).φHA >= dcalc(indi)
                                        indi = indi + 1
                                        If indi = UBound(dcalc) Then
                                            'on prend le Ø le plus faible
                                            Exit Do
                                        End If
                                    Loop
                                    'Pour les armatures de gros diamètre, réduction de l'espacement des barres
                                    Do Until pcour.LitSupD.Item(0).Scourant >= decalc(kflag)
                                        kflag = kflag + 1
                                        If kflag = UBound(decalc) Then
                                            'on prend le Ø le plus grand
                                            Exit Do
                                        End If
                                    Loop
                            End Select
                    End Select
                    σs = Math.Max(tbdm(indi), tbdm(kflag))
            End Select
        End If
        End Sub

        ' Opens a group that is closed at the end of the sub, so the font setting below stays
        ' inside this block.
        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        ' The text that follows uses size 9, set after 12.
        rtf.FontSize = 9

        ' Only the call with tour = 1 writes the header and the fct,eff row. Other calls add their
        ' zone rows under a header written earlier.
        If tour = 1 Then
            'tableau caraceristique
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Variables")
            rtf.EndCell()
            rtf.DeclareCell(900, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Unité")
            rtf.EndCell()
            rtf.DeclareCell(1100, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Valeur")
            rtf.EndCell()
            rtf.DeclareCell(5700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Observations")
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Fct,eff")
            rtf.EndCell()
            rtf.DeclareCell(900, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("MPa")
            rtf.EndCell()
            rtf.DeclareCell(1100, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' For example, 2.6 prints as "2.60".
            rtf.WriteString(fct_eff.ToString("#0.00"))
            rtf.EndCell()
            rtf.DeclareCell(5700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("valeur moyenne de la résistance en traction du béton")
            rtf.EndCell()
            rtf.EndRow()
        End If

        ' Zones are taken in the order span, left support, right support.
        indmax = 1
        ' Set before the zones; any zone that fails clears it, so after the loop it holds True
        ' only when every zone checked passed.
        Maitrise_Fissuration = True
        ' Without the end-of-list rules, a middle slab checks span, left and right supports. The
        ' first slab (LappG over 0.05) checks span then right support. The last slab (LappD over
        ' 0.05) checks span then left support.
        Do
            'zone supplémentaire en paillasse intermédiaire palier
            If i1 = 1 And pcour.LappG <= 0.05 Then indmax = 3
            ' On the first slab, the left support is never checked: zone 2 becomes zone 3.
            If i1 = 1 And indmax = 2 Then indmax = 3
            ' On the last slab, a right support length of 0.05 or less forces zone 2 on every
            ' pass.
            If i1 = General.PlanCont.Count And pcour.LappD <= 0.05 Then indmax = 2
            ' On the last slab, zone 3 is never checked: the loop ends before any output for it.
            If i1 = General.PlanCont.Count And indmax = 3 Then Exit Do
            ' Called only after the zone rules above, because the lookup depends on the final
            ' value of indmax.
            Calcul_σs()

            'Calcul de Asmin
            kc = 0.4
            ' k falls linearly with thickness and is clamped to the range 0.65 to 1. For H = 0.25,
            ' 1.21 − 0.175 = 1.035, capped to 1. For H = 0.6 it is 0.79. From H = 0.8 up it stays
            ' at 0.65.
            k = Math.Max(0.65, 1.21 - 0.7 * pcour.H)
            k = Math.Min(k, 1)
            'Calcul de Ac,eff
            Ac_eff = 1 * pcour.H / 2
            ' Example with fct_eff = 2.6, H = 0.25 and σs = 320: 0.4 × 1 × 2.6 × 0.125 / 320 =
            ' 0.00040625 m², printed as 4.06 cm².
            Asmin = kc * k * fct_eff * Ac_eff / σs

            'calcul de la section d'acier As dans la zone tendue et écriture dans le rtf
            Select Case indmax
                ' Span zone: steel is read from TS_trav for mesh or LitInf for bars.
                Case Is = 1
                    Select Case pcour.Type_Acier_Travée
                        Case Is = 1
                            ' General.aci.As_long is indexed by the mesh entry. The second mesh is
                            ' added only when the list holds exactly two items.
                            As_ELU = General.aci.As_long(pcour.TS_trav.Item(0).indTS)
                            If pcour.TS_trav.Count = 2 Then As_ELU += General.aci.As_long(pcour.TS_trav.Item(1).indTS)
                        Case Is = 2
                            If pcour.LitInf.Count = 2 Then
                                ' Layer areas from Aire() are divided by Ly to bring them to the
                                ' same per-width basis as Asmin.
                                As_ELU = (pcour.LitInf.Item(0).Aire() + pcour.LitInf.Item(1).Aire()) / pcour.Ly
                            Else
                                As_ELU = pcour.LitInf.Item(0).Aire() / pcour.Ly
                            End If
                    End Select
                    cc = pcour.dInf
                    ' Heading row for the zone, one cell spanning the full table width.
                    rtf.BeginRow(70, 70, 70, 70, 70)
                    rtf.DeclareCell(8900, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString("  - Vérification en travée")
                    rtf.EndCell()
                    rtf.EndRow()
                ' Left support zone: steel from TS_AppG or LitSupG, following the same rules as
                ' the span.
                Case Is = 2
                    Select Case pcour.Type_Acier_Travée
                        Case Is = 1
                            As_ELU = General.aci.As_long(pcour.TS_AppG.Item(0).indTS)
                            If pcour.TS_AppG.Count = 2 Then As_ELU += General.aci.As_long(pcour.TS_AppG.Item(1).indTS)
                        Case Is = 2
                            If pcour.LitSupG.Count = 2 Then
                                As_ELU = (pcour.LitSupG.Item(0).Aire() + pcour.LitSupG.Item(1).Aire()) / pcour.Ly
                            Else
                                As_ELU = pcour.LitSupG.Item(0).Aire() / pcour.Ly
                            End If
                    End Select
                    cc = pcour.dSupG
                    rtf.BeginRow(70, 70, 70, 70, 70)
                    rtf.DeclareCell(8900, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString("  - Vérification sur appui gauche")
                    rtf.EndCell()
                    rtf.EndRow()
                ' Right support zone: steel from TS_AppD or LitSupD.
                Case Is = 3
                    Select Case pcour.Type_Acier_Travée
                        Case Is = 1
                            As_ELU = General.aci.As_long(pcour.TS_AppD.Item(0).indTS)
                            If pcour.TS_AppD.Count = 2 Then As_ELU += General.aci.As_long(pcour.TS_AppD.Item(1).indTS)
                        Case Is = 2
                            If pcour.LitSupD.Count = 2 Then
                                As_ELU = (pcour.LitSupD.Item(0).Aire() + pcour.LitSupD.Item(1).Aire()) / pcour.Ly
                            Else
                                As_ELU = pcour.LitSupD.Item(0).Aire() / pcour.Ly
                            End If
                    End Select
                    cc = pcour.dSupD
                    rtf.BeginRow(70, 70, 70, 70, 70)
                    rtf.DeclareCell(8900, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString("  - Vérification sur appui droit")
                    rtf.EndCell()
                    rtf.EndRow()
            End Select

            ' The rows from here on are written once for each zone checked.
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("wmax")
            rtf.EndCell()
            rtf.DeclareCell(900, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("mm")
            rtf.EndCell()
            rtf.DeclareCell(1100, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' Converted from metres to millimetres: 0.0003 prints as "0.3 ".
            rtf.WriteString((wmax * 1000).ToString("#0.0 "))
            rtf.EndCell()
            rtf.DeclareCell(5700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Limite d'ouverture de fissure")
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("σs")
            rtf.EndCell()
            rtf.DeclareCell(900, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("MPa")
            rtf.EndCell()
            rtf.DeclareCell(1100, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(σs.ToString("#0.0"))
            rtf.EndCell()
            ' Mirrors the choice made in Calcul_σs so the observation names the rule that actually
            ' produced σs.
            If pcour.H <= 0.2 Then
                'Condition ANF épaisseur planche < 200mm
                obs_σsmaxi = " suivant condition ANF épaisseur plancher < 200mm."
            Else
                ' At 0.4 mm only the diameter table was searched.
                If wmax = 0.0004 Then
                    obs_σsmaxi = " suivant tableau 7.2NF"
                Else
                    ' Compares the two stresses Calcul_σs just took from tbdm. indi 4 (320)
                    ' against kflag 3 (280) names table 7.2NF. A tie names 7.3NF.
                    If tbdm(indi) > tbdm(kflag) Then
                        obs_σsmaxi = " suivant tableau 7.2NF"
                    Else
                        obs_σsmaxi = " suivant tableau 7.3NF"
                    End If
                End If
            End If
            rtf.DeclareCell(5700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("σs maxi admise" & obs_σsmaxi)
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("kc")
            rtf.EndCell()
            rtf.DeclareCell(900, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(" ")
            rtf.EndCell()
            rtf.DeclareCell(1100, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' kc = 0.4 prints as " 0.400".
            rtf.WriteString(kc.ToString(" #0.000"))
            rtf.EndCell()
            rtf.DeclareCell(5700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("coefficient de répartition des contraintes")
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("k")
            rtf.EndCell()
            rtf.DeclareCell(900, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(" ")
            rtf.EndCell()
            rtf.DeclareCell(1100, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(k.ToString(" #0.000"))
            rtf.EndCell()
            rtf.DeclareCell(5700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("coefficient fonction des contraintes non uniformes auto-équilibrées")
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Act")
            rtf.EndCell()
            rtf.DeclareCell(900, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("cm²")
            rtf.EndCell()
            rtf.DeclareCell(1100, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' Ac_eff is converted from m² to cm² by ×10000.
            rtf.WriteString((Ac_eff * 10000).ToString("#,##0.0"))
            rtf.EndCell()
            rtf.DeclareCell(5700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("section droite de béton tendu")
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Asmin")
            rtf.EndCell()
            rtf.DeclareCell(900, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("cm²")
            rtf.EndCell()
            rtf.DeclareCell(1100, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' Asmin is converted from m² to cm² for display.
            rtf.WriteString((Asmin * 10000).ToString("#,##0.00"))
            rtf.EndCell()
            rtf.DeclareCell(5700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("section minimale d'armature dans la zone tendue")
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("As ELU")
            rtf.EndCell()
            rtf.DeclareCell(900, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("cm²")
            rtf.EndCell()
            rtf.DeclareCell(1100, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString((As_ELU * 10000).ToString("#,##0.00"))
            rtf.EndCell()
            ' The comparison is strict, so As_ELU exactly equal to Asmin counts as a failure.
            If Asmin < As_ELU Then
                'vérification validée
                rtf.DeclareCell(5700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("As ELU > Asmin -> Vérification sans calcul direct admis - OK")
                rtf.EndCell()
                rtf.EndRow()
            Else
                'vérification non validée
                rtf.DeclareCell(5700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("As ELU < Asmin -> Vérification sans calcul direct NON admis - NS ")
                rtf.EndCell()
                rtf.EndRow()
                ' Once one zone fails, the flag stays False for the rest of the call, whatever the
                ' later zones give.
                Maitrise_Fissuration = False
            End If

            'déclaration des aciers de peau en travée si hauteur de dalle > 500mm
            If indmax = 1 And pcour.H >= 0.5 Then
                ' Note row only, written for the span zone when H is 0.5 m or more. It does not
                ' affect the verdict.
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(8900, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("Hauteur dalle > 50cm - Application A.7.3.3(3) acier de peau")
                rtf.EndCell()
                rtf.EndRow()
            End If

            ' On the last slab, the loop stops after the left support, matching the rule that
            ' skips its right support.
            If i1 = General.PlanCont.Count And indmax = 2 Then
                Exit Do
            End If
            ' With a single slab in the list, only one pass is made.
            If General.PlanCont.Count = 1 Then
                Exit Do
            End If
            ' Moves to the next zone; the loop condition ends it after zone 3.
            indmax = indmax + 1
        Loop While indmax <= 3

        pcour = Nothing

        ' Closes the group opened at the start of the sub, so the RTF braces stay balanced on
        ' every exit from the loop.
        rtf.WriteEndGroup()

    End Sub


End Module
