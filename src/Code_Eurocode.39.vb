' Writes two French-language parts of a reinforced-concrete slab calculation report into a
' caller-supplied RtfAnsiTextWriter. The first part is a four-column table with the bending moment
' and the required and optimised steel areas at one location. The second part is a text listing of
' the reinforcement actually retained for one element of PlanCont. Both methods take i1 as a
' 1-based position in PlanCont and j as the location: span (1), left support (2), right support
' (3), or top and bottom supports (4). Each method wraps its output in one start/end group pair
' and prints its title at font size 12 and the body at 9. The table method also copies its warning
' texts into Aff.msg_Avertiss, so they appear both in the report and in that list.
Partial Module Code_Eurocode
    ''' <summary>
    ''' Writes the flexion-steel block for location j of element i1: optional warnings and header,
    ''' then one Mu row, one required-area row and, when present, an optimised-area row. The values
    ''' arrive unscaled and are scaled only for display: Mu × 1000 under kN.m, str(5) and str(9) ×
    ''' 10000 under cm²/ml, and x and y × 100 under cm. Only indexes 5 and 9 of str are read, so the
    ''' array needs at least ten entries. sens, x and y only change text, never which rows appear.
    ''' </summary>
    Private Sub Tableau_ELU_Armature_Flexion_4appuis_Interval( _
                    ByVal Entete As Integer,
                    ByVal Mu As Double,
                    ByVal i1 As Integer,
                    ByVal j As Integer,
                    ByVal sens As Integer,
                    ByVal x As Double,
                    ByVal y As Double,
                    ByVal branchement As Integer,
                    ByVal str() As Double,
                    ByVal Message As Integer,
                    ByRef rtf As To_Rtf.RtfAnsiTextWriter)

        Dim Text As String

        ' No branch returns early, so the group opened here is always closed by the WriteEndGroup
        ' at the end of the method.
        rtf.WriteStartGroup()

        rtf.FontSize = 12
        rtf.WriteString("Section d'acier de flexion (Mu>0)")
        ' Only the title is at size 12; resetting to 9 before NewLine puts the warnings and every
        ' table row at the smaller size.
        rtf.FontSize = 9
        rtf.NewLine()

        ' The warnings and the table header both depend on branchement = 1; with any other value,
        ' only the title and the data rows are written.
        If branchement = 1 Then
            ' Codes 11 and 21 share one warning, and codes 12 and 22 share another; any other
            ' Message value adds nothing. Each warning sentence goes to the report and is also
            ' appended to Aff.msg_Avertiss.
            If Message = 11 Or Message = 21 Then
                'Si εs < εspL ==> Le plancher nécessite des armatures comprimées
                Text = "εs < εspL " & ChrW(&H2013) & " Le plancher nécessite des armatures comprimées  "
                rtf.WriteString(Text)
                rtf.NewLine()
                Aff.msg_Avertiss.Add(Text)
            End If
            If Message = 12 Or Message = 22 Then
                Text = "Contrainte de compression béton > 0,6.fck : "
                rtf.WriteString(Text)
                ' This continuation is written only to the report; Aff.msg_Avertiss receives the
                ' sentence from the line above without it.
                rtf.WriteString(ChrW(&H2264) & " 0,6*fck sera bloqué à 0,6*fck ")
                rtf.NewLine()
                Aff.msg_Avertiss.Add(Text)
                Text = "Des armatures seront placées en partie supérieure pour soulager le béton comprimé. Le calcul est établi aux ELS car la combinaison est plus défavorable."
                rtf.WriteString(Text)
                rtf.NewLine()
                Aff.msg_Avertiss.Add(Text)
                Text = "Le plancher nécessite des armatures comprimées  "
                rtf.WriteString(Text)
                rtf.NewLine()
                Aff.msg_Avertiss.Add(Text)
            End If
            If Entete = 1 Then
                rtf.NewParagraph()

                ' The four header widths 1200, 900, 1000 and 5500 sum to 8600, the width of the
                ' single cell in the next row, so the carrying-direction line spans the whole
                ' table. Every data row below reuses the same four widths, keeping the columns
                ' aligned.
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("Variables")
                rtf.EndCell()
                rtf.DeclareCell(900, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("Unité")
                rtf.EndCell()
                rtf.DeclareCell(1000, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("Valeur")
                rtf.EndCell()
                rtf.DeclareCell(5500, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("Observations")
                rtf.EndCell()
                rtf.EndRow()

                ' sens = 1 selects X; any other value, including 0, is reported as Y.
                If sens = 1 Then
                    Text = "Sens porteur suivant X"
                Else
                    Text = "Sens porteur suivant Y"
                End If
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(8600, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString(Text)
                rtf.EndCell()
                rtf.EndRow()

            End If
        End If

        ' j picks the observation for the Mu row. A j outside 1 to 4 writes no Mu row, and no area
        ' row in the second Select either, leaving only the optional optimised row.
        Select Case j
            Case 1
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("Mu")
                rtf.EndCell()
                rtf.DeclareCell(900, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("kN.m")
                rtf.EndCell()
                rtf.DeclareCell(1000, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                ' Mu is scaled by 1000 for the kN.m column, so Mu = 0.0125 prints as 12.5; the
                ' thousands separator and decimal mark come from the current culture.
                rtf.WriteString((Mu * 1000.0).ToString("#,##0.0"))
                rtf.EndCell()
                rtf.DeclareCell(5500, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                ' Coordinates are scaled by 100 for centimetres: x = 0.35 prints as 35.0.
                rtf.WriteString("Coordonnées: x= " & (x * 100.0).ToString("#0.0") & " cm et y= " & (y * 100.0).ToString("#0.0") & " cm.")
                rtf.EndCell()
                rtf.EndRow()
            Case 2
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("Mu")
                rtf.EndCell()
                rtf.DeclareCell(900, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("kN.m")
                rtf.EndCell()
                rtf.DeclareCell(1000, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString((Mu * 1000.0).ToString("#,##0.0"))
                rtf.EndCell()
                rtf.DeclareCell(5500, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                ' For j = 2 only the first element (i1 = 1) gets the 0,15 note; j = 3 below tests
                ' the last element (i1 = PlanCont.Count) instead. With three elements, i1 = 1
                ' gives 0,15 for j = 2, i1 = 3 gives 0,15 for j = 3, and i1 = 2 gives 0,25 for
                ' both.
                If i1 = 1 Then
                    rtf.WriteString(" = 0,15.Mt Max")
                    rtf.EndCell()
                    rtf.EndRow()
                Else
                    rtf.WriteString("= 0,25.Mt Max")
                    rtf.EndCell()
                    rtf.EndRow()
                End If
            Case 3
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("Mu")
                rtf.EndCell()
                rtf.DeclareCell(900, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("kN.m")
                rtf.EndCell()
                rtf.DeclareCell(1000, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString((Mu * 1000.0).ToString("#,##0.0"))
                rtf.EndCell()
                rtf.DeclareCell(5500, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                If i1 = PlanCont.Count Then
                    rtf.WriteString(" = 0,15.Mt Max")
                    rtf.EndCell()
                    rtf.EndRow()
                Else
                    rtf.WriteString("= 0,25.Mt Max")
                    rtf.EndCell()
                    rtf.EndRow()
                End If
            Case 4
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("Mu")
                rtf.EndCell()
                rtf.DeclareCell(900, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("kN.m")
                rtf.EndCell()
                rtf.DeclareCell(1000, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString((Mu * 1000.0).ToString("#,##0.0"))
                rtf.EndCell()
                rtf.DeclareCell(5500, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                ' j = 4 always takes the 0,15 note, with no test on i1.
                rtf.WriteString(" = 0,15.Mt Maxi")
                rtf.EndCell()
                rtf.EndRow()
        End Select

        ' All four cases print the same str(5) value; only the label and the observation text
        ' change with j.
        Select Case j
            Case 1
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("As inf")
                rtf.EndCell()
                rtf.DeclareCell(900, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("cm²/ml")
                rtf.EndCell()
                rtf.DeclareCell(1000, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                ' Scaling by 10000 gives cm² per metre: str(5) = 0.000565 prints as 5.65.
                rtf.WriteString((str(5) * 10000.0).ToString("#,##0.00"))
                rtf.EndCell()
                rtf.DeclareCell(5500, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("section acier armature inférieure ")
                rtf.EndCell()
                rtf.EndRow()
            Case 2
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("As sup G")
                rtf.EndCell()
                rtf.DeclareCell(900, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("cm²/ml")
                rtf.EndCell()
                rtf.DeclareCell(1000, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString((str(5) * 10000.0).ToString("#,##0.00"))
                rtf.EndCell()
                rtf.DeclareCell(5500, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("section acier armature supérieure sur appui gauche")
                rtf.EndCell()
                rtf.EndRow()

            Case 3
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("As sup Dr")
                rtf.EndCell()
                rtf.DeclareCell(900, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("cm²/ml")
                rtf.EndCell()
                rtf.DeclareCell(1000, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString((str(5) * 10000.0).ToString("#,##0.00"))
                rtf.EndCell()
                rtf.DeclareCell(5500, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("section acier armature supérieure sur appui droit")
                rtf.EndCell()
                rtf.EndRow()

            Case 4
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("As sup ")
                rtf.EndCell()
                rtf.DeclareCell(900, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("cm²/ml")
                rtf.EndCell()
                rtf.DeclareCell(1000, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString((str(5) * 10000.0).ToString("#,##0.00"))
                rtf.EndCell()
                rtf.DeclareCell(5500, -16777216, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("section acier armature supérieure sur appui Haut et/ou Bas")
                rtf.EndCell()
                rtf.EndRow()
        End Select

        ' The optimised row is skipped only when str(9) equals exactly -1000.0; any other value,
        ' zero included, is printed, scaled by 10000 like str(5).
        If str(9) = -1000.0 Then
        Else

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, -16777216, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("As corrigé")
            rtf.EndCell()
            rtf.DeclareCell(900, -16777216, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("cm²/ml")
            rtf.EndCell()
            rtf.DeclareCell(1000, -16777216, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString((str(9) * 10000.0).ToString("#,##0.00"))
            rtf.EndCell()
            rtf.DeclareCell(5500, -16777216, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("section acier armature optimisée")
            rtf.EndCell()
            rtf.EndRow()
        End If

        rtf.WriteEndGroup()

    End Sub


    ''' <summary>
    ''' Writes the numbered "4.3" paragraph for the reinforcement retained at location j of
    ''' PlanCont(i1 - 1), so i1 is 1-based and must lie between 1 and PlanCont.Count. Type 1 areas
    ''' come from aci.As_long and aci.As_trans looked up by indTS. Type 2 areas come from a bar
    ''' layer's Aire() divided by a slab length. A type value other than 1 or 2, or a j outside 1 to
    ''' 4, leaves only the heading and the introductory sentence.
    ''' </summary>
    Private Sub Ferraillage_Pratique_4Appuis(ByVal i1 As Integer, j As Integer, ByRef rtf As To_Rtf.RtfAnsiTextWriter)
        Dim Text As String
        Dim section, section_y As Double
        rtf.WriteStartGroup()

        rtf.FontSize = 12
        rtf.WriteString("4.3 ")
        rtf.WriteString(Chr(34) & "Ferraillage pratique de la dalle en double isostatique" & Chr(34))
        rtf.WriteString(" ")
        rtf.NewLine()
        rtf.FontSize = 9

        With PlanCont(i1 - 1)
            rtf.NewLine()
            rtf.WriteString("Ferraillage retenu (de la génératrice extérieure vers l'intérieur de la dalle):")
            rtf.NewLine()

            Select Case j
                Case 1 'Travée
                    ' The first TS_trav entry must exist; the second is added only when the list
                    ' holds exactly two entries. For example, two entries of 0.000188 each print a
                    ' longitudinal total of 3.76 cm²/ml.
                    Select Case .Type_Acier_Travée
                        Case 1 'Type Freyssinet
                            section = aci.As_long(.TS_trav(0).indTS)
                            section_y = aci.As_trans(.TS_trav(0).indTS)

                            rtf.WriteString("Lit n°1: TS " & aci.nomTS(.TS_trav(0).indTS))
                            rtf.NewLine()
                            If .TS_trav.Count = 2 Then
                                section += aci.As_long(.TS_trav(1).indTS)
                                section_y += aci.As_trans(.TS_trav(1).indTS)
                                rtf.WriteString("Lit n°2: TS " & aci.nomTS(.TS_trav(1).indTS))
                                rtf.NewLine()
                            End If

                            ' The doubling note depends on Lx alone: Lx = 6.0 prints it, while Lx
                            ' = 5.8 does not.
                            If .Lx > 5.8 Then
                                Text = "La portée dépasse la longueur commerciale disponible, le lit n°1 sera doublé et disposé en portefeuille (voir plan de ferraillage)."
                                rtf.WriteString(Text)
                                rtf.NewLine()
                            End If

                            rtf.WriteString("Total section longitudinale (suivant X):  " & (section * 10000.0).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()
                            rtf.WriteString("Total section transversale (suivant Y):  " & (section_y * 10000.0).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()

                        Case 2 'Type Free Edge
                            'Suivant Y
                            section = .LitInf(0).Aire() / .Ly
                            ' φHA × 1000 formatted with "#" gives whole millimetres (0.012 becomes
                            ' 12), and Scourant × 100 gives centimetres (0.15 becomes 15.0).
                            rtf.WriteString("Longitudinal porteur (suivant X): " & _
                                            .LitInf(0).nbar.ToString & " HA" & (.LitInf(0).φHA * 1000.0).ToString("#") & _
                                            " - s = " & (.LitInf(0).Scourant * 100.0).ToString("#0.0") & " cm soit Aire totale = " & _
                                            (.LitInf(0).Aire() * 10000.0).ToString("#0.00") & " cm² et Aire répartie = " & _
                                            (section * 10000.0).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()

                            'Suivant X
                            section = .LitInf_Y(0).Aire() / .Lx
                            rtf.WriteString("Transversal porteur (suivant Y):  " & _
                                            .LitInf_Y(0).nbar.ToString & " HA" & (.LitInf_Y(0).φHA * 1000.0).ToString("#") & _
                                            " - s = " & (.LitInf_Y(0).Scourant * 100.0).ToString("#0.0") & " cm  soit Aire totale = " & _
                                            (.LitInf_Y(0).Aire() * 10000.0).ToString("#0.00") & " cm² et Aire répartie = " & _
                                            (section * 10000.0).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()

                            ' VB's And evaluates both operands; the note needs Ly above 11.7 and
                            ' Position_Portefeuille true together.
                            If .Ly > 11.7 And aci.Position_Portefeuille Then
                                Text = "La longueur de barre suivant Y dépasse la longueur commerciale disponible, les barres sont doublées et disposées en portefeuille (voir plan de ferraillage)."
                                rtf.WriteString(Text)
                                rtf.NewLine()
                            End If

                    End Select

                Case 2 'Appui gauche
                    ' The left support reads its own type field and lists; the right-support case
                    ' below mirrors it with TS_AppD, LitSupD and LitSupD_Y.
                    Select Case .Type_Acier_Appui_Gauche
                        Case 1 'Type Freyssinet
                            section = aci.As_long(.TS_AppG(0).indTS)
                            section_y = aci.As_trans(.TS_AppG(0).indTS)

                            rtf.WriteString("Lit n°1: TS " & aci.nomTS(.TS_AppG(0).indTS))
                            rtf.NewLine()
                            ' The order of statements differs from the span case, but the sums are
                            ' the same: the second entry counts only when exactly two are present.
                            If .TS_AppG.Count = 2 Then
                                section += aci.As_long(.TS_AppG(1).indTS)
                                rtf.WriteString("Lit n°2: TS " & aci.nomTS(.TS_AppG(1).indTS))
                                rtf.NewLine()
                                section_y += aci.As_trans(.TS_AppG(1).indTS)
                            End If

                            rtf.WriteString("Total section longitudinale (suivant X):  " & (section * 10000.0).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()
                            rtf.WriteString("Total section transversale (suivant Y):  " & (section_y * 10000.0).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()

                        Case 2 'Type Free Edge
                            rtf.WriteString("Longitudinal porteur (suivant X): " & _
                                            "Lit n°1: " & .LitSupG(0).nbar.ToString & " HA" & (.LitSupG(0).φHA * 1000.0).ToString("#") & " - ")
                            rtf.WriteString("s = " & (.LitSupG(0).Scourant * 100.0).ToString("#0.0") & " cm ")
                            ' The support's main layer is divided by Ly, as in the span: Aire() =
                            ' 0.0008 over Ly = 4.0 prints 2.00 cm²/ml.
                            section = .LitSupG(0).Aire() / .Ly
                            rtf.WriteString(" soit Aire totale = " & (.LitSupG(0).Aire() * 10000.0).ToString("#0.00") & " cm² et Aire répartie = " & _
                                            (section * 10000.0).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()

                            ' The transverse line is optional: an empty LitSupG_Y skips it.
                            ' Otherwise only its first layer is printed, divided by Lx.
                            If .LitSupG_Y.Count >= 1 Then
                                'Suivant Y
                                rtf.WriteString("Transversal NON porteur (suivant Y): " & _
                                                "Lit n°2: " & .LitSupG_Y(0).nbar.ToString & " HA" & (.LitSupG_Y(0).φHA * 1000.0).ToString("#") & "/ - ")
                                section = .LitSupG_Y(0).Aire() / .Lx
                                rtf.WriteString(" soit Aire totale = " & (.LitSupG_Y(0).Aire() * 10000.0).ToString("#0.00") & " cm² et Aire répartie = " & _
                                                (section * 10000.0).ToString("#,##0.00") & " cm²/ml.")
                                rtf.NewLine()
                            End If
                    End Select

                Case 3 'Appui droit
                    Select Case .Type_Acier_Appui_Droit
                        Case 1 'Type Freyssinet
                            section = aci.As_long(.TS_AppD(0).indTS)
                            section_y = aci.As_trans(.TS_AppD(0).indTS)

                            rtf.WriteString("Lit n°1: TS " & aci.nomTS(.TS_AppD(0).indTS))
                            rtf.NewLine()
                            If .TS_AppD.Count = 2 Then
                                rtf.WriteString("Lit n°2: TS " & aci.nomTS(.TS_AppD(1).indTS))
                                rtf.NewLine()
                                section += aci.As_long(.TS_AppD(1).indTS)
                                section_y += aci.As_trans(.TS_AppD(1).indTS)
                            End If

                            rtf.WriteString("Total section longitudinale (suivant X):  " & (section * 10000.0).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()
                            rtf.WriteString("Total section transversale (suivant Y):  " & _
                                            (section_y * 10000.0).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()

                        Case 2 'Type Free Edge
                            rtf.WriteString("Longitudinal porteur (suivant X): " & _
                                            "Lit n°1: " & .LitSupD(0).nbar.ToString & " HA" & (.LitSupD(0).φHA * 1000.0).ToString("#") & " - ")
                            rtf.WriteString("s = " & (.LitSupD(0).Scourant * 100.0).ToString("#0.0") & " cm ")
                            section = .LitSupD(0).Aire() / .Ly
                            rtf.WriteString(" soit Aire totale = " & (.LitSupD(0).Aire() * 10000.0).ToString("#0.00") & " cm² et Aire répartie = " & _
                                            (section * 10000.0).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()

                            ' As on the left support, the transverse line appears only when
                            ' LitSupD_Y holds at least one layer.
                            If .LitSupD_Y.Count >= 1 Then
                                'Suivant Y
                                rtf.WriteString("Transversal NON porteur (suivant Y): " & _
                                                "Lit n°2: " & .LitSupD_Y(0).nbar.ToString & " HA" & (.LitSupD_Y(0).φHA * 1000.0).ToString("#") & " - ")
                                section = .LitSupD_Y(0).Aire() / .Lx
                                rtf.WriteString(" soit Aire totale = " & (.LitSupD_Y(0).Aire() * 10000.0).ToString("#0.00") & " cm² et Aire répartie = " & _
                                                (section * 10000.0).ToString("#,##0.00") & " cm²/ml.")
                                rtf.NewLine()
                            End If
                    End Select

                Case 4 'Appui haut et bas
                    ' The top and bottom supports take their layout choice from Type_Acier_Travée.
                    Select Case .Type_Acier_Travée
                        Case 1 'Type Freyssinet
                            ' Only the first entry of TS_AppH and of TS_AppB is named, and the
                            ' printed section value is computed once from TS_AppH(0).
                            section = aci.As_long(.TS_AppH(0).indTS)
                            rtf.WriteString("Lit appui haut: TS " & aci.nomTS(.TS_AppH(0).indTS) & " - section = " & (section * 10000.0).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()
                            rtf.WriteString("Lit appui bas: TS " & aci.nomTS(.TS_AppB(0).indTS) & " - section = " & (section * 10000.0).ToString("#,##0.00") & " cm²/ml.")
                            rtf.NewLine()
                        Case 2 'Type Free Edge
                            ' The top support is described only when LappH > 0.05. Only then is
                            ' LitSupH(0) read.
                            If .LappH > 0.05 Then
                                rtf.WriteString("sur appui Haut " & .LitSupH(0).nbar.ToString & " HA" & (.LitSupH(0).φHA * 1000.0).ToString("#") & " - ")
                                rtf.WriteString("s = " & (.LitSupH(0).Scourant * 100.0).ToString("#0.0") & " cm ")
                                ' Top and bottom layers are divided by Lx, whereas the main layers
                                ' of the span and the side supports use Ly.
                                section = .LitSupH(0).Aire() / .Lx
                                rtf.WriteString(" soit Aire totale = " & (.LitSupH(0).Aire() * 10000.0).ToString("#0.00") & " cm² et Aire répartie = " & _
                                                (section * 10000.0).ToString("#,##0.00") & " cm²/ml.")
                                rtf.NewLine()
                            End If
                            'Suivant X
                            If .LappB > 0.05 Then
                                If .LappH > 0.05 Then
                                    rtf.WriteString("sur appui Bas: identique à l'appui haut. ")
                                    rtf.NewLine()
                                Else
                                    rtf.WriteString("sur appui Bas " & .LitSupB(0).nbar.ToString & " HA" & (.LitSupB(0).φHA * 1000.0).ToString("#") & " - ")
                                    rtf.WriteString("s = " & (.LitSupB(0).Scourant * 100.0).ToString("#0.0") & " cm ")
                                    section = .LitSupB(0).Aire() / .Lx
                                    rtf.WriteString(" soit Aire totale = " & (.LitSupB(0).Aire() * 10000.0).ToString("#0.00") & " cm² et Aire répartie = " & _
                                                    (section * 10000.0).ToString("#,##0.00") & " cm²/ml.")
                                    rtf.NewLine()
                                End If
                            End If

                    End Select
            End Select
        End With

        rtf.WriteEndGroup()

    End Sub


End Module
