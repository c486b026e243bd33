' Writes the support and fire sections of an RTF calculation note for slabs bearing on four sides,
' and measures steel lengths and mesh panels for each span of PlanCont.
' verification_appui_Bidirectionnel walks every span and calls Appui_About_4appuis once for each
' side whose support length exceeds 5 cm. Side codes 1 to 4 stand for left, right, top and bottom.
' Calcul_au_feu_4appuis checks slab depth and bottom-bar axis distance against a fire-class table
' and adds warnings to Aff.msg_Avertiss. Metre_4appuis lays out span steel first, then writes bar
' lengths into the support bar lists, with inner supports shared between neighbouring spans, and
' then the panel counts.
Imports Plancher_BA_EC2.General
Imports To_Rtf

Partial Module Code_Eurocode

#Region "4 Appuis"
    ''' <summary>
    ''' Prints heading 5-1, then the per-span support checks, then heading 5-2, which only refers to
    ''' the shear chapter. rtf is passed ByRef, but only its writing methods and formatting
    ''' properties are used.
    ''' </summary>
    Private Sub verification_appui_Bidirectionnel(ByRef rtf As RtfAnsiTextWriter)

        Dim i, j As Integer
        Dim k As Integer = 1

        rtf.WriteStartGroup()

        'Mise en page police NRJ (sera utilisé ensuite par mise a jour auto du sommaire par double click)
        rtf.FontSize = 12
        rtf.FontSize = 11
        rtf.NewLine()
        rtf.Underline = True
        rtf.Bold = True
        rtf.WriteString("5 - 1  Dimensions des appuis")
        rtf.Underline = False
        rtf.Bold = False
        rtf.FontSize = 9
        rtf.NewLine()
        rtf.NewLine()

        rtf.WriteEndGroup()

        ' PlanCont is zero-based, so span i (1-based, as printed) is item i - 1. A side counts as
        ' supported only when its length exceeds 0.05 m. A span with no side above that length
        ' prints nothing under 5-1.
        For i = 1 To PlanCont.Count

            With (PlanCont.Item(i - 1))

                ' Only the left call prints the "Travée i" title. When LappG is 5 cm or less, the
                ' right, top and bottom checks of that span appear without a span title.
                If .LappG > 0.05 Then Appui_About_4appuis(i, 1, rtf)

                If .LappD > 0.05 Then Appui_About_4appuis(i, 2, rtf)

                If .LappH > 0.05 Then Appui_About_4appuis(i, 3, rtf)

                If .LappB > 0.05 Then Appui_About_4appuis(i, 4, rtf)

            End With

        Next

        rtf.WriteStartGroup()

        'Mise en page police NRJ (sera utilisé ensuite par mise a jour auto du sommaire par double click)
        rtf.FontSize = 12
        rtf.FontSize = 9
        rtf.Underline = True
        rtf.Bold = True
        rtf.WriteString("5 - 2  Valeurs des réactions d'appuis")
        rtf.Underline = False
        rtf.Bold = False
        rtf.NewLine()
        rtf.NewLine()

        rtf.NewParagraph()
        rtf.WriteString("(voir chapitre effort Tranchant)")
        rtf.NewLine()

        rtf.WriteEndGroup()

    End Sub

    ''' <summary>
    ''' Writes the strut-angle, strut and node checks for one support side. appui 1 to 4 selects
    ''' LappG, LappD, LappH or LappB, and for shear it selects the x envelope (1, 2) or the y
    ''' envelope (3, 4). i1 is the 1-based span number. Results are only printed; nothing is written
    ''' back to the span.
    ''' </summary>
    Private Sub Appui_About_4appuis(ByVal i1 As Integer, ByVal appui As Integer, _
                                    ByRef rtf As RtfAnsiTextWriter)

        Dim lapp_eff As Double

        rtf.WriteStartGroup()

        'Mise en page police NRJ (sera utilisé ensuite par mise a jour auto du sommaire par double click)
        rtf.FontSize = 12
        rtf.FontSize = 9

        rtf.Underline = True
        ' An appui outside 1 to 4 adds a warning, closes the group opened above and returns.
        ' Because of this, the later Select blocks only ever see 1 to 4, and lapp_eff is always
        ' assigned before use.
        Select Case appui

            Case 1
                rtf.FontSize = 10
                rtf.WriteString("Travée " & i1.ToString & " :")
                rtf.FontSize = 9
                rtf.NewLine()
                rtf.NewLine()
                rtf.WriteString("Appui gauche :")

            Case 2
                rtf.NewLine()
                rtf.WriteString("Appui droit :")

            Case 3
                rtf.NewLine()
                rtf.WriteString("Appui haut :")

            Case 4
                rtf.NewLine()
                rtf.WriteString("Appui bas :")

            Case Else
                Aff.msg_Avertiss.Add("Travée " & i1.ToString & ": aucune valeur d'appui définie - calcul non effectué.")
                rtf.WriteEndGroup()
                Exit Sub

        End Select
        rtf.Underline = False

        '5.2 Recherche angle de la bielle

        rtf.NewLine()
        rtf.Bold = True

        rtf.WriteString("  ■ Détermination de l'angle de la bielle d'about")
        rtf.Bold = False
        rtf.NewLine()
        rtf.WriteString("calcul de l'angle suivant disposition EN1992-1- Art.9.2.1.4(2)")
        rtf.NewLine()

        With PlanCont.Item(i1 - 1)

            ' dd is 0.9·dInf. It scales both the Cotgt(Θ_Tr) term and the denominator of lapp_eff.
            Dim dd As Double = 0.9 * .dInf
            Dim T As Double


            '7.2(2)   valeurs minimales de a1a et a2a
            Select Case appui

                ' lapp_eff = (support length + dd·Cotgt(Θ_Tr) − enrLat) / (2·dd), and the strut
                ' angle is the arctangent of its inverse. Example: LappG = 0.20, dInf = 0.18 (dd =
                ' 0.162), Cotgt(Θ_Tr) = 1 and enrLat = 0.03 give 0.332 / 0.324 ≈ 1.025, so angle =
                ' atan(0.976) ≈ 44.3°.
                Case 1
                    lapp_eff = (.LappG + dd * Cotgt(.Θ_Tr) - .enrLat) / (2 * dd)

                Case 2
                    lapp_eff = (.LappD + dd * Cotgt(.Θ_Tr) - .enrLat) / (2 * dd)

                Case 3
                    lapp_eff = (.LappH + dd * Cotgt(.Θ_Tr) - .enrLat) / (2 * dd)

                Case 4
                    lapp_eff = (.LappB + dd * Cotgt(.Θ_Tr) - .enrLat) / (2 * dd)

            End Select
            ' Math.Atan returns radians. The angle is converted to degrees only for display; the
            ' radian value feeds the a2 and facet-stress formulas further down.
            Dim angle As Double = Math.Atan(1 / lapp_eff) 'angle en rad

            rtf.WriteString("Angle de la bielle d'about Θ': " & ((angle * 180 / Math.PI).ToString("#0.00")) & "° (suivant eq.9.17 de l'AN)")
            rtf.NewLine()
            rtf.NewLine()

            '5.3.4.4.4 Effort dans la bielle

            rtf.Bold = True

            rtf.WriteString("  ■ Vérification de la bielle en zone courante")
            rtf.Bold = False
            rtf.NewLine()
            rtf.WriteString("Application de la clause 6.5.2(2) de l'EN1992-1-1")
            rtf.NewLine()

            ' ν' = 1 − fck/250 and fcd = fck/γcd, in MPa. Example: fck = 25 and γcd = 1.5 give 0.6
            ' × 0.9 × 16.67 = 9.00 MPa.
            Dim sigmaRdMax As Double = 0.6 * (1 - bet.fck / 250) * bet.fck / bet.γcd

            rtf.WriteString("Contrainte maximale autorisée: σRdMax = 0.6.ν'.fcd (eq 6.56) soit: " & sigmaRdMax.ToString("#0.00") & " MPa.")
            rtf.NewLine()

            'modification 3.1.0
            Dim Vmax As Double
            ' Left and right supports take the larger magnitude of the x-shear envelope extremes;
            ' top and bottom take those of the y envelope. Inside the inner With, the dot prefix
            ' refers to ELU_Str_Env until End With.
            Select Case appui
                Case 1, 2
                    With .ELU_Str_Env
                        Vmax = Math.Max(Math.Abs(.Vx_Max.V), Math.Abs(.Vx_min.V))
                    End With
                Case 3, 4
                    With .ELU_Str_Env
                        Vmax = Math.Max(Math.Abs(.Vy_Max.V), Math.Abs(.Vy_min.V))
                    End With
            End Select

            ' The strut force combines the vertical force Vmax with a horizontal component
            ' Vmax·lapp_eff. Vmax is printed ×1000 as kN, so these forces are in MN. Example: Vmax
            ' = 0.1 and lapp_eff = 1.025 give Ford = 0.1025 and Frdbiel = √(0.0105 + 0.01) ≈
            ' 0.143, printed as 143.2 kN.
            Dim Ford As Double = Vmax * lapp_eff
            Dim Frdbiel As Double = Math.Sqrt((Ford ^ 2 + Vmax ^ 2))

            'Determination de la valeur de la contrainte sur appui
            Dim sigmaSdCourante As Double = Frdbiel / 1 / sigmaRdMax

            ' sigmaSdCourante is not a stress but the strut width needed: the force divided by
            ' σRdMax over a 1 m width (the "/ 1"), in metres, printed ×100 in cm. With 0.143 MN
            ' and 9.00 MPa it is about 0.016 m, shown as 1.6 cm.
            rtf.WriteString("Effort de compression dans la bielle : " & (Frdbiel * 1000).ToString("#,##0.00") & " kN.")
            rtf.NewLine()
            rtf.WriteString("Dimension transversale minimale de la bielle : " & (sigmaSdCourante * 100).ToString("#0.0") & " cm.")
            rtf.NewLine()
            rtf.NewLine()

            '5.3.4.4.6 ancrage tirant

            rtf.Bold = True

            rtf.WriteString("  ■ Vérification du noeud")
            rtf.Bold = False
            rtf.NewLine()
            rtf.WriteString("Application de la clause 6.5.4(4).b) de l'EN1992-1-1: appui avec compression et traction et tirant dans une seule direction.")
            rtf.NewLine()
            rtf.WriteString("La dimension de l'appui perpendiculairement au plancher est, à minima, égale à la dimension du plancher.")
            rtf.NewLine()

            ' sigmaRdMax is reused for the node check, with 0.85 in place of 0.6. With fck = 25
            ' and γcd = 1.5 it becomes 12.75 MPa, and both facet checks below compare against this
            ' new value.
            sigmaRdMax = 0.85 * (1 - bet.fck / 250) * bet.fck / bet.γcd

            rtf.WriteString("Contrainte maximale autorisée: σRdMax = 0.85.ν'.fcd (eq 6.61) soit: " & sigmaRdMax.ToString("#0.00") & " MPa.")
            rtf.NewLine()
            rtf.WriteString("Effort vertical maximal: " & (Vmax * 1000).ToString("#,##0.00") & " kN ( soit VEd au nu de l'appui - voir § Effort Tranchant).")
            rtf.NewLine()
            Dim llapp As Double
            Dim a1, a2 As Double

            ' a1 is the chosen side's support length minus enrLat.
            Select Case appui
                Case 1
                    a1 = .LappG - .enrLat
                Case 2
                    a1 = .LappD - .enrLat
                Case 3
                    a1 = .LappH - .enrLat
                Case 4
                    a1 = .LappB - .enrLat
            End Select

            ' Example: a1 = 0.17, enrInf = 0.03 and an angle of 44.3° (Cotgt ≈ 1.025, sin ≈ 0.698)
            ' give (0.17 + 1.025 × 0.04) × 0.698 ≈ 0.147 m.
            a2 = (a1 + General.Cotgt(angle) * (.enrInf + 0.01)) * Math.Sin(angle)

            rtf.WriteString("longueur d'appui a1: " & (a1 * 100).ToString("#0.0") & " cm.")
            rtf.NewLine()
            rtf.WriteString("longueur d'appui a2: " & (a2 * 100).ToString("#0.0") & " cm.")
            rtf.NewLine()

            Dim sSdappui1, sSdappui2 As Double
            ' Both facet stresses use a 1 m width. Continuing the example, Vmax = 0.1 gives σRd1 =
            ' 0.1 / 0.17 ≈ 0.59 MPa and σRd2 = 0.1 / (0.147 × 0.698) ≈ 0.97 MPa. Both are below
            ' 12.75, so both lines end in OK.
            sSdappui1 = Vmax / (1 * a1)
            sSdappui2 = Vmax / (1 * a2 * Math.Sin(angle))

            rtf.WriteString("Facette appui: σRd1 (=Ved/bw.a1): " & (sSdappui1).ToString("#0.00") & " MPa ")

            ' When a facet exceeds the limit, the printed minimum support length is Vmax / σRdMax
            ' over a 1 m width. Both facets use the same formula, so the angle plays no part in
            ' the length shown.
            If sSdappui1 > sigmaRdMax Then

                rtf.WriteString("> σRdMax - Pb: dimension de l'appui à revoir.")
                rtf.NewLine()

                llapp = Vmax / 1 / sigmaRdMax

                rtf.WriteString("Longueur minimale nécessaire de l'appui : " & (llapp * 100).ToString("#0.0") & " cm.")
                rtf.NewLine()
            Else

                rtf.WriteString("< σRdMax - OK")
                rtf.NewLine()

            End If

            rtf.WriteString("Facette poutre: σRd2 (=Ved/bw.a2.SinΘ'): " & (sSdappui2).ToString("#0.00") & " MPa ")

            If sSdappui2 > sigmaRdMax Then

                rtf.WriteString("> σRdMax - Pb: dimension de l'appui à revoir.")
                rtf.NewLine()

                llapp = Vmax / 1 / sigmaRdMax

                rtf.WriteString("Longueur minimale nécessaire de l'appui : " & (llapp * 100).ToString("#0.0") & " cm.")
                rtf.NewLine()

            Else

                rtf.WriteString("< σRdMax - OK")
                rtf.NewLine()

            End If

        End With

        ' Closes the group opened at the top of the method; only the invalid-appui path closes it
        ' earlier and returns.
        rtf.WriteEndGroup()

    End Sub

    ''' <summary>
    ''' Writes one block per span: a depth check against hsup and an axis-distance check against d.
    ''' Both values are in metres and printed in cm. Each failed check adds one warning to
    ''' Aff.msg_Avertiss; the spans themselves are not changed.
    ''' </summary>
    Private Sub Calcul_au_feu_4appuis(ByRef rtf As RtfAnsiTextWriter)

        rtf.WriteStartGroup()

        'Mise en page police NRJ (sera utilisé ensuite par mise a jour auto du sommaire par double click)
        rtf.FontSize = 12
        rtf.FontSize = 9

        rtf.NewParagraph()
        rtf.WriteString(" Calcul de stabilité au feu établi suivant méthode des valeurs tabulées tableau 5.8 §5.7.2 de l'EN1992-1-2.")
        rtf.NewLine()

        Dim d, hsup As Double
        Dim i As Integer

        For i = 1 To PlanCont.Count
            With (PlanCont.Item(i - 1))

                ' Feu_REI 1 to 6 selects the minimum depth hsup and, from class 2 up, a smaller
                ' axis distance d when Ly/Lx is below 1.5. Example: Feu_REI = 3, Lx = 4 and Ly = 7
                ' give a ratio of 1.75, so hsup = 0.10 and d = 0.02. hsup and d are declared
                ' outside the loop, so any other Feu_REI keeps the previous span's values, or 0 on
                ' the first span.
                Select Case .Feu_REI
                    Case 1
                        hsup = 0.06
                        d = 0.01
                    Case 2
                        hsup = 0.08
                        If .Ly / .Lx < 1.5 Then d = 0.01 Else d = 0.015
                    Case 3
                        hsup = 0.1
                        If .Ly / .Lx < 1.5 Then d = 0.015 Else d = 0.02
                    Case 4
                        hsup = 0.12
                        If .Ly / .Lx < 1.5 Then d = 0.02 Else d = 0.025
                    Case 5
                        hsup = 0.15
                        If .Ly / .Lx < 1.5 Then d = 0.03 Else d = 0.04
                    Case 6
                        hsup = 0.175
                        If .Ly / .Lx < 1.5 Then d = 0.04 Else d = 0.05
                End Select

                rtf.WriteString("- Travée " & i.ToString & ": ")
                rtf.NewLine()

                ' The floor finish thickness feu_EpCarrelage counts toward the depth. For example,
                ' H = 0.09 with a 0.02 finish gives 0.11, which meets hsup = 0.10.
                If (.H + .feu_EpCarrelage) < hsup Then
                    rtf.WriteString("  - hauteur dalle insuffisante, doit être supérieure à = " & (hsup * 100).ToString("#0.0") & " cm minimum (l'épaisseur d'un revêtement de sol incombustible peut compter) - NS")
                    rtf.NewLine()
                    Aff.msg_Avertiss.Add("Calcul au feu - hauteur dalle insuffisante: pb sur travée " & i.ToString)
                ElseIf (.H + .feu_EpCarrelage) >= hsup Then
                    rtf.WriteString("  - hauteur dalle suffisante (+ ep carrelage éventuel), h minimal = " & (hsup * 100).ToString("#0.0") & " cm.")
                    rtf.NewLine()
                End If

                ' aa is the slab depth minus dInf. For example, H = 0.20 and dInf = 0.17 give
                ' 0.03, which meets d = 0.02.
                Dim aa As Double = .H - .dInf
                If aa < d Then
                    rtf.WriteString("  - distance à l'axe de l'armature inférieure insuffisante, doit être supérieure à = " & (d * 100).ToString("#0.0") & " cm minimum - NS")
                    rtf.NewLine()
                    Aff.msg_Avertiss.Add("Calcul au feu - distance à l'axe de l'armature inférieure: pb sur travée " & i.ToString)
                Else
                    rtf.WriteString("  - distance à l'axe de l'armature inférieure suffisante, distance minimale = " & (d * 100).ToString("#0.0") & " cm - OK")
                    rtf.NewLine()
                End If

            End With

        Next

        rtf.WriteEndGroup()

    End Sub

    ''' <summary>
    ''' Lays out span steel, then writes Lacier1/Lacier2 for the support bars and
    ''' LacierY/nbrePanneaux for the mesh panels, changing the PlanCont items in place. It expects
    ''' the support bar lists it indexes to exist on every span. A span's right-side bar lengths are
    ''' written while the next span is visited; only the last span writes its own.
    ''' </summary>
    Private Sub Metre_4appuis()
        Dim A, Lu As Double
        Dim ii As Integer

        Dim pp As Boolean = True
        Dim qq As String = String.Empty

        For Each pp1 In PlanCont

            With pp1
                ' Type_Acier_Travée 1 (TS) runs both TS span layouts. 2 (HA) calls
                ' Repartition_Uniforme_HA_Travée only when Repartition is 1; with Repartition 2
                ' the existing layout is left as it is.
                Select Case .Type_Acier_Travée
                    Case 1  'TS

                        'Maillage automatique des ferraillages en travées dans le cas des TS
                        Repartition_Transversale_TS_Travée(pp1)
                        Repartition_Longitudinale_TS_Travée(pp1)

                    Case 2  'HA

                        Select Case .Repartition
                            Case 1

                                Repartition_Uniforme_HA_Travée(pp1)

                            Case 2 'Repartition libre

                        End Select

                End Select

                ' Select Case takes the first matching case. With a single span, index 0 goes to
                ' Case 0, which then also measures its right support. Middle spans handle only
                ' their left support, which they share with the previous span.
                Select Case PlanCont.IndexOf(pp1)
                    ' The first span's left support belongs to it alone: Lacier2 = X2acier, and
                    ' Lacier1 adds L11, L12 and L13. Example: X2acier = 0.9 with 0.1, 0.15 and 0
                    ' gives Lacier1 = 1.15.
                    Case 0
                        'appui gauche (poutre reprise au poteau ou 1/2 lin. supp)
                        If .LappG > 0.05 Then

                            'Appui gauche 
                            Select Case .Type_Acier_Appui_Gauche
                                Case 1  'TS

                                    For ii = 1 To .TS_AppG.Count
                                        'longueur acier
                                        .TS_AppG(ii - 1).Lacier2 = .TS_AppG(ii - 1).X2acier
                                        .TS_AppG(ii - 1).Lacier1 = .TS_AppG(ii - 1).Lacier2 + .TS_AppG(ii - 1).L11acier + .TS_AppG(ii - 1).L12acier + .TS_AppG(ii - 1).L13acier
                                    Next

                                Case 2  'HA

                                    For ii = 1 To .LitSupG.Count
                                        'longueur acier
                                        .LitSupG(ii - 1).Lacier2 = .LitSupG(ii - 1).X2acier
                                        .LitSupG(ii - 1).Lacier1 = .LitSupG(ii - 1).Lacier2 + .LitSupG(ii - 1).L11acier + .LitSupG(ii - 1).L12acier + .LitSupG(ii - 1).L13acier
                                    Next

                            End Select

                        End If

                        ' With a single span, both TS_AppD and LitSupD are measured whatever
                        ' Type_Acier_Appui_Droit is. Each right bar runs from X1acier to the span
                        ' end (Lacier2 = Lx − X1acier), plus L21 to L23. Example: Lx = 5 and
                        ' X1acier = 4.2 give Lacier2 = 0.8.
                        If PlanCont.Count = 1 And .LappD > 0.05 Then  'appui droit de la dalle unique
                            For ii = 1 To .TS_AppD.Count
                                .TS_AppD(ii - 1).Lacier2 = pp1.Lx - .TS_AppD(ii - 1).X1acier
                                .TS_AppD(ii - 1).Lacier1 = .TS_AppD(ii - 1).Lacier2 + .TS_AppD(ii - 1).L21acier + .TS_AppD(ii - 1).L22acier + .TS_AppD(ii - 1).L23acier
                            Next
                            For ii = 1 To .LitSupD.Count
                                .LitSupD(ii - 1).Lacier2 = pp1.Lx - .LitSupD(ii - 1).X1acier
                                .LitSupD(ii - 1).Lacier1 = .LitSupD(ii - 1).Lacier2 + .LitSupD(ii - 1).L21acier + .LitSupD(ii - 1).L22acier + .LitSupD(ii - 1).L23acier
                            Next
                        End If

                    ' On the last of several spans, the left support is shared with the previous
                    ' span's right support, while the right support belongs to this span alone.
                    Case PlanCont.Count - 1
                        ' systeme appui avec gauche de la travée j et droit de la travée (j-1)
                        'Appui gauche 
                        Select Case .Type_Acier_Appui_Gauche
                            Case 1 'TS
                                ' Each shared bar is one piece: the previous span's tail (Lx −
                                ' X1acier), plus LappG, plus this span's X2acier. The total is
                                ' copied to the previous span's right bar. Example: 0.8 + 0.2 +
                                ' 0.9 gives 1.9 on both. The previous TS_AppD is read with the
                                ' same ii, so it must hold at least as many entries as this
                                ' TS_AppG.
                                For ii = 1 To .TS_AppG.Count
                                    .TS_AppG(ii - 1).Lacier2 = .TS_AppG(ii - 1).X2acier
                                    PlanCont(PlanCont.IndexOf(pp1) - 1).TS_AppD(ii - 1).Lacier2 = (PlanCont(PlanCont.IndexOf(pp1) - 1).Lx - PlanCont(PlanCont.IndexOf(pp1) - 1).TS_AppD(ii - 1).X1acier)
                                    .TS_AppG(ii - 1).Lacier1 = (PlanCont(PlanCont.IndexOf(pp1) - 1).TS_AppD(ii - 1).Lacier2 + pp1.LappG + .TS_AppG(ii - 1).Lacier2)
                                    PlanCont(PlanCont.IndexOf(pp1) - 1).TS_AppD(ii - 1).Lacier1 = .TS_AppG(ii - 1).Lacier1
                                Next
                            Case 2 'HA
                                ' HA bars follow the same rule: the previous span's LitSupD is
                                ' paired index by index with this LitSupG and receives the same
                                ' Lacier1.
                                For ii = 1 To .LitSupG.Count
                                    .LitSupG(ii - 1).Lacier2 = .LitSupG(ii - 1).X2acier
                                    PlanCont(PlanCont.IndexOf(pp1) - 1).LitSupD(ii - 1).Lacier2 = (PlanCont(PlanCont.IndexOf(pp1) - 1).Lx - PlanCont(PlanCont.IndexOf(pp1) - 1).LitSupD(ii - 1).X1acier)
                                    .LitSupG(ii - 1).Lacier1 = (PlanCont(PlanCont.IndexOf(pp1) - 1).LitSupD(ii - 1).Lacier2 + pp1.LappG + .LitSupG(ii - 1).Lacier2)
                                    PlanCont(PlanCont.IndexOf(pp1) - 1).LitSupD(ii - 1).Lacier1 = .LitSupG(ii - 1).Lacier1
                                Next
                        End Select


                        'appui droit (poutre reprise au poteau ou 1/2 lin. supp)
                        If pp1.LappD > 0.05 Then

                            'Appui droit
                            Select Case .Type_Acier_Appui_Droit
                                Case 1  'TS
                                    For ii = 1 To .TS_AppD.Count
                                        'longueur acier
                                        .TS_AppD(ii - 1).Lacier2 = pp1.Lx - .TS_AppD(ii - 1).X1acier
                                        .TS_AppD(ii - 1).Lacier1 = .TS_AppD(ii - 1).Lacier2 + .TS_AppD(ii - 1).L21acier + .TS_AppD(ii - 1).L22acier + .TS_AppD(ii - 1).L23acier
                                    Next
                                Case 2  'HA
                                    For ii = 1 To .LitSupD.Count
                                        'longueur acier
                                        .LitSupD(ii - 1).Lacier2 = pp1.Lx - .LitSupD(ii - 1).X1acier
                                        .LitSupD(ii - 1).Lacier1 = .LitSupD(ii - 1).Lacier2 + .LitSupD(ii - 1).L21acier + .LitSupD(ii - 1).L22acier + .LitSupD(ii - 1).L23acier
                                    Next
                            End Select
                        End If

                    ' Middle spans measure only their shared left support here, whatever LappG is.
                    ' Their right support is measured when the next span is visited, as that
                    ' span's left support.
                    Case Else

                        'appui gauche courant
                        ' pour travée en cours PlanCont(i - 1) = appui entre la travée en cours (i) et la travée précédente (i-1)
                        Select Case .Type_Acier_Appui_Gauche
                            Case 1
                                For ii = 1 To .TS_AppG.Count
                                    .TS_AppG(ii - 1).Lacier2 = .TS_AppG(ii - 1).X2acier
                                    PlanCont(PlanCont.IndexOf(pp1) - 1).TS_AppD(ii - 1).Lacier2 = (PlanCont(PlanCont.IndexOf(pp1) - 1).Lx - PlanCont(PlanCont.IndexOf(pp1) - 1).TS_AppD(ii - 1).X1acier)
                                    .TS_AppG(ii - 1).Lacier1 = PlanCont(PlanCont.IndexOf(pp1) - 1).TS_AppD(ii - 1).Lacier2 + pp1.LappG + .TS_AppG(ii - 1).Lacier2
                                    PlanCont(PlanCont.IndexOf(pp1) - 1).TS_AppD(ii - 1).Lacier1 = .TS_AppG(ii - 1).Lacier1
                                Next
                            Case 2
                                For ii = 1 To .LitSupG.Count
                                    .LitSupG(ii - 1).Lacier2 = .LitSupG(ii - 1).X2acier
                                    PlanCont(PlanCont.IndexOf(pp1) - 1).LitSupD(ii - 1).Lacier2 = (PlanCont(PlanCont.IndexOf(pp1) - 1).Lx - PlanCont(PlanCont.IndexOf(pp1) - 1).LitSupD(ii - 1).X1acier)
                                    .LitSupG(ii - 1).Lacier1 = PlanCont(PlanCont.IndexOf(pp1) - 1).LitSupD(ii - 1).Lacier2 + pp1.LappG + .LitSupG(ii - 1).Lacier2
                                    PlanCont(PlanCont.IndexOf(pp1) - 1).LitSupD(ii - 1).Lacier1 = .LitSupG(ii - 1).Lacier1
                                Next
                        End Select

                End Select

                'lit sup horizontal voile: mise à jour longueur des lits sup. et inf
                Select Case .Type_Acier_Travée
                    Case 1

                        ' Only entry 0 of the top and bottom lists is measured, as X2acier plus
                        ' L11 to L13. The Count checks skip empty lists.
                        If Not .TS_AppH.Count < 1 Then
                            .TS_AppH(0).Lacier2 = .TS_AppH(0).X2acier
                            .TS_AppH(0).Lacier1 = .TS_AppH(0).Lacier2 + .TS_AppH(0).L11acier + .TS_AppH(0).L12acier + .TS_AppH(0).L13acier
                        End If

                        If Not .TS_AppB.Count < 1 Then
                            .TS_AppB(0).Lacier2 = .TS_AppB(0).X2acier
                            .TS_AppB(0).Lacier1 = .TS_AppB(0).Lacier2 + .TS_AppB(0).L11acier + .TS_AppB(0).L12acier + .TS_AppB(0).L13acier
                        End If

                    Case 2

                        'lits hors voile
                        If Not .LitSupH.Count < 1 Then
                            .LitSupH(0).Lacier2 = .LitSupH(0).X2acier
                            .LitSupH(0).Lacier1 = .LitSupH(0).Lacier2 + .LitSupH(0).L11acier + .LitSupH(0).L12acier + .LitSupH(0).L13acier
                        End If

                        If Not .LitSupB.Count < 1 Then
                            .LitSupB(0).Lacier2 = .LitSupB(0).X2acier
                            .LitSupB(0).Lacier1 = .LitSupB(0).Lacier2 + .LitSupB(0).L11acier + .LitSupB(0).L12acier + .LitSupB(0).L13acier
                        End If

                End Select


                'appui gauche ----------------------------------

                Select Case .Type_Acier_Appui_Gauche

                    ' Panels across a left support run along Ly, with A taken from aci.Larg_TS for
                    ' the sheet's indTS. Fix(Ly / A) whole panels are counted, and the remainder
                    ' Lu decides the rest: above 2 adds one panel, below 0.3 is dropped, and
                    ' otherwise a cut strip is appended to LacierY.
                    Case 1  'TS

                        If .LappG > 0.05 Then

                            'appui gauche TS

                            'effacer les données du tableau s'il existe
                            .TS_AppG(0).LacierY.Clear()

                            'appui gauche
                            For ii = 1 To .TS_AppG.Count

                                ' Only the first two TS_AppG entries are laid out; any later
                                ' entries are left untouched. Entry 0's LacierY is cleared before
                                ' the loop and entry 1's inside its own case, so a rerun does not
                                ' pile up old strips.
                                Select Case ii
                                    Case 1
                                        'type d'acier
                                        A = aci.Larg_TS(.TS_AppG(0).indTS)
                                        'longueur acier
                                        .TS_AppG(0).LacierY.Add(A)
                                        'nombre panneaux
                                        Lu = .Ly Mod A
                                        .TS_AppG(0).nbrePanneaux = CInt(Fix(.Ly / A))
                                        Select Case Lu
                                            Case Is > 2
                                                .TS_AppG(0).nbrePanneaux += 1
                                            Case Is < 0.3
                                                Exit Select
                                            Case Else
                                                ' Truncating Lu·100 + 1 adds one centimetre and
                                                ' drops the rest, so a 0.70 m remainder is stored as
                                                ' 0.71. Example: Ly = 5.5 and A = 2.4 give 2 panels
                                                ' and Lu = 0.7, so LacierY becomes {2.4, 0.71}.
                                                .TS_AppG(0).LacierY.Add(Math.Truncate(Lu * 100 + 1) / 100)
                                        End Select

                                    Case 2
                                        'type d'acier
                                        A = aci.Larg_TS(.TS_AppG(1).indTS)
                                        'longueur acier
                                        .TS_AppG(1).LacierY.Clear()
                                        .TS_AppG(1).LacierY.Add(A)
                                        'nombre panneaux
                                        Lu = .Ly Mod A
                                        .TS_AppG(1).nbrePanneaux = CInt(Fix(.Ly / A))
                                        Select Case Lu
                                            Case Is > 2
                                                .TS_AppG(1).nbrePanneaux += 1
                                            Case Is < 0.3
                                                Exit Select
                                            Case Else
                                                .TS_AppG(1).LacierY.Add(Math.Truncate(Lu * 100 + 1) / 100)
                                        End Select

                                End Select

                            Next

                        End If

                    Case 2  'HA
                End Select

                ' Right-support panels are laid out only on the last span, using the same rules as
                ' the left side. The right-support lists of other spans get no panel layout here.
                If PlanCont.IndexOf(pp1) = PlanCont.Count - 1 Then
                    'appui droit ----------------------------------

                    Select Case .Type_Acier_Appui_Droit

                        Case 1  'TS

                            If .LappD > 0.05 Then

                                'appui droit TS

                                'effacer les données du tableau s'il existe
                                .TS_AppD(0).LacierY.Clear()

                                'appui droit
                                For ii = 1 To .TS_AppD.Count

                                    Select Case ii
                                        Case 1
                                            'type d'acier
                                            A = aci.Larg_TS(.TS_AppD(0).indTS)
                                            'longueur acier
                                            .TS_AppD(0).LacierY.Add(A)
                                            'nombre panneaux
                                            Lu = .Ly Mod A
                                            .TS_AppD(0).nbrePanneaux = CInt(Fix(.Ly / A))
                                            Select Case Lu
                                                Case Is > 2
                                                    .TS_AppD(0).nbrePanneaux += 1
                                                Case Is < 0.3
                                                    Exit Select
                                                Case Else
                                                    .TS_AppD(0).LacierY.Add(Math.Truncate(Lu * 100 + 1) / 100)
                                            End Select

                                        Case 2
                                            'type d'acier
                                            A = aci.Larg_TS(.TS_AppD(1).indTS)
                                            'longueur acier
                                            .TS_AppD(1).LacierY.Clear()
                                            .TS_AppD(1).LacierY.Add(A)
                                            'nombre panneaux
                                            Lu = .Ly Mod A
                                            .TS_AppD(1).nbrePanneaux = CInt(Fix(.Ly / A))
                                            Select Case Lu
                                                Case Is > 2
                                                    .TS_AppD(1).nbrePanneaux += 1
                                                Case Is < 0.3
                                                    Exit Select
                                                Case Else
                                                    .TS_AppD(1).LacierY.Add(Math.Truncate(Lu * 100 + 1) / 100)
                                            End Select

                                    End Select

                                Next

                            End If

                        Case 2  'HA
                    End Select

                End If

                'lit hz voile
                If Not .TS_AppH.Count < 1 Then

                    ' When indTS is not 0, LacierY and nbrePanneaux keep the values Metre gave them.
                    If .TS_AppH(0).indTS = 0 Then
                        .TS_AppH(0).LacierY.Clear()
                        'type d'acier
                        A = aci.Long_TS(.TS_AppH(0).indTS)
                        'longueur acier
                        .TS_AppH(0).LacierY.Add(A)
                        'nombre panneaux
                        Lu = .Lx Mod A
                        ' The top and bottom lists run along Lx, with A taken from aci.Long_TS,
                        ' and the threshold for an extra panel is 0.8·A rather than 2. Example: A
                        ' = 2.4 and Lx = 6 give 2 panels and Lu = 1.2, which is neither above 1.92
                        ' nor below 0.3, so a 1.21 strip is appended.
                        .TS_AppH(0).nbrePanneaux = CInt(Fix(.Lx / A))
                        Select Case Lu
                            Case Is > 0.8 * A
                                .TS_AppH(0).nbrePanneaux += 1
                            Case Is < 0.3
                                Exit Select
                            Case Else
                                .TS_AppH(0).LacierY.Add(Math.Truncate(Lu * 100 + 1) / 100)
                        End Select
                    End If

                End If

                If Not .TS_AppB.Count < 1 Then

                    ' The bottom list follows the top list's rule: only entry 0 is laid out, and
                    ' only when its indTS is 0.
                    If .TS_AppB(0).indTS = 0 Then
                        .TS_AppB(0).LacierY.Clear()
                        'type d'acier
                        A = aci.Long_TS(.TS_AppB(0).indTS)
                        'longueur acier
                        .TS_AppB(0).LacierY.Add(A)
                        'nombre panneaux
                        Lu = .Lx Mod A
                        .TS_AppB(0).nbrePanneaux = CInt(Fix(.Lx / A))
                        Select Case Lu
                            Case Is > 0.8 * A
                                .TS_AppB(0).nbrePanneaux += 1
                            Case Is < 0.3
                                Exit Select
                            Case Else
                                .TS_AppB(0).LacierY.Add(Math.Truncate(Lu * 100 + 1) / 100)
                        End Select
                    End If

                End If

            End With

        Next

    End Sub

    ''' <summary>
    ''' Sets the length of each span mesh sheet in TS_trav according to its Position. Lacier1 is
    ''' always made equal to Lacier2, and entries with a Position other than 1 or 2 are left
    ''' unchanged.
    ''' </summary>
    Private Sub Repartition_Longitudinale_TS_Travée(ByRef dalle As Plancher)

        'ajouter le type des tr. acier en travée

        With (dalle)
            Dim i As Integer
            For i = 1 To .TS_trav.Count

                Select Case .TS_trav(i - 1).Position

                    ' Position 1 sheets cover the anchorages L11 to L13 and L21 to L23, plus the
                    ' stretch from X1acier to X2acier. Example: anchorages summing to 0.30 with
                    ' X1acier = 0.5 and X2acier = 4.5 give 0.30 + 4.0 = 4.30.
                    Case 1
                        'mode d'arrangement des aciers travée TS_UNIFORME

                        'Longeur travée

                        .TS_trav(i - 1).Lacier2 = .TS_trav(i - 1).L11acier + .TS_trav(i - 1).L12acier + .TS_trav(i - 1).L13acier + .TS_trav(i - 1).L21acier + .TS_trav(i - 1).L22acier + .TS_trav(i - 1).L23acier
                        .TS_trav(i - 1).Lacier2 = .TS_trav(i - 1).Lacier2 + .TS_trav(i - 1).X2acier - .TS_trav(i - 1).X1acier
                        .TS_trav(i - 1).Lacier1 = .TS_trav(i - 1).Lacier2

                    Case 2

                        ' When Lit2CouvertureTravee is set, a Position 2 sheet covers the full Lx
                        ' instead of X1acier to X2acier. With the same 0.30 of anchorages and Lx =
                        ' 5, it is 5.30. Otherwise it is measured exactly like Position 1.
                        If dalle.Lit2CouvertureTravee Then
                            'mode d'arrangement des aciers inf en travée Cas Aa et yy

                            'Longeur travée
                            .TS_trav(i - 1).Lacier2 = .TS_trav(i - 1).L11acier + .TS_trav(i - 1).L12acier + .TS_trav(i - 1).L13acier + .TS_trav(i - 1).L21acier + .TS_trav(i - 1).L22acier + .TS_trav(i - 1).L23acier
                            .TS_trav(i - 1).Lacier2 += dalle.Lx
                            .TS_trav(i - 1).Lacier1 = .TS_trav(i - 1).Lacier2
                        Else
                            'mode d'arrangement des aciers inf en travée PAR DEFAUT

                            'Longeur travée
                            .TS_trav(i - 1).Lacier2 = .TS_trav(i - 1).L11acier + .TS_trav(i - 1).L12acier + .TS_trav(i - 1).L13acier + .TS_trav(i - 1).L21acier + .TS_trav(i - 1).L22acier + .TS_trav(i - 1).L23acier
                            .TS_trav(i - 1).Lacier2 = .TS_trav(i - 1).Lacier2 + .TS_trav(i - 1).X2acier - .TS_trav(i - 1).X1acier
                            .TS_trav(i - 1).Lacier1 = .TS_trav(i - 1).Lacier2

                        End If

                End Select

            Next
        End With

    End Sub
#End Region

End Module
