' Computes, for each panel of a continuous slab, a stiffness ratio that blends cracked and
' uncracked behaviour for deflection, and writes the inputs to an RTF report. Calcul_Fleche first
' fixes the creep coefficient and the short- and long-term modular ratios, then reports them
' through Tab_Initial_Fleche. For each panel it picks the tension steel area and depth, then
' derives section inertias per unit width and a cracking moment. Fleche_Max finds the governing
' combination and abscissa in EIf. The moment there from M sets the distribution coefficient, and
' the results go to Tab_Intermediaire_Fleche.
Imports System.Math
Imports To_Rtf

Partial Module Code_Eurocode
    ''' <summary>
    ''' Results are not returned; each panel's values are written to rtf. EIf and M must share the
    ''' same indexing: combination, then 1-based panel, then abscissa step.
    ''' </summary>
    Private Sub Calcul_Fleche(ByVal ELU_ELS As Integer, ByVal Ind1() As Integer, ByVal Ind2() As Integer, ByVal M(,,) As Double, ByVal EIf(,,) As Double, ByRef rtf As RtfAnsiTextWriter)
        Dim i As Integer, X_Fl As Integer, Comb As Integer, EIFlMax As Double, MmaxQP As Double
        Dim ϕ As Double, EcmLt As Double, EIc As Double, EIL As Double, fct As Double, EIfis As Double
        Dim EIEq As Double, Kx As Double, KEip As Double, KEi As Double
        Dim Ksi_Fi As Double, nCt As Double, nLt As Double
        Dim [As] As Double, ds As Double, S As Double, Z_inf As Double, Z_Sup As Double, Z_Fin As Double, Inf As Double, Mfis As Double
        Dim a As Double, b As Double, c As Double, d As Double, x As Double, xLt As Double
        ' Kc_fl stays 0.5, so only the long-term branch of the Select Case below runs, and the
        ' report labels β as long-duration loading.
        Dim Kc_fl As Double = 0.5

        If General.aci.n_Forcer_Fl Then
            nCt = General.aci.n_Fl
            nLt = General.aci.n_Fl
            ϕ = General.aci.n_Fl * General.bet.Ecm / General.aci.Es - 1
            EcmLt = General.bet.Ecm / (1 + ϕ)
            Tab_Initial_Fleche(True, ϕ, Kc_fl, EcmLt, nCt, nLt, rtf)
        Else
            nCt = General.aci.Es / General.bet.Ecm
            ' In this branch the long-term ratio follows from the creep value: nLt = Es·(1+ϕ)/Ecm.
            Calcul_Coef_Fluage(General.Aff.t0_Fl, General.Aff.RH_Fl, General.Aff.tinf_Fl, ϕ, rtf)
            EcmLt = General.bet.Ecm / (1 + ϕ)
            nLt = General.aci.Es / EcmLt
            Tab_Initial_Fleche(False, ϕ, Kc_fl, EcmLt, nCt, nLt, rtf)
        End If


        For i = 1 To General.PlanCont.Count
            With General.PlanCont(i - 1)
                ' An end panel with no overlap (LappG or LappD below 0.05) takes the top steel of
                ' its opposite support. All other panels use the span's bottom steel.
                If i = 1 And .LappG < 0.05 Then ' Appuis d'extrémité ; appui de gauche en l'absence de chevauchement
                    Select Case .Type_Acier_Appui_Droit
                        Case 1 : [As] = General.aci.As_long(.TS_AppD(0).indTS)
                            If .TS_AppD.Count = 2 Then [As] += General.aci.As_long(.TS_AppD(1).indTS)
                        ' Type 1 adds one or two As_long entries picked by indTS. Type 2 divides
                        ' the area of one or two bar layers by Ly. Both give an area per unit
                        ' width, matching the unit-width concrete area H used below.
                        Case 2 : If .LitSupD.Count = 2 Then [As] = (.LitSupD(0).Aire() + .LitSupD(1).Aire()) / .Ly Else [As] = .LitSupD(0).Aire() / .Ly
                    End Select
                    ds = .dSupD
                ElseIf i = General.PlanCont.Count And .LappD < 0.05 Then ' Appui d'extrémité ; appui de droite en l'absence de chevauchement
                    Select Case .Type_Acier_Appui_Gauche
                        Case 1 : [As] = General.aci.As_long(.TS_AppG(0).indTS)
                            If .TS_AppG.Count = 2 Then [As] += General.aci.As_long(.TS_AppG(1).indTS)
                        Case 2 : If .LitSupG.Count = 2 Then [As] = (.LitSupG(0).Aire() + .LitSupG(1).Aire()) / .Ly Else [As] = .LitSupG(0).Aire() / .Ly
                    End Select
                    ds = .dSupG
                Else ' Travées
                    Select Case .Type_Acier_Travée
                        Case 1 : [As] = General.aci.As_long(.TS_trav(0).indTS)
                            If .TS_trav.Count = 2 Then [As] += General.aci.As_long(.TS_trav(1).indTS)
                        Case 2 : If .LitInf.Count = 2 Then [As] = (.LitInf(0).Aire() + .LitInf(1).Aire()) / .Ly Else [As] = .LitInf(0).Aire() / .Ly
                    End Select
                    ds = .dInf
                End If

                ' (1) Inertie de la section du béton court terme non fissuré
                S = .H + (nCt - 1) * [As]
                ' The transformed section has width 1: concrete area H plus (n−1)·As for the
                ' steel. The result is the centroid depth, measured from the same face as ds.
                Z_inf = (.H ^ 2 / 2 + (nCt - 1) * [As] * ds) / S
                ' Parallel-axis sum: the concrete's own inertia, plus its offset term, plus the
                ' steel offset term. This is a plain inertia, not multiplied by a modulus.
                EIc = .H ^ 3 / 12 + .H * (.H / 2 - Z_inf) ^ 2 + (nCt - 1) * [As] * (ds - Z_inf) ^ 2

                ' (2) Inertie de la section du béton long terme non fissuré
                S = .H + (nLt - 1) * [As]
                ' The same computation repeats with the long-term ratio nLt.
                Z_Sup = (.H ^ 2 / 2 + (nLt - 1) * [As] * ds) / S
                EIL = .H ^ 3 / 12 + .H * (.H / 2 - Z_Sup) ^ 2 + (nLt - 1) * [As] * (ds - Z_Sup) ^ 2

                ' (3) Inertie fissurée courte et longue durée, résistance à la traction
                a = 1 / 2
                ' The neutral axis solves x²/2 + n·As·x − n·As·ds = 0. Since c ≤ 0, the
                ' discriminant is at least b², so the root is real and the + root is non-negative.
                ' For example, n·As=0.0075 and ds=0.17 give x≈0.0436.
                b = nCt * [As]
                c = -nCt * [As] * ds
                d = b ^ 2 - 4 * a * c
                d = Sqrt(d)
                x = (-b + d) / (2 * a)
                ' Cracked inertia counts only the compressed concrete above x plus the transformed
                ' steel.
                EIfis = x ^ 3 / 3 + nCt * [As] * (ds - x) ^ 2
                b = nLt * [As]
                c = -nLt * [As] * ds
                d = b ^ 2 - 4 * a * c
                d = Sqrt(d)
                xLt = (-b + d) / (2 * a)
                EIEq = xLt ^ 3 / 3 + nLt * [As] * (ds - xLt) ^ 2
                ' For H below 0.6 the factor (1.6−H) exceeds 1 and raises fctm. For example, H=0.2
                ' gives 1.4·fctm, while H≥0.6 leaves fctm unchanged.
                fct = Max((1.6 - .H) * General.bet.fctm, General.bet.fctm)

                ' (4) Inertie de la section du béton non fissuré, homogénéisée avec l'acier long terme, à la fin des déformations différées ; moment de fissuration
                Z_Fin = (.H ^ 2 / 2 + nLt * [As] * ds) / (.H + nLt * [As])
                Inf = .H ^ 3 / 12 + .H * (.H / 2 - Z_Fin) ^ 2 + nLt * [As] * (ds - Z_Fin) ^ 2
                ' The cracking moment uses the distance from the centroid to the face opposite the
                ' one Z_Fin is measured from.
                Mfis = fct * Inf / (.H - Z_Fin)

                ' Moment de calcul
                Fleche_Max(ELU_ELS, Ind1, Ind2, i, EIf, Comb, X_Fl, EIFlMax)
                MmaxQP = M(Comb, i, X_Fl)

                ' Calcul de la flèche
                If MmaxQP > Mfis Then Ksi_Fi = 1 - Kc_fl * (Mfis / MmaxQP) ^ 2 Else Ksi_Fi = 0
                ' Case 1 would divide by the short-term modulus and short-term inertias. Case 0.5
                ' uses EcmLt with the long-term cracked and uncracked inertias.
                Select Case Kc_fl
                    Case 1
                        Kx = EIFlMax / (General.bet.Ecm * EIfis)
                        KEip = EIFlMax / (General.bet.Ecm * EIc)
                    Case 0.5
                        Kx = EIFlMax / (EcmLt * EIEq)
                        KEip = EIFlMax / (EcmLt * EIL)
                End Select

                ' The linear blend of cracked and uncracked ratios, for example 0.875·2 +
                ' 0.125·0.5 = 1.8125.
                KEi = Ksi_Fi * Kx + (1 - Ksi_Fi) * KEip
                Tab_Intermediaire_Fleche(i, EIc, Z_inf, EIL, Z_Sup, EIfis, x, EIEq, xLt, Mfis, MmaxQP, X_Fl, Comb, Ksi_Fi, KEip, Kx, KEi, .Lcx, rtf)
            End With
        Next

    End Sub
    ''' <summary>
    ''' Scans EIf for panel i1 over combinations Ind1(4) to Ind2(4) and over abscissa steps,
    ''' returning the largest absolute value with its combination and step. ELU_ELS is not read
    ''' here.
    ''' </summary>
    Private Sub Fleche_Max(ByVal ELU_ELS As Integer, ByVal Ind1() As Integer, ByVal Ind2() As Integer, ByVal i1 As Integer, ByVal EIf(,,) As Double, ByRef Comb As Integer, ByRef x_Fl As Integer, ByRef EIFlMax As Double)
        Dim nx As Integer
        Dim x As Integer
        Dim i As Integer
        ' Gives one sample per hundredth of Lcx, truncated. For example, Lcx=4.5 gives 450 steps,
        ' 0 to 449.
        nx = Truncate(General.PlanCont(i1 - 1).Lcx * 100)
        x_Fl = 0
        EIFlMax = 0
        For i = Ind1(4) To Ind2(4)
            For x = 0 To nx - 1
                ' The strict comparison keeps the first of equal maxima. If every value is zero,
                ' EIFlMax and x_Fl stay 0 and Comb keeps whatever value the caller passed in.
                If Abs(EIf(i, i1, x)) > EIFlMax Then
                    x_Fl = x
                    Comb = i
                    EIFlMax = Abs(EIf(i, i1, x))
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Writes one RTF table group with a header row and six rows: ϕ, β, the short- and long-term
    ''' moduli, and the two modular ratios. When n_Forcé is true, the observation texts note the
    ''' forced n.
    ''' </summary>
    Public Sub Tab_Initial_Fleche(ByVal n_Forcé As Boolean, ByVal ϕ As Double, ByVal β As Double, ByVal EcmLt As Double, ByVal nCt As Double, ByVal nLt As Double, ByRef rtf As RtfAnsiTextWriter)
        With rtf
            .WriteStartGroup()
            .NewParagraph()
            .FontSize = 12
            .FontSize = 9

            ' Every row declares the same four cell widths (1200, 1000, 1000, 5500), so the
            ' columns line up across rows.
            .BeginRow(70, 70, 70, 70, 70)
            'cell 1.1 titre colonne 1
            .DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString("Variables")
            .EndCell()

            'cell 2.1 titre colonne 2
            .DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString("Unité")
            .EndCell()

            'cell 3.1 titre colonne 3
            .DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString("Valeur")
            .EndCell()

            'cell 4.1 titre colonne 4
            .DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString("Observations")
            .EndCell()
            .EndRow()


            ' ligne 1
            .BeginRow(70, 70, 70, 70, 70)
            'cell 1.1
            .DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString(" ϕ")
            .EndCell()
            'cell 2.1 
            .DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString(" ")
            .EndCell()
            'cell 3.1 
            .DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString(ϕ.ToString("#0.00"))
            .EndCell()

            ' cell 4.1
            Dim t1 As String = ""
            ' The text in the observation cell depends on whether ϕ came from the forced n or from
            ' the creep estimate.
            If n_Forcé Then t1 = "Valeur de n forcée - ϕ calculé à partir de la valeur de n" Else t1 = "fluage global estimé"
            .DeclareCell(5500,
                -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString(t1)
            .EndCell()
            ' fin ligne 1
            .EndRow()


            ' ligne 2
            .BeginRow(70, 70, 70, 70, 70)
            'cell 1.1
            .DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString("β")
            .EndCell()
            'cell 2.1 
            .DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString(" ")
            .EndCell()
            'cell 3.1 
            .DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString(β.ToString("#0.00"))
            .EndCell()
            ' cell 4.1
            .DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            ' The observation text, and the closing of this cell and row, happen only inside the
            ' cases for 1 and 0.5.
            Select Case β
                Case 1
                    .WriteString("chargement unique de courte durée")
                    .EndCell()
                    .EndRow()
                Case 0.5
                    .WriteString("chargement longue durée")
                    .EndCell()
                    .EndRow()
            End Select
            ' fin ligne 2

            ' ligne 3
            .BeginRow(70, 70, 70, 70, 70)
            'cell 1.1
            .DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString("Ecmct")
            .EndCell()
            'cell 2.1 
            .DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString("MPa")
            .EndCell()
            'cell 3.1 
            .DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString(General.bet.Ecm.ToString("#0.00"))
            .EndCell()
            ' cell 4.1
            .DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString("Module d'élasticité béton court terme")
            .EndCell()
            ' fin ligne 3
            .EndRow()

            ' ligne 4
            .BeginRow(70, 70, 70, 70, 70)
            'cell 1.1
            .DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString("EcmLt")
            .EndCell()
            'cell 2.1 
            .DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString("MPa")
            .EndCell()
            'cell 3.1 
            .DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString(EcmLt.ToString("#0.00"))
            .EndCell()
            ' cell 4.1
            If n_Forcé Then t1 = " avec valeur de n forcée" Else t1 = " "
            .DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString("Module d'élasticité béton long terme" & t1)
            .EndCell()
            ' fin ligne 4
            .EndRow()

            ' ligne 5
            .BeginRow(70, 70, 70, 70, 70)
            'cell 1.1
            .DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString("nct")
            .EndCell()
            'cell 2.1 
            .DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString(" ")
            .EndCell()
            'cell 3.1 
            .DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString(nCt.ToString("#0.00"))
            .EndCell()
            ' cell 4.1
            If n_Forcé Then t1 = "= valeur de n forcée" Else t1 = "Coef équivalence acier/béton court terme "
            .DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString(t1)
            .EndCell()
            ' fin ligne 5
            .EndRow()

            ' ligne 6
            .BeginRow(70, 70, 70, 70, 70)
            'cell 1.1
            .DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString("nLt")
            .EndCell()
            'cell 2.1 
            .DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString(" ")
            .EndCell()
            'cell 3.1 
            .DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString(nLt.ToString("#0.00"))
            .EndCell()
            ' cell 4.1
            If n_Forcé Then t1 = "= valeur de n forcée" Else t1 = "Coef équivalence acier/béton long terme "
            .DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            .BeginCell(True)
            .WriteString(t1)
            .EndCell()
            ' fin ligne 6
            .EndRow()

            ' Closes the group opened by WriteStartGroup at the start of the method.
            .WriteEndGroup()
        End With
    End Sub


End Module
