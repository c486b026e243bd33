' Builds one RTF table of intermediate deflection results for a single span. The table lists
' moments of inertia with their neutral axis depths, the cracking and quasi-permanent moments, the
' distribution coefficient, the uncracked, cracked and total deflections, and a check of the total
' deflection against L/250. The one routine receives every value precomputed and also reads the
' span's Plancher from PlanCont, for a1 and the quasi-permanent combination results. Each value
' goes out through the RtfAnsiTextWriter the caller passes in. A flag derived from x_Fl switches
' between two layouts: the normal one, and a reduced one that drops the short-term rows and
' replaces the abscissa row with a deflection computed by Navier's solution.
Imports To_Rtf

Partial Module Code_Eurocode


    'Tableau des résultats intermédiaires de la flèche
    '*************************************************

    Private Sub Tab_Intermediaire_Fleche(ByVal i1 As Integer, ByVal Ictnc As Double, ByVal x_Ictnc As Double, ByVal Iltnc As Double, ByVal x_Iltnc As Double, ByVal Ictc As Double, ByVal x_Ictc As Double, ByVal Iltc As Double, ByVal x_Iltc As Double, ByVal Mc As Double, ByVal Mqp As Double, ByVal x_Fl As Integer, ByVal Comb As Integer, ByVal ξ As Double, ByVal FlI As Double, ByVal FlII As Double, ByVal Fl_Tot As Double, ByVal L As Double, ByRef rtf As RtfAnsiTextWriter)
        ' Holds the verdict text appended to the total deflection description; both branches of
        ' the L/250 test assign it before it is written.
        Dim Fl_ As String
        Dim Rdm As Boolean = False

        ' Only values strictly below -1 select the reduced layout: x_Fl = -2 sets Rdm, but x_Fl =
        ' -1 keeps the normal layout and prints an abscissa computed from -1.
        If x_Fl < -1 Then
            Rdm = True
        End If

        ' The group opened here is closed by WriteEndGroup at the end of the routine, so any early
        ' exit added between them must still close it.
        rtf.WriteStartGroup()
        rtf.NewParagraph()

        rtf.FontSize = 12


        ' All rows of the table are written at this size.
        rtf.FontSize = 9
        ' PlanCont is indexed from zero while i1 is the span number printed in the header, so i1
        ' must be at least 1 and at most the number of spans.
        Dim plan As Plancher = PlanCont(i1 - 1)

        ' The header row uses a single cell 8700 wide, the sum of the four data columns (1200 +
        ' 1000 + 1000 + 5500), so the span title stretches across the full table.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(8700, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Travée n°" & i1.ToString)
        rtf.EndCell()
        rtf.EndRow()

        ' The short-term uncracked inertia and its neutral axis appear only in the normal layout.
        If Rdm = False Then
            ' Every data row follows the same four-column pattern: symbol, unit, value,
            ' description; keeping the widths identical keeps the columns aligned from row to row.
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Ictnc")
            rtf.EndCell()
            rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("dm4")
            rtf.EndCell()
            rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' Multiplying by 10000 turns m4 into the dm4 shown in the unit cell, because 1 m4
            ' equals 10^4 dm4; for example, 0.0025 m4 prints as 25.0000.
            rtf.WriteString((Ictnc * 10000).ToString("#0.0000"))
            rtf.EndCell()
            rtf.DeclareCell(5500, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Inertie court terme non fissurée")
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("xn")
            rtf.EndCell()
            rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("cm")
            rtf.EndCell()
            rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' The depth is multiplied by 100 to go from metres to the cm shown, so 0.123 prints as
            ' 12.3.
            rtf.WriteString((x_Ictnc * 100).ToString("#0.0"))
            rtf.EndCell()
            rtf.DeclareCell(5500, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("axe neutre court terme non fissurée")
            rtf.EndCell()
            rtf.EndRow()
        End If

        ' The long-term uncracked inertia and its neutral axis are written in both layouts.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Iltnc")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("dm4")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((Iltnc * 10000).ToString("#0.0000"))
        rtf.EndCell()
        rtf.DeclareCell(5500, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Inertie long terme non fissurée")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("xn")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((x_Iltnc * 100).ToString("#0.0"))
        rtf.EndCell()
        rtf.DeclareCell(5500, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("axe neutre long terme non fissurée")
        rtf.EndCell()
        rtf.EndRow()

        ' Like the short-term uncracked rows, the short-term cracked rows belong to the normal
        ' layout only.
        If Rdm = False Then
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Ictc")
            rtf.EndCell()
            rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("dm4")
            rtf.EndCell()
            rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString((Ictc * 10000).ToString("#0.0000"))
            rtf.EndCell()
            rtf.DeclareCell(5500, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Inertie court terme fissurée")
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("xn")
            rtf.EndCell()
            rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("cm")
            rtf.EndCell()
            rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString((x_Ictc * 100).ToString("#0.0"))
            rtf.EndCell()
            rtf.DeclareCell(5500, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("axe neutre court terme fissurée")
            rtf.EndCell()
            rtf.EndRow()
        End If

        ' The long-term cracked inertia and its neutral axis are written in both layouts.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Iltc")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("dm4")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((Iltc * 10000).ToString("#0.0000"))
        rtf.EndCell()
        rtf.DeclareCell(5500, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Inertie long terme fissurée")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("xn")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((x_Iltc * 100).ToString("#0.0"))
        rtf.EndCell()
        rtf.DeclareCell(5500, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("axe neutre long terme fissurée")
        rtf.EndCell()
        rtf.EndRow()

        ' Mc is written without scaling, so the caller must already supply it in MN.m.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Mc")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("MN.m")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(Mc.ToString("#0.0000"))
        rtf.EndCell()
        rtf.DeclareCell(5500, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("moment de fissuration")
        rtf.EndCell()
        rtf.EndRow()

        ' The normal layout locates the maximum deflection along the span, while the reduced
        ' layout reports the Navier deflection together with its x and y coordinates.
        If Rdm = False Then
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("x fl")
            rtf.EndCell()
            rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("m")
            rtf.EndCell()
            rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' Subtracting a1 * 100 and dividing by 100 gives a result labelled in metres, measured
            ' from the face of the left support; x_Fl is therefore taken in centimetres and a1 in
            ' metres. With x_Fl = 250 and a1 = 0.20 the row shows (250 - 20) / 100 = 2.30.
            ' PlanCont(i1 - 1) is the same element already held in plan.
            rtf.WriteString(((x_Fl - PlanCont(i1 - 1).a1 * 100) / 100).ToString("#0.00"))
            rtf.EndCell()
            rtf.DeclareCell(5500, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("abscisse de la flèche maximale depuis nu d'appui gauche")
            rtf.EndCell()
            rtf.EndRow()
        Else
            ' This branch reads ELS_QP(Comb).W_fl_min, so Comb must be a valid index into that
            ' collection whenever Rdm is set.
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Fl rdm")
            rtf.EndCell()
            rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("mm")
            rtf.EndCell()
            rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' wfl is scaled by 1000 to millimetres, and the x and y coordinates in the description
            ' are scaled by 100 to centimetres; 0.0123 prints as 12.3.
            rtf.WriteString((plan.ELS_QP(Comb).W_fl_min.wfl * 1000).ToString("#0.0"))
            rtf.EndCell()
            rtf.DeclareCell(5500, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Flèche QP calculée par solution de Navier" & " - x = " & (plan.ELS_QP(Comb).W_fl_min.x * 100).ToString("#0.0") & " cm - y= " & (plan.ELS_QP(Comb).W_fl_min.y * 100).ToString("#0.0") & " cm")
            rtf.EndCell()
            rtf.EndRow()
        End If

        ' Mqp, like Mc, is printed as given in MN.m; the description ties it to the same position
        ' and combination as the deflection.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Mqp")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("MN.m")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(Mqp.ToString("#0.0000"))
        rtf.EndCell()
        rtf.DeclareCell(5500, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Mt quasi-permanent pour les mêmes coordonnées et même combinaison")
        rtf.EndCell()
        rtf.EndRow()

        ' ξ has no unit, so a blank unit cell is written rather than skipping the cell, which
        ' keeps the four-column layout intact.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("ξ")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(" ")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(ξ.ToString("#0.000"))
        rtf.EndCell()
        rtf.DeclareCell(5500, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("coefficient de distribution")
        rtf.EndCell()
        rtf.EndRow()

        ' FlI, FlII and Fl_Tot are multiplied by 1000 for display in mm, so each is expected in
        ' metres.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Fl_I")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("mm")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((FlI * 1000).ToString("#0.0"))
        rtf.EndCell()
        rtf.DeclareCell(5500, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("flèche section non fissurée")
        rtf.EndCell()
        rtf.EndRow()

        ' This row holds the cracked-section deflection, on the same scale as the uncracked row
        ' above.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Fl_II")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("mm")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((FlII * 1000).ToString("#0.0"))
        rtf.EndCell()
        rtf.DeclareCell(5500, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("flèche section fissurée")
        rtf.EndCell()
        rtf.EndRow()

        ' The last row carries the total deflection and, in its description, the pass or fail
        ' verdict against L/250.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Fl totale")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("mm")
        rtf.EndCell()
        rtf.DeclareCell(1000, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((Fl_Tot * 1000).ToString("#0.0"))
        rtf.EndCell()
        ' The comparison is strict, so a total deflection exactly equal to L/250 falls into the NS
        ' branch. L and Fl_Tot must share a unit, here metres. With L = 5, the limit is 0.02,
        ' printed as 20.0 mm: Fl_Tot = 0.015 gives OK, and Fl_Tot = 0.02 gives NS.
        If L / 250 > Fl_Tot Then
            Fl_ = " < L/250" & " (= " & (L / 250 * 1000).ToString("#0.0") & " mm) -> OK."
        Else
            Fl_ = " > L/250" & " (= " & (L / 250 * 1000).ToString("#0.0") & " mm) -> NS."
        End If
        rtf.DeclareCell(5500, RtfColor.Black, RtfAnsiTextWriter.VerticalAlign.Middle, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("flèche totale" & Fl_)
        rtf.EndCell()
        rtf.EndRow()

        plan = Nothing
        ' Closes the group opened at the start of the routine; the writer is left ready for
        ' whatever the caller appends next.
        rtf.WriteEndGroup()

    End Sub


End Module
