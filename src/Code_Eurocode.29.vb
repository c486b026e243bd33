Imports System.Math

Partial Module Code_Eurocode
    ' Layout of the deflection table: cell widths and margins in twips, frame colour (black).
    Private NotInheritable Class Text
        ''' <summary>
        ''' Every BeginRow call in the method multiplies this value by 1.4, so each of the five row
        ''' arguments is 70. Changing this constant changes every row of both parts of the table at
        ''' once.
        ''' </summary>
        Public Const TabCellMargin As Double = 50
        ''' <summary>
        ''' Every cell width is a multiple of this value. A title row declares one cell of 7 × 1100
        ''' = 7700, while a data row declares 1 + 1 + 1 + 5 units, 8800 in total.
        ''' </summary>
        Public Const CellLength As Double = 1100
        ''' <summary>
        ''' After CInt, this value is passed as the last four arguments of every DeclareCell call,
        ''' so each cell gets 10 on all four of those arguments.
        ''' </summary>
        Public Const CellMargin As Double = 10
    End Class
    ''' <summary>
    ''' The method only ever reads element 0, and every DeclareCell call receives it, so all cell
    ''' frames share one colour. The array must keep at least one element, or each DeclareCell call
    ''' would throw IndexOutOfRangeException.
    ''' </summary>
    Private ReadOnly Cadre_Sect_color() As Integer = {&HFF000000}

    ''' <summary>
    ''' Writes the deflection table for span i1 into rtf. Only the pass/fail labels are decided
    ''' here; every other value arrives from the caller and is just scaled for display. The display
    ''' factors imply these units: loads in MN/m², moments in MN.m, inertias in m4, and span and
    ''' deflections in metres. The table has two parts: the quasi-permanent deflection checked
    ''' against L/250, then the active deflection checked against a span-dependent limit.
    ''' </summary>
    Private Sub Tab_Fleche_Predal(ByVal i1 As Integer, ByVal G12v As Double, ByVal Gap As Double, ByVal QΨ2 As Double, ByVal ξi As Double, ByVal Iuc As Double, ByVal Ifc As Double, ByVal δe As Double,
                                ByVal δw As Double, ByVal α As Double, ByVal a As Double, ByVal fi As Double, ByVal fii As Double, ByVal fqp As Double, ByVal L As Double, ByVal Qdominant As Double,
                                ByVal Gq As Double, ByVal ft As Double, ByVal ξia As Double, ByVal f1 As Double, ByVal f2 As Double, ByVal Ψ As Double, ByVal fs As Double, ByVal fa As Double,
                                ByVal Mcr As Double, ByRef rtf As To_Rtf.RtfAnsiTextWriter)

        ' label is set by the quasi-permanent check and then overwritten by the active-deflection
        ' check. Each value is written out before it is replaced.
        Dim label As String

        ' Keep every row between this call and WriteEndGroup so the group opened here is closed by
        ' the same method.
        rtf.WriteStartGroup()
        ' The table starts on a fresh paragraph inside the group just opened. The method only
        ' calls members of rtf and never assigns it, so passing it ByRef does not change which
        ' writer the caller holds.
        rtf.NewParagraph()
        rtf.FontSize = 12
        ' The size is 9 when the first row begins, so every cell of both parts is written at that
        ' size. Nothing is written between the two assignments, so the 12 set just before is
        ' replaced before any cell text.
        rtf.FontSize = 9

        ' travée n°

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        ' CellLength is a Double, so the product 7700.0 goes through CInt to give an integer
        ' width. This single cell spans the whole title row.
        rtf.DeclareCell(CInt(7 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' i1 is zero-based, so spans are numbered from 1 in the report. The "#" format would print
        ' nothing for zero, which cannot occur while i1 is not negative.
        rtf.WriteString("Travée n°" & (i1 + 1).ToString("#"))
        ' Each BeginCell in the method is followed by its own EndCell before the next DeclareCell
        ' or EndRow, and every row below keeps the same pattern.
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(7 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' The two literals are joined into one string and written with a single call. The section
        ' reference is fixed and depends on neither i1 nor any other argument.
        rtf.WriteString("Vérification de la flèche sous combinaison Quasi-Permanente avec limite L/250 suivant §" & "3.5.3 du CPT")
        rtf.EndCell()
        rtf.EndRow()

        ' Each data row has four cells: symbol, unit, value and description. Rows for
        ' dimensionless values write a single space in the unit cell.
        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        ' Data rows declare each cell just before writing it, so the widths run symbol 1100, unit
        ' 1100, value 1100, description 5500. Adding a column means adding DeclareCell, BeginCell,
        ' WriteString and EndCell in that order.
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)

        ' The first data row shows G12v. The symbol text is a fixed literal and is not derived
        ' from the value.
        rtf.WriteString("G1+G2+Gv")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' This fixed unit text must stay in step with the factor 100000 applied to the value in
        ' the next cell.
        rtf.WriteString("daN/m²")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' The factor 100000 converts MN/m² to daN/m², since 1 MN = 100 000 daN; 0.0035 is shown as
        ' "350.0 ". The format adds a trailing space and, with no culture given, uses the current
        ' culture's group and decimal separators. The same applies to Gap and QΨ2 below.
        rtf.WriteString((G12v * 100000).ToString("#,##0.0 "))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' The description texts are fixed report strings. Only their position ties each one to its
        ' value, so moving a row means moving all four of its cells together.
        rtf.WriteString("PP predalle+ PP dalle/predalle + CP avant mise en oeuvre")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)

        rtf.WriteString("Gap")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("daN/m²")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' Gap goes through the same factor as G12v, so an input of 0.0015 MN/m² is shown as "150.0
        ' ".
        rtf.WriteString((Gap * 100000).ToString("#,##0.0 "))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("Ga + Gp = CP après mise en oeuvre")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("Σ Q.Ψ2")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("daN/m²")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' With the same scaling, QΨ2 = 0.00075 gives "75.0 ". A value of 0.012 or more reaches 1
        ' 200 daN/m² and shows a group separator, such as "1,200.0 " under an English culture.
        rtf.WriteString((QΨ2 * 100000).ToString("#,##0.0 "))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("Somme charges d'exploitation sous ELS QP")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("Mcr")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' The kN.m label is tied to the factor 1000 on the value two cells later, so the two must
        ' change together if the caller's unit for Mcr changes.
        rtf.WriteString("kN.m")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        ' Mcr is shown with two decimals, one more than the loads above.
        rtf.BeginCell(True)
        ' Mcr is in MN.m, and the factor 1000 shows it in kN.m; 0.0125 is shown as "12.50 ".
        rtf.WriteString((Mcr * 1000).ToString("#,##0.00 "))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("Moment de fissuration")
        rtf.EndCell()
        rtf.EndRow()


        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("ξi")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString(" ")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' The "#0.00 " format always keeps one digit before the decimal point and rounds to two
        ' places, so ξi = 0.456 is shown as "0.46 " with a trailing space.
        rtf.WriteString(ξi.ToString("#0.00 "))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("coef. répartition ")
        rtf.EndCell()
        rtf.EndRow()


        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("Iuc")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' The dm4 label matches the factor 10000 on the value, so a change of unit needs both
        ' changed together.
        rtf.WriteString("dm4")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' 1 m4 = 10 000 dm4, so 0.00015 m4 is shown as 1.5000 dm4. Ifc below uses the same
        ' scaling.
        rtf.WriteString((Iuc * 10000).ToString("#,##0.0000"))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("Moment d'inertie en section non fissurée homogénéisée")
        rtf.EndCell()
        rtf.EndRow()


        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("Ifc")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("dm4")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' Ifc uses the same factor as Iuc, so the two inertias appear in the same unit: 0.00008 m4
        ' is shown as 0.8000 dm4.
        rtf.WriteString((Ifc * 10000).ToString("#,##0.0000"))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("Moment d'inertie en section fissurée homogénéisée réduite")
        rtf.EndCell()
        rtf.EndRow()

        ' The four continuity rows (δe, δw, α, a) are written only in the Else branch. They are
        ' left out when the floor has a single span, when this is the first span and
        ' PlanCont(0).LappG is below 0.05, or when this is the last span and PlanCont(i1).LappD is
        ' below 0.05. Or and And do not short-circuit in Visual Basic, so PlanCont(0) and
        ' PlanCont(i1) are both read on every call. PlanCont must therefore hold at least one
        ' entry, and i1 must lie between 0 and Count - 1, even for a single-span floor.
        If (General.PlanCont.Count = 1 Or
            (i1 = 0 And General.PlanCont(0).LappG < 0.05) Or
            (i1 = General.PlanCont.Count - 1 And General.PlanCont(i1).LappD < 0.05)) Then
        Else
            ' With three spans (Count = 3), the middle span i1 = 1 always gets these rows, because
            ' neither end test can hold for it. The first span gets them only when
            ' PlanCont(0).LappG is 0.05 or more.
            rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
            rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
            rtf.BeginCell(True)
            ' The symbol texts of the four continuity rows, and of Ψ below, start with a space,
            ' unlike the other symbol cells.
            rtf.WriteString(" δe")
            rtf.EndCell()
            rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
            rtf.BeginCell(True)
            rtf.WriteString(" ")
            rtf.EndCell()
            rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
            rtf.BeginCell(True)
            ' The format " #0.000" puts a literal space before the number, so δe = 0.75 is shown
            ' as " 0.750". δw, α and a below use the same format.
            rtf.WriteString(δe.ToString(" #0.000"))
            rtf.EndCell()
            rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
            rtf.BeginCell(True)
            rtf.WriteString("Rapport Me/M0")
            rtf.EndCell()
            rtf.EndRow()

            ' Each continuity row repeats the four-cell layout used outside the If, so the column
            ' widths stay the same whether or not these rows are written.
            rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
            rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
            rtf.BeginCell(True)
            rtf.WriteString(" δw")
            rtf.EndCell()
            rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
            rtf.BeginCell(True)
            rtf.WriteString(" ")
            rtf.EndCell()
            rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
            rtf.BeginCell(True)
            rtf.WriteString(δw.ToString(" #0.000"))
            rtf.EndCell()
            rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
            rtf.BeginCell(True)
            rtf.WriteString("Rapport Mw/M0")
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
            rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
            rtf.BeginCell(True)
            rtf.WriteString(" α")
            rtf.EndCell()
            rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
            rtf.BeginCell(True)
            rtf.WriteString(" ")
            rtf.EndCell()
            rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
            rtf.BeginCell(True)
            ' α is a ratio and is printed with no unit, to three decimals, so 0.4 is shown as "
            ' 0.400".
            rtf.WriteString(α.ToString(" #0.000"))
            rtf.EndCell()
            rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
            rtf.BeginCell(True)
            rtf.WriteString("Chge Exploit./ Chge totale")
            rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
            rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
            rtf.BeginCell(True)
            rtf.WriteString(" a")
            rtf.EndCell()
            rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
            rtf.BeginCell(True)
            rtf.WriteString(" ")
            rtf.EndCell()
            rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
            rtf.BeginCell(True)
            ' a is shown the same way. None of the four continuity values is used by the two
            ' checks in this method; they are only printed.
            rtf.WriteString(a.ToString(" #0.000"))
            rtf.EndCell()
            rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
            rtf.BeginCell(True)
            rtf.WriteString("Prise en compte de la continuité")
            rtf.EndCell()
            rtf.EndRow()
        End If

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' From here on, rows are written for every span, whatever the continuity test above
        ' decided.
        rtf.WriteString("Fl charge")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("mm")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' Deflections are in metres, and the factor 1000 gives millimetres to one decimal; 0.0123
        ' is shown as 12.3. Every "mm" row below uses the same scaling.
        rtf.WriteString((fi * 1000).ToString("#0.0"))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("flèche sous charge")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("Fl retrait")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("mm")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' fii uses the same metre-to-millimetre factor, so 0.0042 m is shown as 4.2.
        rtf.WriteString((fii * 1000).ToString("#0.0"))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("flèche due au retrait")
        rtf.EndCell()
        rtf.EndRow()

        ' The Fqp row is laid out differently from the other mm rows: the If that builds label
        ' sits between its value cell and its description cell.
        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("Fqp")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("mm")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' The value shown here is the same fqp that is tested against L/250 just below, before
        ' this row's description cell is declared.
        rtf.WriteString((fqp * 1000).ToString("#0.0"))
        rtf.EndCell()
        ' L and fqp are both in metres. The test is strict, so fqp exactly equal to L/250 is
        ' reported NS. For example, L = 6 m gives a limit of 0.024 m, shown as 24.0 mm; fqp =
        ' 0.0235 m passes.
        If L / 250 > fqp Then
            ' With L = 6 and fqp = 0.0235 this branch gives " < L/250 (= 24.0 mm) -> OK.". The
            ' limit is rounded to one decimal only for display; the test itself uses the unrounded
            ' L / 250.
            label = " < L/250 (= " & (L / 250 * 1000).ToString("#0.0") & " mm) -> OK."
        Else
            ' This branch also takes equality and any NaN input, because a comparison with NaN is
            ' False. L = 0 gives a limit of 0, so even fqp = 0 lands here and prints "(= 0.0 mm)
            ' -> NS.".
            label = " > L/250 (= " & (L / 250 * 1000).ToString("#0.0") & " mm) -> NS."
        End If
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' Both branches above set label, so it is assigned before this concatenation. The
        ' description is two fixed literals followed by the verdict.
        rtf.WriteString("flèche totale sous ELS " & "Quasi-Permanent" & label)
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        ' The second part of the table: the limit for the active deflection fa is chosen below
        ' from the span length and PlanCont(0).Prefa_fragile.
        rtf.DeclareCell(CInt(7 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' This heading text is fixed and is the same whichever of the four limits the Select Case
        ' below applies.
        rtf.WriteString("Vérification de la flèche active avec limite L/500 ou plus suivant §" & "3.5.3 du CPT")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("Gq")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("daN/m²")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' Gq and Qdominant use "#0.0" with no group separator, unlike the loads in the first part,
        ' so values of 1 000 daN/m² or more print without a thousands separator.
        rtf.WriteString((Gq * 100000).ToString("#0.0"))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("Part permanente des charges d'exploitation")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("Q")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("daN/m²")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' Qdominant uses the same 100000 factor and "#0.0" format as Gq, so 0.0025 MN/m² is shown
        ' as 250.0.
        rtf.WriteString((Qdominant * 100000).ToString("#0.0"))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("Charge d'exploitation dominante")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("ft")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("mm")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' ft is scaled like the other deflections. This method only prints it and compares it with
        ' no limit.
        rtf.WriteString((ft * 1000).ToString("#0.0"))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("flèche totale")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("ξ")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString(" ")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' This row is labelled ξ but shows ξia, to three decimals, whereas ξi in the first part
        ' shows two.
        rtf.WriteString(ξia.ToString("#0.000 "))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("coef. répartition ")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("f1")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("mm")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' f1 = 0.0087 m is shown as 8.7. Like f2 and fs below, it is only displayed; of these
        ' deflections, only fa is tested in this part.
        rtf.WriteString((f1 * 1000).ToString("#0.0"))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("flèche si éléments fragile posés immédiatement après désétaiement")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("f2")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("mm")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' f2 uses the same factor and format as f1.
        rtf.WriteString((f2 * 1000).ToString("#0.0"))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("flèche si éléments fragile posés longtemps après désétaiement")
        rtf.EndCell()
        rtf.EndRow()

        ' The t row is the only data row whose value comes from General rather than from a
        ' parameter.
        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("t")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' The value in this row is not scaled, so it appears as stored in Prefa_t, apart from the
        ' rounding done by the format.
        rtf.WriteString("jours")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' t is taken from the first PlanCont entry for every span and is rounded to whole days by
        ' "#0".
        rtf.WriteString(General.PlanCont(0).Prefa_t.ToString("#0"))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("temps après désétaiement")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString(" Ψ")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString(" ")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' Ψ uses "#0.000 " with a trailing space, so 0.3 is shown as "0.300 ".
        rtf.WriteString(Ψ.ToString("#0.000 "))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("coef. répartition ")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("fs")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("mm")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' fs is printed in millimetres but is not tested itself; the verdict below depends on fa
        ' alone.
        rtf.WriteString((fs * 1000).ToString("#0.0"))
        rtf.EndCell()
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("flèche avant pose éléments fragile")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin, 1.4 * Text.TabCellMargin)
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("fa")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        rtf.WriteString("mm")
        rtf.EndCell()
        rtf.DeclareCell(CInt(1 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' This fa is the value compared with the limit chosen below. The comparison uses full
        ' precision, so a value shown as 21.4 against a limit shown as 21.4 can still be OK or NS,
        ' depending on digits that are not displayed.
        rtf.WriteString((fa * 1000).ToString("#0.0"))
        rtf.EndCell()
        ' Prefa_fragile comes from PlanCont(0), not PlanCont(i1), as does Prefa_t above, so every
        ' span of the floor gets the same fragile-finish rule and the same time. Selecting on a
        ' Boolean covers both values, so label is always reassigned before it is written below.
        ' Every comparison here is strict: a deflection exactly equal to the limit is reported NS.
        Select Case General.PlanCont(0).Prefa_fragile
            ' The test L > 7 is strict, so a span of exactly 7 m takes the L/350 branch. Both
            ' formulas give 20.0 mm there.
            Case False
                ' For non-fragile finishes the two branches meet at L = 7 m: 7/350 = 0.020 m and
                ' 7/700 + 0.01 = 0.020 m, so the limit has no jump there. Above 7 m the limit
                ' grows at half the slope of L/350. Changing the 7 m threshold or one constant
                ' alone breaks this continuity.
                If L > 7 Then
                    ' The constants are in metres, like fa and L, so 0.01 is 10 mm. For example, L
                    ' = 8 m gives 8/700 + 0.01 = 0.02143 m, shown as 21.4 mm.
                    If L / 700 + 0.01 > fa Then
                        ' With L = 8 and fa = 0.021 m this branch writes " < L / 700 + 0.01 (=
                        ' 21.4 mm) -> OK.". The parentheses make the whole limit, not just 0.01,
                        ' get multiplied by 1000 for display.
                        label = " < L / 700 + 0.01 (= " & ((L / 700 + 0.01) * 1000).ToString("#0.0") & " mm) -> OK."
                    Else
                        ' This branch is taken when fa is at least the limit, or when either L or
                        ' fa is NaN.
                        label = " > L / 700 + 0.01 (= " & ((L / 700 + 0.01) * 1000).ToString("#0.0") & " mm) -> NS."
                    End If
                Else
                    ' For example, L = 6 m gives 6/350 = 0.01714 m, shown as 17.1 mm.
                    If L / 350 > fa Then
                        ' With L = 6 and fa = 0.015 m, 0.01714 > 0.015, so the label reads " <
                        ' L/350 (= 17.1 mm) -> OK.".
                        label = " < L/350 (= " & (L / 350 * 1000).ToString("#0.0") & " mm) -> OK."
                    Else
                        ' For the same 6 m span, fa = 0.018 m exceeds 0.01714 and lands here,
                        ' ending in "-> NS.".
                        label = " > L/350 (= " & (L / 350 * 1000).ToString("#0.0") & " mm) -> NS."
                    End If
                End If
            ' Fragile finishes get tighter limits than the False case for the same span: at L = 6,
            ' L/500 gives 12.0 mm, against 17.1 mm for L/350.
            Case True
                ' The fragile-finish limits also meet at L = 7 m: 7/500 = 0.014 m and 7/1000 +
                ' 0.007 = 0.014 m. For example, L = 9 m gives 0.009 + 0.007 = 0.016 m, shown as
                ' 16.0 mm.
                If L > 7 Then
                    ' With L = 9, fa = 0.015 m passes, because 0.016 > 0.015.
                    If L / 1000 + 0.007 > fa Then
                        label = " < L / 1000 + 0.007 (= " & ((L / 1000 + 0.007) * 1000).ToString("#0.0") & " mm) -> OK."
                    Else
                        ' This branch is reached on equality, for example fa = 0.016 m at L = 9,
                        ' or when fa is NaN.
                        label = " > L / 1000 + 0.007 (= " & ((L / 1000 + 0.007) * 1000).ToString("#0.0") & " mm) -> NS."
                    End If
                Else
                    ' For example, L = 5 m gives 5/500 = 0.010 m, shown as 10.0 mm.
                    If L / 500 > fa Then
                        ' With L = 5, fa = 0.009 m passes against 0.010 m, while fa = 0.010 m
                        ' exactly goes to the NS branch.
                        label = " < L/500 (= " & (L / 500 * 1000).ToString("#0.0") & " mm) -> OK."
                    Else
                        label = " > L/500 (= " & (L / 500 * 1000).ToString("#0.0") & " mm) -> NS."
                    End If
                End If
        End Select
        ' The description cell is declared only after the Select Case, so label already holds the
        ' result of the active-deflection check.
        rtf.DeclareCell(CInt(5 * Text.CellLength), Cadre_Sect_color(0), 0, CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin), CInt(Text.CellMargin))
        rtf.BeginCell(True)
        ' For L = 6, fa = 0.015 m and a non-fragile finish, the cell reads "flèche active < L/350
        ' (= 17.1 mm) -> OK.".
        rtf.WriteString("flèche active" & label)
        rtf.EndCell()
        ' This is the last row of the table; the active-deflection verdict ends it.
        rtf.EndRow()

        ' There is no Try/Finally, so if a PlanCont access above throws, the group opened at the
        ' start, and any row begun before the failure, are left open on rtf.
        rtf.WriteEndGroup()
    End Sub

End Module
