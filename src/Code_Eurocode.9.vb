' Computes the concrete creep coefficient φ(t,t0) with the annex B equations named in the
' comments, returns it through φinf, and writes a table of the intermediate values to the supplied
' RTF writer. Inputs come from the parameters and from shared state: the first element of PlanCont
' for the section dimensions, bet for the concrete class and mean strength, and Aff for the
' service duration and the warning list. All of the calculation runs first and fills local
' variables. The table rows that follow only read those values. Everything written goes inside one
' RTF group that is opened at the start and closed at the end.
Imports To_Rtf

Partial Module Code_Eurocode


    ''' <summary>
    ''' t0p is the loading age in days and RHp is the relative humidity in percent. tinfp is not a
    ''' duration: it is a selector from 0 to 3 that picks a service life below. The coefficient is
    ''' returned in φinf, and the report rows are appended to rtf.
    ''' </summary>
    Public Sub Calcul_Coef_Fluage(ByVal t0p As Integer, ByVal RHp As Integer, ByVal tinfp As Integer, ByRef φinf As Double, ByRef rtf As To_Rtf.RtfAnsiTextWriter)
        ' This group is closed by WriteEndGroup at the end of the method, so every paragraph and
        ' table row written here sits inside it; any early exit added between the two would leave
        ' the group open.
        rtf.WriteStartGroup()
        rtf.FontSize = 12 : rtf.FontSize = 9
        rtf.NewParagraph() : rtf.WriteString("Détail du calcul du coefficient n:")
        rtf.NewLine()
        Dim φo, βH, βc, α1, h0, tinf, t0ajust, φRH, βfcm As Double
        Dim msg As String

        With PlanCont(0)
            ' This is 2·Ac/u with Ac = Ly·H and perimeter u = 2·Ly, so it reduces to H. For
            ' example, H = 0.2 m gives 0.2, which becomes 200 mm on the next line. If Ly is 0, the
            ' division is 0/0 and gives NaN, which then spreads through every later value.
            h0 = 2 * (.Ly * .H) / (2 * .Ly)
        End With
        ' This conversion must come before the φRH and βH expressions, because their constants
        ' expect h0 in millimetres.
        h0 *= 1000 'conv m --> mm
        'début de l'analyse
        Select Case bet.Classe
            ' If bet.Classe matches none of the three cases, α1 keeps its default of 0, which
            ' leaves the loading age unadjusted.
            Case Section_Acier.BétonClass.CLASSE_R
                α1 = 1
            Case Section_Acier.BétonClass.CLASSE_N
                α1 = 0
            Case Section_Acier.BétonClass.CLASSE_S
                α1 = -1
        End Select
        ' With α1 = 0 the age is unchanged. With α1 = 1 (class R) and t0p = 28, 28^1.2 ≈ 54.5, so the result
        ' is 28 × (9/56.5 + 1) ≈ 32.5 days.
        t0ajust = t0p * (9 / (2 + t0p ^ 1.2) + 1) ^ α1 'ajustement en fonction du type de ciment
        ' Ages are floored at half a day, so a t0p of 0 becomes 0.5 and the power t0ajust ^ 0.2
        ' below works on a positive base.
        If t0ajust < 0.5 Then t0ajust = 0.5
        'calcul de la fonction du coefficient d'influence de la resistance = eq B4
        βfcm = 16.8 / bet.fcm ^ 0.5 * (1 / (0.1 + t0ajust ^ 0.2))
        ' An fcm of exactly 35 takes the Else branch. At 35 the (35/fcm) factors all equal 1, so
        ' both branches give the same result and there is no jump at the boundary.
        Select Case bet.fcm
            Case Is > 35
                φRH = (1 + (1 - RHp / 100) / (0.1 * h0 ^ (1 / 3)) * (35 / bet.fcm) ^ 0.7) * (35 / bet.fcm) ^ 0.2
                βH = 1.5 * (1 + (0.012 * RHp) ^ 18) * h0 + 250 * (35 / bet.fcm) ^ 0.5 'eq B8b
                ' The 1500 cap is scaled by the same (35/fcm)^0.5 factor as the constant term. For
                ' example, fcm = 45 gives a factor of 0.882 and a cap of about 1323.
                If βH > 1500 * (35 / bet.fcm) ^ 0.5 Then βH = 1500 * (35 / bet.fcm) ^ 0.5 'eq B8b
            Case Else
                φRH = 1 + (1 - RHp / 100) / (0.1 * h0 ^ (1 / 3))
                βH = 1.5 * (1 + (0.012 * RHp) ^ 18) * h0 + 250 'eq B8a
                ' Example with RHp = 50 and h0 = 200: 0.6^18 ≈ 0.0001, so βH ≈ 1.5 × 200 + 250 =
                ' 550, which is below the cap. In the same case φRH = 1 + 0.5/(0.1 × 5.85) ≈
                ' 1.855.
                If βH > 1500 Then βH = 1500 'eq B8a
        End Select
        'calcul du coefficient d'influence de l'age = eq B2
        φo = φRH * βfcm
        'calcul de la fonction du coefficient d'influence de l'age du béton à t= tinf = eq B7
        msg = "Calcul du coefficient d'équivalence n: la durée d'exploitation de la structure est inférieure à la durée du chargement. Modifiez la durée de chargement."
        ' Selector values map to service lives of 10, 25, 50 and 100 years, expressed in days at
        ' 365 days per year.
        Select Case tinfp
            Case 0
                ' Worked example for the steps after this Select: tinf = 3650, t0ajust = 28 and βH
                ' = 550 give βc = (3622/4172)^0.3 ≈ 0.958. With φo ≈ 1.855 × 1.50 ≈ 2.78, this
                ' yields φinf ≈ 2.66.
                tinf = 10 * 365
            Case 1
                tinf = 25 * 365
                ' The check compares the selector value tinfp itself with Aff.Duree. Case 0 has no
                ' such check, so selecting 10 years never adds the warning.
                If tinfp > Aff.Duree Then Aff.msg_Avertiss.Add(msg)
            Case 2
                tinf = 50 * 365
                If tinfp > Aff.Duree Then Aff.msg_Avertiss.Add(msg)
            Case 3
                tinf = 100 * 365
                If tinfp > Aff.Duree Then Aff.msg_Avertiss.Add(msg)
        End Select
        βc = ((tinf - t0ajust) / (βH + tinf - t0ajust)) ^ 0.3
        'calcul du coefficient de fluage eq B1
        φinf = φo * βc
        'présentation
        rtf.BeginRow(70, 70, 70, 70, 70)
        ' This is the header row. Each row follows the same sequence: BeginRow, four
        ' DeclareCell/BeginCell/WriteString/EndCell groups for the variable, unit, value and
        ' observation columns, then EndRow.
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Variables") : rtf.EndCell()
        rtf.DeclareCell(700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Unité") : rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Valeur") : rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Observations") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("h0") : rtf.EndCell()
        rtf.DeclareCell(700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("mm") : rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(h0.ToString("#0.0")) : rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("rayon moyen eq. B.6") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("α") : rtf.EndCell()
        rtf.DeclareCell(700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(" ") : rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(α1.ToString("#0.0")) : rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("facteur correctif type ciment eq. B.9") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("t0") : rtf.EndCell()
        rtf.DeclareCell(700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("jours") : rtf.EndCell()
        ' This row shows the raw loading age as passed in. The next row shows the cement-adjusted
        ' age, also rounded to whole days, so for class N cement the two values are equal.
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(t0p.ToString("#,##0")) : rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Age du béton au moment du chargement") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        ' The same "t0" label is reused here; only the observation text tells the adjusted age
        ' apart from the raw one.
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("t0") : rtf.EndCell()
        rtf.DeclareCell(700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("jours") : rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(t0ajust.ToString("#,##0")) : rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Age du béton corrigé par le type de ciment Eq. B.9") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("fcm ") : rtf.EndCell()
        rtf.DeclareCell(700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Mpa") : rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(bet.fcm.ToString("#0.00")) : rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("résistance moyenne du béton à 28 jours") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("ϕRH ") : rtf.EndCell()
        rtf.DeclareCell(700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(" ") : rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(φRH.ToString(" #0.000")) : rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Eq B3") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("β(fcm)") : rtf.EndCell()
        rtf.DeclareCell(700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(" ") : rtf.EndCell()
        ' Only the strength factor 16.8/√fcm is recomputed and shown here. Multiplied by the β(t0)
        ' value in the next row, it gives the βfcm used in the calculation, which is not printed
        ' on its own.
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString((16.8 / Math.Pow(bet.fcm, 0.5)).ToString(" #0.000")) : rtf.EndCell()
        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Eq B4") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("β(t0)") : rtf.EndCell()
        rtf.DeclareCell(700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(" ") : rtf.EndCell()
        ' β(t0) is recomputed from the floored t0ajust, so it matches the factor actually used
        ' inside βfcm.
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString((1 / (0.1 + t0ajust ^ 0.2)).ToString(" #0.000")) : rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Eq B5") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("βH") : rtf.EndCell()
        rtf.DeclareCell(700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(" ") : rtf.EndCell()
        ' The value shown is βH after the 1500 cap, or the scaled cap when fcm > 35, has been
        ' applied.
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(βH.ToString(" #0.0")) : rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Eq B8a-b") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("βc(t,t0)") : rtf.EndCell()
        rtf.DeclareCell(700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(" ") : rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(βc.ToString(" #0.000")) : rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Eq B7") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("ϕ0 ") : rtf.EndCell()
        rtf.DeclareCell(700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(" ") : rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(φo.ToString(" #0.000")) : rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Eq B2") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("ϕ(t,t0) ") : rtf.EndCell()
        rtf.DeclareCell(700, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(" ") : rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(Aff.φinf.ToString(" #0.000")) : rtf.EndCell()
        rtf.DeclareCell(6000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Eq B1 coef fluage à l'age de chargement t") : rtf.EndCell()
        rtf.EndRow()
        ' This closes the group opened at the start of the method, after the last table row has
        ' been written.
        rtf.WriteEndGroup()
    End Sub

End Module
