' Draws a precast slab panel layout plan and its schedule table onto a Graphics surface.
' Calepinage_Predalles lays out each span of PlanCont side by side, with that span's panels
' stacked downward and numbered. It then calls Affichage_Nomenclature_Predalle, which draws a
' table at the right edge. That table groups runs of consecutive panels with equal Lx and Ly, and
' draws each group through Affichage_Tab_Predalle. Both the plan and the table number a panel as
' span index × 10 + panel index (both from 1), so the table's numbers match the bubbles. Support
' (1, 2 or 3) picks offsets, sizes and fonts for each paper format.
Partial Module Affichage_Coffrage_Ferraillage
    ''' <summary>
    ''' Sub pour mise en page les calepinages des préalles
    ''' </summary>
    ''' <param name="Support">Type de support : 1, 2 ou 3</param>
    Private Sub Calepinage_Predalles(ByVal g As Graphics,
                                     ByVal mypen As Pen,
                                     ByVal mypen3 As Pen,
                                     ByVal myBrush As SolidBrush,
                                     ByVal myFont As Font,
                                     ByVal red As Double,
                                     ByVal OriX As Single,
                                     ByVal OriY As Single,
                                     ByVal Support As Integer,
                                     ByVal Largeur As Integer)


        Dim Y1, Y2, X1, X2, w_cercle, decal, V_dist, Ecart As Single
        Dim X As Single
        Dim j, k As Integer
        Dim txt As String

        'Position du texte d'entête
        'Selon le type de support : 
        '1   : papier grand format vertical  1000 x 700
        '2   : papier grand format horizontal 700 x 1000
        '3   : papier format A4 ou A3  300 x 200
        Dim decal_line As Single
        txt = "PLAN DE CALEPINAGE DES PREDALLES"
        myFont = New Font("Times New Roman", 10, FontStyle.Bold)
        Dim SizeText As SizeF = g.MeasureString(txt, myFont)
        ' Format 1 puts the title just above the drawing origin with a 20-unit gap; formats 2 and
        ' 3 pin it to a fixed top margin. A Support outside 1 to 3 leaves X1, Y1 and decal_line at
        ' zero.
        Select Case Support
            Case 1
                X1 = OriX
                Y1 = OriY - SizeText.Height - 20
                decal_line = 8
            Case 2
                X1 = OriX
                Y1 = 20
                decal_line = 6
            Case 3
                X1 = OriX
                Y1 = 5
                decal_line = 2
        End Select
        g.DrawString(txt, myFont, myBrush, X1, Y1)
        ' Affichage du texte d'entête
        '
        myFont = New Font("Times New Roman", 9, FontStyle.Regular)
        '
        Dim myPen1 As Pen = New Pen(Drawing.Color.Black, 1)
        Dim myPen2 As Pen = New Pen(Drawing.Color.Black, 1)
        Dim myPen_bold As Pen = New Pen(Drawing.Color.Black, 2)
        myPen1.DashStyle = Drawing2D.DashStyle.Dash 'pointillés
        myPen2.DashStyle = Drawing2D.DashStyle.Solid 'trait continu
        '
        'Affichage Trait Pointillés ou continus
        X1 = OriX + red * (PlanCont(0).LappG - PlanCont(0).Prefa_ReposG)
        ' The first span runs from where its left bearing starts (LappG minus ReposG) to its right
        ' end (LappG + Lx + ReposD), all scaled by red from OriX. Every panel of the span shares
        ' these two x values.
        X2 = OriX + red * (PlanCont(0).LappG + PlanCont(0).Lx + PlanCont(0).Prefa_ReposD)
        'pour chaque plancher
        For i As Integer = 0 To PlanCont.Count - 1
            ' Each span restarts its stack at the top offset LappH, so spans sit side by side
            ' rather than one below another.
            Y1 = OriY + red * PlanCont(i).LappH
            'Adaptation
            For j = 0 To PlanCont(i).Prefa_nb - 1
                ' Panel height is its Prefa_Ly scaled by red. Long edges are dashed and the two
                ' ends solid, so joints read differently from bearing ends.
                Y2 = Y1 + red * PlanCont(i).Prefa_Ly(j)
                g.DrawLine(myPen1, X1, Y1, X2, Y1)
                g.DrawLine(myPen1, X1, Y2, X2, Y2)
                g.DrawLine(myPen2, X1, Y1, X1, Y2)
                g.DrawLine(myPen2, X2, Y1, X2, Y2)
                '
                'Placement des bulles de n°
                Select Case Support
                    Case 1
                        decal = 60
                        V_dist = 15
                    Case 2
                        decal = 60
                        V_dist = 10
                    Case 3
                        decal = 30
                        V_dist = 10
                End Select
                'Affichage N° prédalle
                k = (i + 1) * 10 + (j + 1)
                txt = k.ToString("#0")
                SizeText = g.MeasureString(txt, myFont)
                ' The bubble diameter is the larger of the text's width and height, so the number
                ' fits inside a circle.
                If SizeText.Width > SizeText.Height Then
                    w_cercle = SizeText.Width
                Else
                    w_cercle = SizeText.Height
                End If
                X = (X1 + X2) / 2
                Ecart = (Y1 + Y2) / 2
                ' The white fill hides the dashed and solid lines under the bubble before the
                ' outline and number are drawn.
                g.FillEllipse(Brushes.White, X - w_cercle / 2, Ecart - w_cercle / 2, w_cercle, w_cercle)
                g.DrawEllipse(mypen, X - w_cercle / 2, Ecart - w_cercle / 2, w_cercle, w_cercle)
                g.DrawString(txt, myFont, myBrush, X - w_cercle / 2, Ecart - w_cercle / 2)
                ' Draws a dimension-like arrow from each side of the bubble out to ±decal, each
                ' ending in a short diagonal tick of decal_line in both axes. For Support 1 the
                ' right one ends at X+60 with a tick back to (X+52, Ecart−8).
                g.DrawLine(mypen, X + w_cercle / 2, Ecart, X + decal, Ecart)
                g.DrawLine(mypen, X + decal, Ecart, X + decal - decal_line, Ecart - decal_line)
                g.DrawLine(mypen, X - w_cercle / 2, Ecart, X - decal, Ecart)
                g.DrawLine(mypen, X - decal, Ecart, X - decal + decal_line, Ecart + decal_line)

                'décoration épaisse
                g.DrawLine(myPen_bold, X2 - V_dist + decal_line, Y2 - V_dist, X2 - V_dist - decal_line, Y2 - V_dist)
                ' Together with the horizontal bar above, this forms a bold plus sign. It is
                ' centred V_dist in from the panel's bottom-right corner, with arms decal_line
                ' long on each side.
                g.DrawLine(myPen_bold, X2 - V_dist, Y2 - V_dist + decal_line, X2 - V_dist, Y2 - V_dist - decal_line)
                ' The next panel starts below this one, after the scaled gap Prefa_esp.
                Y1 = Y2 + red * PlanCont(i).Prefa_esp
            Next
            ' Leaving here stops the lookup of PlanCont(i + 1) from running past the last span.
            If i = PlanCont.Count - 1 Then Exit For
            ' The next span starts from the right end of the previous panels: the previous span's
            ' ReposD is taken back and its LappD is added, then the next span's ReposG is taken back.
            X1 = X2 + red * (PlanCont(i).LappD - PlanCont(i).Prefa_ReposD - PlanCont(i + 1).Prefa_ReposG)
            ' The next span's width again adds both bearing lengths to Lx, so its rectangles match
            ' the first span's construction.
            X2 = X1 + red * (PlanCont(i + 1).Prefa_ReposG + PlanCont(i + 1).Lx + PlanCont(i + 1).Prefa_ReposD)
        Next

        'tableau récapitulatif des prédalles
        Affichage_Nomenclature_Predalle(g, Support, Largeur)


    End Sub
    ''' <summary>
    ''' Draws the panel schedule: a title, a four-column header, one row per group of identical
    ''' consecutive panels, closing vertical rules, and three notes. Its position depends only on
    ''' Support and the page width Largeur, not on the plan's scale.
    ''' </summary>
    Private Sub Affichage_Nomenclature_Predalle(ByVal g As Graphics, ByVal Support As Integer, ByVal Largeur As Integer)
        Dim X, Y, X1, Y1 As Single
        Dim txt As String
        'Position et décalage du tableau selon type de support
        'cf Affichage Calepinage Predalle
        Dim Width_Col_1, Width_Col_2, Width_Col_3, Width_Col_4 As Single
        Dim Height_Col_1, Height_Line As Single
        Dim myPen1 As Pen = New Pen(Drawing.Color.Black, 1)
        Dim myBrush As SolidBrush = New SolidBrush(Color.Black)
        Select Case Support
            Case 1
                Width_Col_1 = 80 : Width_Col_2 = 80 : Width_Col_3 = 80 : Width_Col_4 = 80
                ' The table's right edge sits at Largeur minus a margin. For Support 1 with
                ' Largeur = 1000, X = 1000 − 320 − 20 = 660.
                X = Largeur - Width_Col_1 - Width_Col_2 - Width_Col_3 - Width_Col_4 - 20
                Y = 50 : Height_Col_1 = 20 : Height_Line = 50
            Case 2
                Width_Col_1 = 60 : Width_Col_2 = 65 : Width_Col_3 = 65 : Width_Col_4 = 60
                X = Largeur - Width_Col_1 - Width_Col_2 - Width_Col_3 - Width_Col_4 - 20
                Y = 20 : Height_Col_1 = 20 : Height_Line = 40
                myPen1 = New Pen(Drawing.Color.Black, 1)
                myBrush = New SolidBrush(Color.Black)
            Case 3
                Width_Col_1 = 30 : Width_Col_2 = 30 : Width_Col_3 = 30 : Width_Col_4 = 30
                X = Largeur - Width_Col_1 - Width_Col_2 - Width_Col_3 - Width_Col_4 - 10
                Y = 5 : Height_Col_1 = 8 : Height_Line = 10
                myPen1 = New Pen(Drawing.Color.Black, 0.1)
                myBrush = New SolidBrush(Color.Black)
        End Select

        'titre tableau
        txt = "NOMENCLATURE DES PREDALLES"
        Dim myfont As New Font("Times New Roman", 10, FontStyle.Bold)
        Dim SizeText As SizeF = g.MeasureString(txt, myfont)
        ' The title is drawn so its bottom touches the table's top line at Y.
        X1 = X
        Y1 = Y - SizeText.Height
        g.DrawString(txt, myfont, myBrush, X1, Y1)
        'Position 1ère colonne
        myfont = New Font("Times New Roman", 8, FontStyle.Regular)
        ' Only the header row's frame is drawn now. The full-height column rules are drawn after
        ' the rows, once their count i_tot is known.
        X1 = X + Width_Col_1 + Width_Col_2 + Width_Col_3 + Width_Col_4
        g.DrawLine(myPen1, X, Y, X1, Y)
        g.DrawLine(myPen1, X, Y + Height_Col_1, X1, Y + Height_Col_1)
        '
        X1 = X
        Y1 = Y + Height_Col_1
        g.DrawLine(myPen1, X1, Y, X1, Y1)
        X1 = X + Width_Col_1
        g.DrawLine(myPen1, X1, Y, X1, Y1)
        X1 = X + Width_Col_1 + Width_Col_2
        g.DrawLine(myPen1, X1, Y, X1, Y1)
        X1 = X + Width_Col_1 + Width_Col_2 + Width_Col_3
        g.DrawLine(myPen1, X1, Y, X1, Y1)
        X1 = X + Width_Col_1 + Width_Col_2 + Width_Col_3 + Width_Col_4
        g.DrawLine(myPen1, X1, Y, X1, Y1)
        '
        '1ère ligne - 1ère colonne
        txt = "N° prédalles"
        SizeText = g.MeasureString(txt, myfont)
        ' Each heading is centred in its cell by subtracting half its measured size from the cell
        ' centre.
        X1 = X + Width_Col_1 / 2 - SizeText.Width / 2
        Y1 = Y + Height_Col_1 / 2 - SizeText.Height / 2
        g.DrawString(txt, myfont, myBrush, X1, Y1)
        '
        '1ère ligne - 2ème colonne
        txt = "Largeur (m)"
        SizeText = g.MeasureString(txt, myfont)
        X1 = X + Width_Col_1 + Width_Col_2 / 2 - SizeText.Width / 2
        Y1 = Y + Height_Col_1 / 2 - SizeText.Height / 2
        g.DrawString(txt, myfont, myBrush, X1, Y1)
        '
        '1ère ligne - 3ème colonne
        txt = "Longueur (m)"
        SizeText = g.MeasureString(txt, myfont)
        X1 = X + Width_Col_1 + Width_Col_2 + Width_Col_3 / 2 - SizeText.Width / 2
        Y1 = Y + Height_Col_1 / 2 - SizeText.Height / 2
        g.DrawString(txt, myfont, myBrush, X1, Y1)
        '
        '1ère ligne - 4ème colonne
        txt = "Poids (Kg)"
        SizeText = g.MeasureString(txt, myfont)
        X1 = X + Width_Col_1 + Width_Col_2 + Width_Col_3 + Width_Col_4 / 2 - SizeText.Width / 2
        Y1 = Y + Height_Col_1 / 2 - SizeText.Height / 2
        g.DrawString(txt, myfont, myBrush, X1, Y1)

        'Création tableau récapitulatif des predalles
        Dim i, i_tot, i1, i2, j1, j2 As Integer
        Dim fin As Integer
        ' i is the 1-based span number and i_tot counts table rows over all spans. i_tot sets each
        ' row's vertical slot and the final table height.
        i = 0 : i_tot = 0
        Do
            i = i + 1
            ' i1 is the number of the span's first panel, the same value as the plan's (i+1)*10+1
            ' with i from 0. i2 advances alongside j2 so it always holds the number of panel j2.
            i1 = i * 10 + 1
            fin = 0
            With PlanCont(i - 1)
                i2 = i1
                j1 = 0 : j2 = 0
                Do
                    ' Scans j2 forward from the group start j1 while panels keep the same Lx and
                    ' Ly. The bound test comes before the comparison, so Prefa_Lx(j2) is never
                    ' read past the last panel.
                    Do
                        j2 = j2 + 1
                        If j2 > .Prefa_nb - 1 Then
                            fin = 1
                            Exit Do
                        End If
                        i2 = i2 + 1
                    Loop While .Prefa_Lx(j1) = .Prefa_Lx(j2) And .Prefa_Ly(j1) = .Prefa_Ly(j2)
                    ' A mismatch was found, so the group covers panels j1 to j2−1, numbered i1 to
                    ' i2−1. The next group starts at the mismatching panel. Example with Ly =
                    ' a,a,b,b: the first row is 11 to 12 with j1 = 0 and j2 = 2.
                    If fin = 0 Then
                        i_tot = i_tot + 1
                        Affichage_Tab_Predalle(g, i, i1, i2 - 1, j1, j2, i_tot, X, Y, Width_Col_1, Width_Col_2, Width_Col_3, Width_Col_4, Height_Col_1, Height_Line, Support)
                        i1 = i2
                        j1 = j2
                    Else
                        ' The scan reached the end with j2 = Prefa_nb and i2 on the last panel's
                        ' number, so the last group runs to the end. In the example the second row
                        ' is 13 to 14 with j1 = 2 and j2 = 4. A span with one panel gives a single
                        ' row, 11.
                        If j1 <= .Prefa_nb Then
                            i_tot = i_tot + 1
                            Affichage_Tab_Predalle(g, i, i1, i2, j1, j2, i_tot, X, Y, Width_Col_1, Width_Col_2, Width_Col_3, Width_Col_4, Height_Col_1, Height_Line, Support)
                            Exit Do
                        Else
                            Exit Do
                        End If
                    End If
                Loop Until fin = 1
            End With
            ' Spans are read through PlanCont(i - 1), so the outer loop stops once the last span,
            ' i = Count, is done.
            If i = PlanCont.Count Then Exit Do
        Loop

        'trait de fin
        Y1 = Y + Height_Col_1 + i_tot * Height_Line
        g.DrawLine(myPen1, X, Y, X, Y1)
        X1 = X + Width_Col_1
        g.DrawLine(myPen1, X1, Y, X1, Y1)
        X1 = X + Width_Col_1 + Width_Col_2
        g.DrawLine(myPen1, X1, Y, X1, Y1)
        X1 = X + Width_Col_1 + Width_Col_2 + Width_Col_3
        g.DrawLine(myPen1, X1, Y, X1, Y1)
        X1 = X + Width_Col_1 + Width_Col_2 + Width_Col_3 + Width_Col_4
        g.DrawLine(myPen1, X1, Y, X1, Y1)

        'notes
        X1 = X
        Select Case Support
            Case 1 : Y1 = Y1 + 20
            Case 2 : Y1 = Y1 + 5
            Case 3 : Y1 = Y1 + 5
        End Select
        ' The notes are taken from the first span only and converted to centimetres, e.g. 0.03
        ' becomes "3.0 cm.".
        txt = "Repos prédalle sur appui gauche: " & (PlanCont(0).Prefa_ReposG * 100).ToString("#0.0") & " cm."
        SizeText = g.MeasureString(txt, myfont)
        g.DrawString(txt, myfont, myBrush, X1, Y1)
        '
        Y1 = Y1 + SizeText.Height
        txt = "Repos prédalle sur appui droit: " & (PlanCont(0).Prefa_ReposD * 100).ToString("#0.0") & " cm."
        SizeText = g.MeasureString(txt, myfont)
        g.DrawString(txt, myfont, myBrush, X1, Y1)
        '
        Y1 = Y1 + 2 * SizeText.Height
        txt = "Espace entre prédalles: " & (PlanCont(0).Prefa_esp * 100).ToString("#0.0") & " cm."
        SizeText = g.MeasureString(txt, myfont)
        g.DrawString(txt, myfont, myBrush, X1, Y1)
        '
    End Sub
    ''' <summary>
    ''' Draws one schedule row in slot i_tot, using panel j1 as representative of the group's
    ''' dimensions and weight. It also draws the row's bottom rule, so each row closes the one
    ''' above.
    ''' </summary>
    Private Sub Affichage_Tab_Predalle(ByVal g As Graphics, ByVal i As Integer, ByVal i1 As Integer, ByVal i2 As Integer, ByVal j1 As Integer, ByVal j2 As Integer, ByVal i_tot As Integer, ByVal oriX As Single, ByVal oriY As Single, ByVal L_col1 As Single, ByVal L_col2 As Single, ByVal L_col3 As Single, ByVal L_col4 As Single, ByVal H_lig1 As Single, ByVal H_Lig2 As Single, Support As Integer)
        Dim myPen1 As Pen = New Pen(Drawing.Color.Black, 1)
        Dim myBrush As SolidBrush = New SolidBrush(Color.Black)
        Dim myFont As New Font("Times New Roman", 9, FontStyle.Regular)
        Select Case Support
            Case 1 : myFont = New Font("Times New Roman", 9, FontStyle.Regular)
            Case 2 : myFont = New Font("Times New Roman", 8, FontStyle.Regular)
            Case 3 : myFont = New Font("Times New Roman", 8, FontStyle.Regular)
        End Select
        '
        Dim txt As String
        Dim X, Y As Single
        With PlanCont(i - 1)
            ' With the calls shown, j2 is at most Prefa_nb, so the label comes from the j2 - 1 >
            ' j1 test. A group of two or more gives "i1 à i2", and a lone panel gives just i1.
            If j2 > .Prefa_nb And j1 < .Prefa_nb Then
                txt = i1.ToString("#") & " à " & i2.ToString("#")
            Else
                If j2 - 1 > j1 Then
                    txt = i1.ToString("#") & " à " & i2.ToString("#")
                Else
                    txt = i1.ToString("#")
                End If
            End If
            ' The row centre is the header height plus i_tot − 1 full rows plus half a row. Each
            ' cell value is then centred on it horizontally and vertically.
            Y = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
            Dim SizeText As SizeF = g.MeasureString(txt, myFont)
            X = oriX + L_col1 / 2 - SizeText.Width / 2
            Y = Y - SizeText.Height / 2
            g.DrawString(txt, myFont, myBrush, X, Y)
            '
            txt = .Prefa_Ly(j1).ToString("#0.000")
            Y = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
            SizeText = g.MeasureString(txt, myFont)
            X = oriX + L_col1 + L_col2 / 2 - SizeText.Width / 2
            Y = Y - SizeText.Height / 2
            g.DrawString(txt, myFont, myBrush, X, Y)
            '
            txt = .Prefa_Lx(j1).ToString("#0.000")
            Y = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
            SizeText = g.MeasureString(txt, myFont)
            X = oriX + L_col1 + L_col2 + L_col3 / 2 - SizeText.Width / 2
            Y = Y - SizeText.Height / 2
            g.DrawString(txt, myFont, myBrush, X, Y)
            '
            ' calcul poids de la prédalle en Kg
            Dim val As Double = (.Prefa_Ly(j1) * .Prefa_Lx(j1) * .Prefa_h) * 24000 / 9.81
            txt = val.ToString("#,##0.0")
            SizeText = g.MeasureString(txt, myFont)
            Y = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
            X = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - SizeText.Width / 2
            Y = Y - SizeText.Height / 2
            g.DrawString(txt, myFont, myBrush, X, Y)

            ' trait bas
            Y = oriY + H_lig1 + i_tot * H_Lig2
            g.DrawLine(myPen1, oriX, Y, oriX + L_col1 + L_col2 + L_col3 + L_col4, Y)
        End With
    End Sub
End Module
