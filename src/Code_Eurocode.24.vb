' Writes two four-column RTF tables that report the crack-width check for a reinforced concrete
' section, from values the caller has already computed. Tab_Ouverture_Fissure1 lists the bar
' spacing and the crack-spacing inputs, and it chooses which rows and labels to show from how esp
' compares with espMax and how Srmax1 compares with Srmax2. Tab_Ouverture_Fissure2 lists the
' stress and strain terms and the crack width wk, then compares wk with Lim_Fiss. When the check
' fails, it also appends a warning to General.Aff.msg_Avertiss. Both methods write to the same
' writer passed in by reference, and each one opens and closes its own RTF group, so the caller
' can write them one after the other.
Imports To_Rtf

Partial Module Code_Eurocode

#Region "Vérif Ouverture des Fissures aux ELS"
#Region "Tableaux de détail du calcul à la FissuRation"

    ''' <summary>
    ''' Tableau RTF: Espacement des fissures
    ''' </summary>
    Private Sub Tab_Ouverture_Fissure1(A1 As Double, Aceff As Double, Srmax As Double, k3 As Double, c As Double, esp As Double,
                                       espMax As Double, hmin As Double, x As Double, φeq As Double, ρpeff As Double, Srmax1 As Double,
                                       Srmax2 As Double, ByRef rtf As RtfAnsiTextWriter)

        ' Holds the explanation text for the spacing row, chosen later by comparing esp with
        ' espMax.
        Dim Compar_esp As String
        ' Selects the layout: 1 shows the c, k3 and φeq rows that go with eq. 7.11, and 2 leaves
        ' them out. It defaults to 1, so any esp up to espMax keeps those rows whatever Srmax1 and
        ' Srmax2 are.
        Dim vers As Integer = 1
        ' Only a spacing strictly above espMax can switch the layout. Then vers becomes 2 when
        ' Srmax1 <= Srmax2. For example, esp = 0.30, espMax = 0.25, Srmax1 = 0.20 and Srmax2 =
        ' 0.25 give vers = 2.
        If esp > espMax Then
            If Srmax1 > Srmax2 Then
                vers = 1
            Else
                vers = 2
            End If
        End If

        ' The group opened here is closed by WriteEndGroup at the end of the method, and every
        ' path between them closes each row it begins.
        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12

        ' The table rows below are written at size 9.
        rtf.FontSize = 9

        ' Every row has four cells: symbol, unit, value and explanation. Their widths are 1200,
        ' 600, 1000 and 5500, which sum to 8300, the width of the single merged cell used at the
        ' end of the second table.
        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("esp Max")
        rtf.EndCell()

        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm")
        rtf.EndCell()

        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' Lengths arrive in metres and are shown in centimetres. For example, espMax = 0.25 prints
        ' "25.0".
        rtf.WriteString((espMax * 100).ToString("#0.0"))
        rtf.EndCell()

        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Espacement maximal entre barres suivant 7.3.4(3)")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("esp") 'Tableau de vérif de l'ouverture des fissures
        rtf.EndCell()

        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm ")
        rtf.EndCell()

        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' The actual spacing is printed with three decimals, unlike espMax, so two close values
        ' can still be told apart.
        rtf.WriteString((esp * 100).ToString("#0.000"))
        rtf.EndCell()


        ' Equality counts as the eq. 7.11 case, which agrees with vers staying 1 when esp =
        ' espMax.
        If esp <= espMax Then
            Compar_esp = "esp < esp Max -> utilisation de l'eq. 7.11 pour le calcul de Srmax"
        Else
            Compar_esp = "esp > esp Max -> Application eq. 7.14 ou 7.11 suivant ANF"
        End If

        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(Compar_esp)
        rtf.EndCell()
        rtf.EndRow()


        ' The cover, k3 and φeq rows appear only in the vers = 1 layout.
        If vers = 1 Then
            rtf.BeginRow(70, 70, 70, 70, 70)

            rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("c")
            rtf.EndCell()

            rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("cm")
            rtf.EndCell()

            rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' For example, c = 0.03 m prints "3.0" in the centimetre column.
            rtf.WriteString((c * 100).ToString("#0.0"))
            rtf.EndCell()

            rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' The 0.025 threshold is in metres, the 2.5 cm named in the label. For example, c =
            ' 0.03 takes the first text, while c = 0.025 exactly takes the "k3 = 3,4" text. Both
            ' branches close the cell and the row.
            If c > 0.025 Then
                rtf.WriteString("enrobage φ longitudinal - c>2,5cm -> k3 suivant AN")
                rtf.EndCell()
                rtf.EndRow()
            Else
                rtf.WriteString("enrobage φ longitudinal - c<=2,5cm -> k3 = 3,4")
                rtf.EndCell()
                rtf.EndRow()
            End If


            rtf.BeginRow(70, 70, 70, 70, 70)

            rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("k3")
            rtf.EndCell()

            rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(" ")
            rtf.EndCell()

            rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' k3 is printed as passed in, with two decimals. The c test above only picks the
            ' explanation text and does not change this value.
            rtf.WriteString(k3.ToString("#0.00"))
            rtf.EndCell()

            rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("eq. 7.11")
            rtf.EndCell()
            rtf.EndRow()


            rtf.BeginRow(70, 70, 70, 70, 70)

            rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("φeq")
            rtf.EndCell()

            rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("mm")
            rtf.EndCell()

            rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' The diameter is given in metres and shown in millimetres. For example, 0.012 prints
            ' "12.0".
            rtf.WriteString((φeq * 1000).ToString("#0.0"))
            rtf.EndCell()

            rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("eq. 7.12")
            rtf.EndCell()
            rtf.EndRow()
        End If

        ' The rows from here on are written in both layouts.
        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("As")
        rtf.EndCell()

        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm²")
        rtf.EndCell()

        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' Areas arrive in square metres and are multiplied by 10000 for cm². For example, A1 =
        ' 0.000314 prints "3.14".
        rtf.WriteString((A1 * 10000).ToString("#0.00"))
        rtf.EndCell()

        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("section d'acier tendue")
        rtf.EndCell()
        rtf.EndRow()


        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("x")
        rtf.EndCell()

        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm")
        rtf.EndCell()

        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((x * 100).ToString("#0.0"))
        rtf.EndCell()

        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("hauteur du béton comprimé")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("hcef")
        rtf.EndCell()

        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm")
        rtf.EndCell()

        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' The value passed as hmin is printed under the label "hcef", converted from metres to
        ' centimetres.
        rtf.WriteString((hmin * 100).ToString("#0.0"))
        rtf.EndCell()

        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("hauteur de l'aire de béton autour des aciers - figure 7.1")
        rtf.EndCell()
        rtf.EndRow()


        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Aceff")
        rtf.EndCell()

        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm²")
        rtf.EndCell()

        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((Aceff * 10000).ToString("#0.00"))
        rtf.EndCell()

        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("section effective de béton autour des aciers tendus - figure 7.1")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("ρpeff")
        rtf.EndCell()

        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(" ")
        rtf.EndCell()

        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' ρpeff has no unit, so no scale is applied, and it is rounded to three decimals. For
        ' example, 0.0157 prints "0.016".
        rtf.WriteString(ρpeff.ToString("#0.000"))
        rtf.EndCell()

        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("eq. 7.10")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Srmax")
        rtf.EndCell()

        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("mm")
        rtf.EndCell()
        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' Srmax is shown in millimetres whichever equation produced it. For example, 0.2534 prints
        ' "253.40".
        rtf.WriteString((Srmax * 1000).ToString("#0.00"))
        rtf.EndCell()
        ' The label choice uses the same esp/espMax and Srmax1/Srmax2 tests as vers, so the row
        ' text matches the rows shown above. The ElseIf covers every case the If does not, so one
        ' of the branches always closes this row.
        If esp <= espMax Then
            rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Espacement maximal des fissures - eq. 7.11")
            rtf.EndCell()
            rtf.EndRow()
        ElseIf esp > espMax Then

            ' In this branch, the eq. 7.14 value Srmax2 is written into the label in millimetres
            ' next to the Srmax value.
            If Srmax1 > Srmax2 Then 'Eq. 7.11 > Eq. 7.14
                rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("Esp. maximal des fissures - eq. 7.11 > eq. 7.14 (=" & (Srmax2 * 1000).ToString("#0.00"))
                rtf.EndCell()
                rtf.EndRow()
            Else 'Eq. 7.11 < Eq. 7.14

                rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("Espacement maximal des fissures - eq. 7.14")
                rtf.EndCell()
                rtf.EndRow()
            End If
        End If
        ' Closes the group opened at the start of the method.
        rtf.WriteEndGroup()
    End Sub


    ''' <summary>
    '''  Tableau Maitrise de la fissuration et Comparaison avec la limite
    ''' </summary>
    Private Sub Tab_Ouverture_Fissure2(ByVal kt As Double, ByVal MS As Double, ByVal wk As Double, ByVal σs As Double, ByVal εsm_cm As Double, αe As Double, Lim_Fiss As Double, ByRef rtf As RtfAnsiTextWriter)
        ' This second table has its own group, so its font size and rows are written apart from
        ' the first table.
        rtf.WriteStartGroup()


        rtf.NewParagraph()
        rtf.FontSize = 12

        rtf.FontSize = 9

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Ms")
        rtf.EndCell()

        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("MN.m ")
        rtf.EndCell()

        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' MS is printed without any scaling, with four decimals, under the MN.m unit.
        rtf.WriteString(MS.ToString("#0.0000"))
        rtf.EndCell()

        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Moment maxi sous combinaison quasi-permanente")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("σs")
        rtf.EndCell()

        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("MPa")
        rtf.EndCell()

        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' σs is printed as passed in, in MPa with one decimal. The same value feeds the computed
        ' row below.
        rtf.WriteString(σs.ToString("#0.0"))
        rtf.EndCell()

        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("contrainte de traction sur l'acier")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kt")
        rtf.EndCell()

        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(" ")
        rtf.EndCell()

        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(kt.ToString("#0.0"))
        rtf.EndCell()

        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("eq. 7.9 - charge de longue durée")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("αe")
        rtf.EndCell()

        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(" ")
        rtf.EndCell()

        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(αe.ToString("#0.00"))
        rtf.EndCell()

        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("eq. 7.9 - Rapport Es/Ecm")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("0.6 x σs/Es")
        rtf.EndCell()

        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("  ‰")
        rtf.EndCell()

        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' This value is computed here rather than passed in. It is 0.6·σs divided by aci.Es, then
        ' multiplied by 1000 for display in ‰. For example, σs = 250 with aci.Es holding 200000
        ' gives 0.75, which prints "0.750".
        rtf.WriteString((0.6 * σs / aci.Es * 1000).ToString("#0.000"))
        rtf.EndCell()

        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("2nd membre de l'eq. 7.9 - A multiplier par 1000")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("εsm_cm")
        rtf.EndCell()

        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("  ‰")
        rtf.EndCell()

        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' εsm_cm is passed in as a plain ratio and shown in ‰. For example, 0.00085 prints
        ' "0.850".
        rtf.WriteString((εsm_cm * 1000).ToString("#0.000"))
        rtf.EndCell()

        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("eq. 7.9 - A multiplier par 1000")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("wk")
        rtf.EndCell()

        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("mm ")
        rtf.EndCell()

        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' wk is in metres and is shown in millimetres with three decimals. For example, 0.00028
        ' prints "0.280".
        rtf.WriteString((wk * 1000).ToString("#0.000"))
        rtf.EndCell()

        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Ouverture conventionnelle des fissures - eq. 7.9")
        rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)

        rtf.DeclareCell(1200, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("wmax")
        rtf.EndCell()

        rtf.DeclareCell(600, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("mm")
        rtf.EndCell()

        rtf.DeclareCell(1000, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' The format string ends in a space, so the printed limit carries a trailing blank. For
        ' example, 0.0003 prints "0.3 ".
        rtf.WriteString((Lim_Fiss * 1000).ToString("#0.0 "))
        rtf.EndCell()

        rtf.DeclareCell(5500, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Limite d'ouverture de fissure")
        rtf.EndCell()
        rtf.EndRow()

        ' The verdict row uses one cell of width 8300, which spans the full width of the
        ' four-column rows above it.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(8300, -16777216, RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
        rtf.BeginCell(True)

        ' The comparison is strict, so a wk exactly equal to Lim_Fiss goes to the failing branch.
        ' For example, wk = Lim_Fiss = 0.0003 is reported as not satisfactory.
        If wk < Lim_Fiss Then
            rtf.WriteString("wk < wmax -> maitrise fissuration OK.")
            rtf.EndCell()
            rtf.EndRow()
        Else
            rtf.WriteString("wk > wmax -> maitrise fissuration non satisfaisante.")
            rtf.EndCell()
            rtf.EndRow()
            ' Only the failing case adds a message to the shared warning list, and it does so
            ' after the verdict row has been written, so the table is complete either way.
            General.Aff.msg_Avertiss.Add("Maitrise de la fissuration: wk > wmax -> maitrise fissuration non satisfaisante. ")
        End If
        ' Closes the group opened at the start of this method.
        rtf.WriteEndGroup()
    End Sub
#End Region

#End Region

End Module
