' Produces the report section that checks how the bottom reinforcement is anchored on the four
' supports of one slab panel: left, right, top and bottom. Verification_Acier_sur_4appuis first
' calls Effort_Traction_4Appui, which fills the strut cotangents, the tensile forces to anchor and
' the enveloped shear forces. It then writes RTF tables, one block per support. For each support
' it derives the minimum steel area from the tensile force and passes that area to
' Ancrage_4appui_About. Both methods read the same element of PlanCont and the shared steel data
' aci.
Option Explicit On
Option Strict On
Option Infer On

Imports To_Rtf.RtfAnsiWriter
Imports Section_Acier.General_section

Partial Module Code_Eurocode

#Region "Vérification Ancrages d'appuis Gauche, Droit, Haut et bas"

    ''' <summary>
    ''' Writes the whole anchorage check for panel i1, which is 1-based, so PlanCont(i1 - 1) is
    ''' used. Output goes to rtf in this order: layer summary, left and right supports, then the top
    ''' and bottom summary and the top and bottom supports.
    ''' </summary>
    Private Sub Verification_Acier_sur_4appuis(ByVal i1 As Integer, ByRef rtf As To_Rtf.RtfAnsiTextWriter)
        Dim Str As String = String.Empty
        Dim i, NbsLitInf As Integer

        ' _CotΘ, FE and Vod are sized 0..4 so that indices 1 to 4 map to left, right, top and
        ' bottom, and index 0 is never used. VEd uses index 1 for the x shear (left/right) and
        ' index 2 for the y shear (top/bottom).
        Dim _CotΘ(4), _ΘBiel As Double, Vod(4), FE(4), VEd(2) As Double

        Dim As_hz As Double

        ' Must run before any table is written, because every angle, force and area shown below
        ' comes from the arrays filled here.
        Effort_Traction_4Appui(i1, _CotΘ, FE, VEd)

        ' Design steel strength, used as the divisor for required area; for example fyk = 500 and
        ' γsd = 1.15 give Fed ≈ 434.78.
        Dim Fed As Double = aci.fyk / aci.γsd

        'Vérification de l'ancrage des aciers sur appuis Gauche et droit
        Dim Plan As Plancher = PlanCont(i1 - 1)

        'Positionnement des lits inférieurs sur toute la portée
        Select Case Plan.Type_Acier_Travée
            ' Type 1 reads its layers from TS_trav. Both directions use the same items, selected
            ' through indTS into aci.As_long or aci.As_trans.
            Case 1
                With Plan.TS_trav
                    ' Stretches the first layer over the full span from 0 to Lx, for both the
                    ' X1/X2 and the LS extents, so the layer is treated as reaching both supports.
                    .Item(0).X1acier = 0 : .Item(0).X1acierLS = 0 : .Item(0).X2acier = PlanCont(i1 - 1).Lx : .Item(0).X2acierLS = PlanCont(i1 - 1).Lx
                    ' A count of exactly 2 means two bottom layers. Any other count is reported as
                    ' a single layer, and only item 0 is repositioned.
                    If .Count = 2 Then
                        .Item(1).X1acier = 0 : .Item(1).X1acierLS = 0 : .Item(1).X2acier = PlanCont(i1 - 1).Lx : .Item(1).X2acierLS = PlanCont(i1 - 1).Lx
                        NbsLitInf = 2
                        Str = "2  lits inférieurs."
                    Else
                        Str = "1 seul lit inférieur."
                        NbsLitInf = 1
                    End If
                End With

            ' Type 2 reads the x-direction layers from LitInf, and the top/bottom rows below use
            ' LitInf_Y. If the type is neither 1 nor 2, NbsLitInf stays 0, Str stays empty and
            ' only layer n°1 rows are written.
            Case 2
                With Plan.LitInf
                    .Item(0).X1acier = 0 : .Item(0).X1acierLS = 0 : .Item(0).X2acier = PlanCont(i1 - 1).Lx : .Item(0).X2acierLS = PlanCont(i1 - 1).Lx
                    If .Count = 2 Then
                        .Item(1).X1acier = 0 : .Item(1).X1acierLS = 0 : .Item(1).X2acier = PlanCont(i1 - 1).Lx : .Item(1).X2acierLS = PlanCont(i1 - 1).Lx
                        Str = "2  lits inférieurs."
                        NbsLitInf = 2
                    Else
                        Str = "1 seul lit inférieur."
                        NbsLitInf = 1
                    End If
                End With
        End Select

        ' Lever arm z = 0.9·dInf, the same expression Effort_Traction_4Appui uses. The shown z
        ' therefore matches the one behind the cotangents.
        Dim zvod As Double = 0.9 * Plan.dInf

        rtf.WriteStartGroup()

        rtf.NewParagraph()

        rtf.FontSize = 12

        rtf.FontSize = 9

        rtf.Bold = True
        rtf.WriteString("  ■ Vérification de l'ancrage des aciers sur appuis gauche, droit, haut et bas")
        rtf.Bold = False

        rtf.NewLine()

        rtf.NewLine()

        rtf.WriteString("La travée comporte " & Str)

        rtf.NewLine()
        rtf.NewParagraph()


        ' Header row. The four cell widths 1200 + 800 + 1000 + 5500 total 8500, the width used by
        ' the full-span label rows.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Variables")
        rtf.EndCell()
        rtf.DeclareCell(800, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Unité")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Valeur")
        rtf.EndCell()
        rtf.DeclareCell(5500, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Observations")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(8500, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Pour appui gauche et droit")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("As1")
        rtf.EndCell()
        rtf.DeclareCell(800, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm²/ml")
        rtf.EndCell()
        ' Converts area to cm² per metre. Type 1 multiplies the aci.As_long value by 10000 (m² to
        ' cm²). Type 2 divides the layer area by Ly; for example Aire = 0.0005 and Ly = 2 give
        ' 0.0005 × 10000 / 2 = 2.50.
        If Plan.Type_Acier_Travée = 1 Then
            Str = (aci.As_long(Plan.TS_trav.Item(0).indTS) * 10000).ToString("#0.00")
        Else
            Str = (Plan.LitInf.Item(0).Aire * 100 ^ 2 / Plan.Ly).ToString("#0.00")
        End If
        rtf.DeclareCell(1000, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(Str)
        rtf.EndCell()
        rtf.DeclareCell(5500, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Aire répartie du lit inférieur n°1")
        rtf.EndCell()
        rtf.EndRow()

        ' The second-layer row appears only when two layers were detected above. It uses item 1
        ' with the same conversion as layer n°1.
        If NbsLitInf = 2 Then
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("As2")
            rtf.EndCell()
            rtf.DeclareCell(800, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("cm²/ml")
            rtf.EndCell()
            If Plan.Type_Acier_Travée = 1 Then
                Str = (aci.As_long(Plan.TS_trav.Item(1).indTS) * 10000).ToString("#0.00")
            Else
                Str = (Plan.LitInf.Item(1).Aire() * 100 ^ 2 / Plan.Ly).ToString("#0.00")
            End If
            rtf.DeclareCell(1000, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(Str)
            rtf.EndCell()
            rtf.DeclareCell(5500, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Aire répartie du lit inférieur n°2")
            rtf.EndCell()
            rtf.EndRow()
        End If

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("z")
        rtf.EndCell()
        rtf.DeclareCell(800, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("m")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(zvod.ToString("#0.000"))
        rtf.EndCell()
        rtf.DeclareCell(5500, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(" z = 0.9.d - Identique pour tous les appuis")
        rtf.EndCell()
        rtf.EndRow()

        rtf.WriteEndGroup()

        ' i = 1 is the left support and i = 2 the right one. Both use the x-direction shear VEd(1)
        ' but keep their own cotangent and force.
        For i = 1 To 2

            rtf.WriteStartGroup()

            rtf.FontSize = 12

            rtf.FontSize = 9

            If i = 1 Then
                Str = "Appui gauche"
            Else
                Str = "Appui droit"
            End If

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(8300, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(Str)
            rtf.EndCell()
            rtf.EndRow()

            ' Strut angle in degrees from its cotangent; for example cotΘ = 1.0556 gives
            ' atan(0.9474) ≈ 43.45°. A cotangent of 0 gives 1/0 = +Infinity in Double, so the
            ' angle shows as 90.
            _ΘBiel = Math.Atan(1 / _CotΘ(i)) * 180 / Math.PI

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Θ'")
            rtf.EndCell()
            rtf.DeclareCell(800, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("°")
            rtf.EndCell()
            rtf.DeclareCell(1000, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(_ΘBiel.ToString("#0.00"))
            rtf.EndCell()
            rtf.DeclareCell(5500, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("angle de la bielle moyenne d'appui")
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("|Ved|")
            rtf.EndCell()
            rtf.DeclareCell(800, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("kN")
            rtf.EndCell()
            ' Forces the stored shear positive in place before display. The value is scaled by
            ' 1000 for the kN column.
            If VEd(1) < 0 Then VEd(1) = -VEd(1)
            rtf.DeclareCell(1000, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString((VEd(1) * 1000).ToString("#,##0.00"))
            rtf.EndCell()
            rtf.DeclareCell(5500, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("au nu de l'appui - En valeur absolue.")
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("FE")
            rtf.EndCell()
            rtf.DeclareCell(800, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("kN")
            rtf.EndCell()
            ' A negative force means nothing needs to be anchored. The cell shows "<0" and the
            ' remarks point to constructive detailing instead of a tension check.
            If FE(i) < 0 Then
                Str = "<0"
            Else
                Str = (FE(i) * 1000).ToString("#,##0.00")
            End If
            rtf.DeclareCell(1000, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(Str)
            rtf.EndCell()
            If FE(i) < 0 Then
                Str = "Uniquement disposition constructive applicable (voir ci-dessous)"
            Else
                Str = " Effort de traction à ancrer sur l'appui"
            End If
            rtf.DeclareCell(5500, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(Str)
            rtf.EndCell()
            rtf.EndRow()

            ' Required area = force / design strength; for example FE = 0.0528 and Fed = 434.78
            ' give As_hz ≈ 1.214e-4, shown as 1.21 cm² after ×10000.
            As_hz = FE(i) / Fed

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Agl")
            rtf.EndCell()
            rtf.DeclareCell(800, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("cm²")
            rtf.EndCell()
            If FE(i) < 0 Then
                If Plan.Type_Acier_Travée = 1 Then
                    Str = (aci.As_long(Plan.TS_trav.Item(0).indTS) * 10000).ToString("#0.00")
                Else
                    Str = (Plan.LitInf.Item(0).Aire() * 100 ^ 2).ToString("#0.00")
                End If
                ' Zeroing As_hz makes the displayed area 0.00 and sends a zero required area to
                ' Ancrage_4appui_About for this support.
                As_hz = 0
            End If
            ' The value written to the cell always comes from As_hz at this point, converted to
            ' cm².
            Str = (As_hz * 100 ^ 2).ToString("#,##0.00")
            rtf.DeclareCell(1000, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(Str)
            rtf.EndCell()
            If FE(i) < 0 Then
                Str = "1ier lit prolongé sur appui (disp. constructive)"
            Else
                Str = "Section minimale pour reprise effort de traction"
            End If
            rtf.DeclareCell(5500, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(Str)
            rtf.EndCell()
            rtf.EndRow()

            rtf.WriteEndGroup()

            'Vérification de la longueur d'ancrage des barres scellées existantes
            Vod(1) = PlanCont(i1 - 1).LappG - PlanCont(i1 - 1).enrLat
            ' Clear support width minus enrLat, recomputed here for both left and right with the
            ' same formula as in Effort_Traction_4Appui.
            Vod(2) = PlanCont(i1 - 1).LappD - PlanCont(i1 - 1).enrLat

            ' Called after the group is closed, so the anchorage-length check lands outside this
            ' support's table group. It receives the support index i and the whole FE and Vod
            ' arrays.
            Ancrage_4appui_About(i1, i, As_hz, Fed, FE, Vod, rtf)

        Next


        '----------------------------------------
        '   Appui haut et bas
        '----------------------------------------

        rtf.WriteStartGroup()

        rtf.FontSize = 12

        rtf.FontSize = 9

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(8500, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Pour appui haut et bas")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("As1")
        rtf.EndCell()
        rtf.DeclareCell(800, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm²/ml")
        rtf.EndCell()
        ' Top/bottom areas use the transverse data: aci.As_trans for type 1, or LitInf_Y divided
        ' by Lx for type 2. This is the x-direction conversion with Lx in place of Ly.
        If Plan.Type_Acier_Travée = 1 Then
            Str = (aci.As_trans(Plan.TS_trav.Item(0).indTS) * 10000).ToString("#0.00")
        Else
            Str = (Plan.LitInf_Y.Item(0).Aire * 100 ^ 2 / Plan.Lx).ToString("#0.00")
        End If
        rtf.DeclareCell(1000, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(Str)
        rtf.EndCell()
        rtf.DeclareCell(5500, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Aire répartie du lit inférieur n°1")
        rtf.EndCell()
        rtf.EndRow()

        ' The layer count for top and bottom reuses NbsLitInf, which comes from the x-direction
        ' lists. Row n°2 here therefore depends on TS_trav or LitInf having two items.
        If NbsLitInf = 2 Then
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("As2")
            rtf.EndCell()
            rtf.DeclareCell(800, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("cm²/ml")
            rtf.EndCell()
            If Plan.Type_Acier_Travée = 1 Then
                Str = (aci.As_trans(Plan.TS_trav.Item(1).indTS) * 10000).ToString("#0.00")
            Else
                Str = (Plan.LitInf_Y.Item(1).Aire() * 100 ^ 2 / Plan.Lx).ToString("#0.00")
            End If
            rtf.DeclareCell(1000, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(Str)
            rtf.EndCell()
            rtf.DeclareCell(5500, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Aire répartie du lit inférieur n°2")
            rtf.EndCell()
            rtf.EndRow()
        End If

        rtf.WriteEndGroup()

        ' i = 3 is the top support and i = 4 the bottom one. Both use the y-direction shear VEd(2)
        ' with their own cotangent and force.
        For i = 3 To 4

            rtf.WriteStartGroup()

            rtf.FontSize = 12

            rtf.FontSize = 9

            If i = 3 Then
                Str = "Appui haut"
            Else
                Str = "Appui bas"
            End If

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(8300, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(Str)
            rtf.EndCell()
            rtf.EndRow()

            ' Same degree conversion as for left and right, using the cotangents computed from
            ' LappH and LappB.
            _ΘBiel = Math.Atan(1 / _CotΘ(i)) * 180 / Math.PI

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Θ'")
            rtf.EndCell()
            rtf.DeclareCell(800, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("°")
            rtf.EndCell()
            rtf.DeclareCell(1000, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(_ΘBiel.ToString("#0.00"))
            rtf.EndCell()
            rtf.DeclareCell(5500, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("angle de la bielle moyenne d'appui")
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("|Ved|")
            rtf.EndCell()
            rtf.DeclareCell(800, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("kN")
            rtf.EndCell()
            ' VEd(2) is made positive in place, exactly as VEd(1) is for left and right.
            If VEd(2) < 0 Then VEd(2) = -VEd(2)
            rtf.DeclareCell(1000, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString((VEd(2) * 1000).ToString("#,##0.00"))
            rtf.EndCell()
            rtf.DeclareCell(5500, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("au nu de l'appui - En valeur absolue.")
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("FE")
            rtf.EndCell()
            rtf.DeclareCell(800, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("kN")
            rtf.EndCell()
            ' FE(3) and FE(4) are not clamped in Effort_Traction_4Appui, so a negative strut
            ' cotangent reaches this "<0" branch.
            If FE(i) < 0 Then
                Str = "<0"
            Else
                Str = (FE(i) * 1000).ToString("#,##0.00")
            End If
            rtf.DeclareCell(1000, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(Str)
            rtf.EndCell()
            If FE(i) < 0 Then
                Str = "Uniquement disposition constructive applicable (voir ci-dessous)"
            Else
                Str = " Effort de traction à ancrer sur l'appui"
            End If
            rtf.DeclareCell(5500, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(Str)
            rtf.EndCell()
            rtf.EndRow()

            ' Same area rule as for left and right: a force of 0.03 with Fed = 434.78 gives about
            ' 0.69 cm².
            As_hz = FE(i) / Fed

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Agl")
            rtf.EndCell()
            rtf.DeclareCell(800, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("cm²")
            rtf.EndCell()
            If FE(i) < 0 Then
                If Plan.Type_Acier_Travée = 1 Then
                    Str = (aci.As_trans(Plan.TS_trav.Item(0).indTS) * 10000).ToString("#0.00")
                Else
                    Str = (Plan.LitInf_Y.Item(0).Aire() * 100 ^ 2).ToString("#0.00")
                End If
                ' As for left and right, a negative force sends a zero required area to the
                ' anchorage check.
                As_hz = 0
            End If
            Str = (As_hz * 100 ^ 2).ToString("#,##0.00")
            rtf.DeclareCell(1000, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(Str)
            rtf.EndCell()
            If FE(i) < 0 Then
                Str = "1ier lit prolongé sur appui (disp. constructive)"
            Else
                Str = "Section minimale pour reprise effort de traction"
            End If
            rtf.DeclareCell(5500, RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Mid, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(Str)
            rtf.EndCell()
            rtf.EndRow()

            rtf.WriteEndGroup()

            'Vérification de la longueur d'ancrage des armatures scellées existantes
            Vod(3) = PlanCont(i1 - 1).LappH - PlanCont(i1 - 1).enrLat
            ' Top and bottom clear widths use LappH and LappB minus the same enrLat. Vod(1) and
            ' Vod(2) keep their values from the first loop.
            Vod(4) = PlanCont(i1 - 1).LappB - PlanCont(i1 - 1).enrLat

            ' Same call as for left and right. The support index 3 or 4 tells Ancrage_4appui_About
            ' which entries of FE and Vod apply.
            Ancrage_4appui_About(i1, i, As_hz, Fed, FE, Vod, rtf)

        Next

    End Sub

    ''' <summary>
    ''' Fills the arrays passed in by the caller for panel i1. The caller's arrays must allow index
    ''' 4 for CotΘ and FE, and index 2 for VEd. For each support, the strut cotangent is (clear
    ''' width + z·Cotgt(Θ_Tr)) / (2z), and the force to anchor is |VEd| times that cotangent.
    ''' </summary>
    Private Sub Effort_Traction_4Appui(ByVal i1 As Integer, ByRef CotΘ() As Double, ByRef FE() As Double, ByRef VEd() As Double)
        'Effort de traction en appuis gauche, droit, haut et bas
        Dim zvod As Double
        ' Local widths, independent of the caller's Vod. The caller recomputes the same values
        ' itself before calling Ancrage_4appui_About.
        Dim Vod(4) As Double

        With PlanCont(i1 - 1)

            ' z = 0.9·dInf; for example dInf = 0.20 gives z = 0.18.
            zvod = 0.9 * .dInf

            Vod(1) = .LappG - .enrLat
            ' For example LappG − enrLat = 0.20, z = 0.18 and Cotgt(Θ_Tr) = 1.0 give (0.20 + 0.18)
            ' / 0.36 ≈ 1.0556. A width shorter than −z·Cotgt(Θ_Tr) makes the cotangent negative.
            CotΘ(1) = (Vod(1) + zvod * Cotgt(.Θ_Tr)) / (2 * zvod)
            ' Takes the larger magnitude of the minimum and maximum x-shear envelope values. Left
            ' and right therefore share one design shear.
            VEd(1) = Math.Max(Math.Abs(.ELU_Str_Env.Vx_min.V), Math.Abs(.ELU_Str_Env.Vx_Max.V)) 'Effort tranchant sur appuis gauche et droit
            ' For example VEd(1) = 0.05 and CotΘ(1) = 1.0556 give FE(1) ≈ 0.0528, reported as
            ' 52.78 kN.
            FE(1) = Math.Abs(VEd(1)) * CotΘ(1)
            ' Only the left force is clamped at zero, so the left support never reaches the "<0"
            ' report branch. The other three forces keep their sign.
            If FE(1) < 0 Then FE(1) = 0

            Vod(2) = .LappD - .enrLat
            CotΘ(2) = (Vod(2) + zvod * Cotgt(.Θ_Tr)) / (2 * zvod)
            ' Right support: same x shear as the left support, with its own cotangent from LappD.
            FE(2) = Math.Abs(VEd(1)) * CotΘ(2)

            ' Shear for top and bottom, taken as the larger magnitude of the y-direction envelope.
            VEd(2) = Math.Max(Math.Abs(.ELU_Str_Env.Vy_min.V), Math.Abs(.ELU_Str_Env.Vy_Max.V)) 'Effort tranchant sur appuis haut et bas

            Vod(3) = .LappH - .enrLat
            CotΘ(3) = (Vod(3) + zvod * Cotgt(.Θ_Tr)) / (2 * zvod)
            ' Top support: y shear times the cotangent derived from LappH. The result can be
            ' negative when that cotangent is.
            FE(3) = Math.Abs(VEd(2)) * CotΘ(3)

            Vod(4) = .LappB - .enrLat
            CotΘ(4) = (Vod(4) + zvod * Cotgt(.Θ_Tr)) / (2 * zvod)
            ' Bottom support: same rule as the top support, with the cotangent derived from LappB.
            FE(4) = Math.Abs(VEd(2)) * CotΘ(4)

        End With

    End Sub

#End Region

End Module
