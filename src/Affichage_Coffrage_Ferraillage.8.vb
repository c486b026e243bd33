' Draws rows of a reinforcement schedule table with GDI+ for the top layer over supports: one
' routine handles end supports and one handles intermediate supports. Both share one row layout: a
' running number in column 1, a description in column 2, a bar figure in column 3, a diameter or
' "S.O." in column 4, and, for mesh, a panel count in column 5. A horizontal rule closes each row.
' Row position comes from the ByRef counters i_tot (table row) and i_num (item number), which the
' caller carries from one call to the next. A two-line mesh entry is drawn by two calls: first
' with branchement = 1, then with branchement = 2 on the same row.
Partial Module Affichage_Coffrage_Ferraillage

#Region "Nomenclature Appuis Modèle Supérieur"
    ''' <summary>
    ''' Draws one schedule entry for an end support. Type_Acier 1 writes a mesh description and
    ''' Type_Acier 2 writes a stirrup description. Appui 1 or 2 picks which end's bend data (L1x or
    ''' L2x) decides between a straight-bar figure and a bent-bar figure. Support 1 uses myFont and
    ''' longer labels; supports 2 and 3 use myFont8. Rows are H_Lig2 high and start below a header
    ''' of height H_lig1.
    ''' </summary>
    Private Sub Nomenclature_Mod_Sup_About(g As Drawing.Graphics, oriX As Single, oriY As Single, _
                              L_col1 As Single, L_col2 As Single, L_col3 As Single, L_col4 As Single, L_col5 As Single, _
                              H_lig1 As Single, H_Lig2 As Single, ByRef i_tot As Integer, ByRef i_num As Integer, _
                              Support As Integer, mypen As Drawing.Pen, myBrush As Drawing.SolidBrush, _
                              myFont As Drawing.Font, myFont8 As Drawing.Font, _
                              L11Acier As Double, L12Acier As Double, L13acier As Double, Lacier1 As Double, _
                              Lacier2 As Double, LacierY0 As Double, IndTS As Integer, _
                              φDM1 As Double, Lx As Double, X1acier As Double, X2acier As Double, nbrePanneaux As Integer, _
                              L21Acier As Double, L22Acier As Double, L23acier As Double, _
                              Appui As Integer, Type_Acier As Integer, nbar As Integer, φHA As Double, Scourant As Double, _
                              Optional branchement As Integer = 1, Optional Nb_Model As Integer = 1)

        Dim LE As String = String.Empty
        ' A second line (branchement = 2) stays on the row opened by the previous call, so i_tot
        ' is left unchanged; any other value opens a new row.
        If branchement = 2 Then
            'seconde ligne après 1
            i_tot = i_tot
        Else
            'une seule ligne ou première ligne
            i_tot += 1
        End If
        ' i_num rises on every call, including the second line of a two-line entry, so each
        ' printed line gets its own number.
        i_num += 1
        LE = i_num.ToString("#0")
        ' size_lbl still holds this measurement when x_lbl centres the number in column 1, so the
        ' number must be measured before LE is overwritten.
        Dim size_lbl As Drawing.SizeF = g.MeasureString(LE, myFont)
        Dim x_lbl, y_lbl As Single
        Select Case Type_Acier
            Case 1 'Acier Transversaux
                'dessin texte de l'acier Transversal
                If Support = 1 Then
                    'on affiche le type de fers
                    Select Case Nb_Model
                        Case 1 'Schéma à 1 ligne par acier
                            ' Row centre. For example, oriY = 100, H_lig1 = 30, H_Lig2 = 20 and
                            ' i_tot = 3 give 130 + 40 + 10 = 180.
                            y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                            x_lbl = oriX + L_col1 / 2 - size_lbl.Width / 2
                            ' Shifts the baseline up by half the text height so the number sits
                            ' centred on the row's mid line.
                            y_lbl -= size_lbl.Height / 2 ''on s'occupe de la hauteur
                            ' dessin du texte
                            g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl)
                            LE = "TS " & aci.nomTS(IndTS) & " - Largeur: " & LacierY0.ToString("#0.00") & _
                                " - Longueur : " & Lacier1.ToString("#0.00")
                            'récupération des dimensions
                            size_lbl = g.MeasureString(LE, myFont)
                            ' y_lbl is reset to the centre because the Support block below
                            ' subtracts half of LE's own height; drawing LE happens there, not
                            ' here.
                            y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                        Case 2 ''Schéma à 2 lignes par acier
                            ' In two-line mode, the first line is centred at a quarter of the row
                            ' height and the second at three quarters. With the example row above,
                            ' that gives 175 and 185.
                            If branchement = 1 Then
                                ''TS 
                                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 4
                                ''position X dessin du texte LE connu
                                x_lbl = oriX + L_col1 / 2 - size_lbl.Width / 2
                                y_lbl -= size_lbl.Height / 2 ''on s'occupe de la hauteur
                                ' dessin du texte
                                g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl)
                                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 4
                                LE = "TS " & aci.nomTS(IndTS) & " - Largeur: " & LacierY0.ToString("#0.00") & _
                                   " - Longueur : " & Lacier1.ToString("#0.00")
                                'récupération des dimensions
                                size_lbl = g.MeasureString(LE, myFont)
                            Else
                                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + 3 * H_Lig2 / 4
                                ''position X dessin du texte LE connu
                                x_lbl = oriX + L_col1 / 2 - size_lbl.Width / 2
                                y_lbl -= size_lbl.Height / 2 ''on s'occupe de la hauteur
                                ' dessin du texte
                                g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl)
                                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + 3 * H_Lig2 / 4
                                ' The second line shows only the width. The leading spaces push it
                                ' roughly under the width field of the first line.
                                LE = "         Largeur: " & LacierY0.ToString("#0.00")
                            End If

                    End Select
                Else 'Autres que support 1
                    Select Case Nb_Model
                        Case 1 ' Schéma à 1 ligne par acier
                            ''TS 
                            y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                            ''position X dessin du texte LE connu
                            x_lbl = oriX + L_col1 / 2 - size_lbl.Width / 2
                            y_lbl -= size_lbl.Height / 2 ''on s'occupe de la hauteur
                            ' dessin du texte
                            g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl)
                            ' Supports other than 1 get the shorter "Larg."/"Long." wording, which
                            ' is later drawn in the smaller myFont8.
                            LE = "TS " & aci.nomTS(IndTS) & " Larg." & LacierY0.ToString("#0.00") & _
                                " Long." & Lacier1.ToString("#0.00")
                            'récupération des dimensions
                            size_lbl = g.MeasureString(LE, myFont)
                            y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                        Case 2 ' Schéma à 2 lignes par acier
                            If branchement = 1 Then
                                ''TS 
                                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 4
                                ''position X dessin du texte LE connu
                                x_lbl = oriX + L_col1 / 2 - size_lbl.Width / 2
                                y_lbl -= size_lbl.Height / 2 ''on s'occupe de la hauteur
                                ' dessin du texte
                                g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl)
                                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 4
                                LE = "TS " & aci.nomTS(IndTS) & " Larg." & LacierY0.ToString("#0.00") & _
                                   " Long." & Lacier1.ToString("#0.00")
                                'récupération des dimensions
                                size_lbl = g.MeasureString(LE, myFont)
                            Else
                                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + 3 * H_Lig2 / 4
                                ''position X dessin du texte LE connu
                                x_lbl = oriX + L_col1 / 2 - size_lbl.Width / 2
                                y_lbl -= size_lbl.Height / 2 ''on s'occupe de la hauteur
                                ' dessin du texte
                                g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl)
                                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + 3 * H_Lig2 / 4
                                LE = "         Largeur: " & LacierY0.ToString("#0.00")
                            End If
                    End Select
                End If
            Case 2 'Cadres
                ' Stirrups always use one centred line, whatever Nb_Model and branchement are.
                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                ''position X dessin du texte LE connu
                x_lbl = oriX + L_col1 / 2 - size_lbl.Width / 2
                y_lbl -= size_lbl.Height / 2 ''on s'occupe de la hauteur
                ' dessin du texte
                g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl)
                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                ' Diameter is in metres shown in mm, length in metres shown in cm, and spacing in
                ' metres shown in cm. For example, nbar = 4, φHA = 0.008, Lacier1 = 1.25 and
                ' Scourant = 0.15 give "4 HA8 x 125 - S = 15.0". The "#" format prints nothing for
                ' a length that rounds to 0, and "#.0" prints ".5" for 0.5.
                LE = nbar.ToString & " HA" & (φHA * 1000).ToString("#") & _
                " x " & (Lacier1 * 100).ToString("#") & " - S = " & (Scourant * 100).ToString("#.0")

                'récupération des dimensions
                size_lbl = g.MeasureString(LE, myFont)
        End Select
        ' Draws the description left-aligned in column 2, centred vertically on the y_lbl set
        ' above. Support values outside 1 to 3 leave the description undrawn.
        Select Case Support
            Case 1
                size_lbl = g.MeasureString(LE, myFont)
                x_lbl = oriX + L_col1 + 2
                y_lbl -= size_lbl.Height / 2
                g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl)
            Case 2
                size_lbl = g.MeasureString(LE, myFont8)
                x_lbl = oriX + L_col1 + 1
                y_lbl -= size_lbl.Height / 2
                g.DrawString(LE, myFont8, myBrush, x_lbl, y_lbl)
            Case 3
                size_lbl = g.MeasureString(LE, myFont8)
                x_lbl = oriX + L_col1 + 1
                y_lbl -= size_lbl.Height / 2
                g.DrawString(LE, myFont8, myBrush, x_lbl, y_lbl)
        End Select
        ''AFFICHAGE DES CHIFFRES
        If Type_Acier = 1 And branchement = 1 Or Type_Acier = 2 Then
            ' Reached for the first line of a mesh entry and for every stirrup entry, because And
            ' binds tighter than Or. This keeps the figure from being drawn twice on a two-line
            ' row. x_lbl is the centre of column 3 and is passed to the figure routines.
            x_lbl = oriX + L_col1 + L_col2 + L_col3 / 2 ''attention rappel pour TS x_lbl est centré et pas pour cadre
            y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
            Dim LBarreAcier As Double
            ' Appui 1 uses the L1x values and X2acier, while Appui 2 uses the L2x values and Lx -
            ' X1acier, so the caller must pass both sets consistently.
            Select Case Appui
                Case 1
                    ' An exact zero for L12Acier means no bend. The bar length is then Lacier1
                    ' itself, and column 4 shows "S.O." instead of a diameter.
                    If L12Acier = 0 Then ''acier pas courbé
                        LBarreAcier = Lacier1 ''la longueur = Lacier1
                        Select Case Support
                            Case 1
                                Figure8(g, Support, mypen, myBrush, myFont, LBarreAcier, x_lbl, y_lbl, 4, 1, L13acier, X2acier, 1)
                            Case 2
                                Figure8(g, Support, mypen, myBrush, myFont8, LBarreAcier, x_lbl, y_lbl, 4, 1, L13acier, X2acier, 1)
                            Case 3
                                Figure8(g, Support, mypen, myBrush, myFont8, LBarreAcier, x_lbl, y_lbl, 4, 1, L13acier, X2acier, 1)
                        End Select
                        ' "S.O." is measured and drawn with myFont for every Support value, unlike
                        ' the diameter text, which uses myFont8.
                        LE = "S.O."
                        size_lbl = g.MeasureString(LE, myFont)
                        x_lbl = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - size_lbl.Width / 2
                        g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl - size_lbl.Height / 2)

                    End If
                    ' Only a bend above 1 cm (0.01 m) draws the bent figure. A value between 0 and
                    ' 0.01 inclusive matches neither test, so columns 3 and 4 stay empty for that
                    ' row.
                    If L12Acier > 1 / 100 Then
                        ' The straight part of a bent bar is computed from the mandrel diameter,
                        ' the anchorage, the distance to the end and the bar diameter, as
                        ' Longueur_Acier_Droit shows.
                        LBarreAcier = Longueur_Acier_Droit(φDM1, L13acier, X2acier, φHA)
                        Select Case Support
                            Case 1
                                Figure10(g, Support, mypen, myBrush, myFont, LBarreAcier, x_lbl, y_lbl, L11Acier)
                            Case 2
                                Figure10(g, Support, mypen, myBrush, myFont8, LBarreAcier, x_lbl, y_lbl, L11Acier)
                            Case 3
                                Figure10(g, Support, mypen, myBrush, myFont8, LBarreAcier, x_lbl, y_lbl, L11Acier)
                        End Select
                        'affichage du texte diamêtre
                        If Support = 1 Then
                            ' Support 1 gets the full label: φDM1 = 0.012 m gives "Ø = 12 mm",
                            ' while other supports get just "12".
                            LE = "Ø = " & (φDM1 * 1000).ToString("#0") & " mm"
                        Else
                            LE = (φDM1 * 1000).ToString("#0")
                        End If
                        ' The diameter is measured with myFont8 for every Support, so centring in
                        ' column 4 matches the font actually used to draw it.
                        size_lbl = g.MeasureString(LE, myFont8)
                        x_lbl = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - size_lbl.Width / 2
                        g.DrawString(LE, myFont8, myBrush, x_lbl, y_lbl - size_lbl.Height / 2)

                    End If
                Case 2
                    ' Same straight-bar rule as Appui 1, but it passes L23acier, Lacier2 and end
                    ' code 2 to the figure.
                    If L22Acier = 0 Then ''acier pas courbé

                        LBarreAcier = Lacier1 ''la longueur = Lacier1
                        Select Case Support
                            Case 1
                                Figure8(g, Support, mypen, myBrush, myFont, LBarreAcier, x_lbl, y_lbl, 4, 1, L23acier, Lacier2, 2)
                            Case 2
                                Figure8(g, Support, mypen, myBrush, myFont8, LBarreAcier, x_lbl, y_lbl, 4, 1, L23acier, Lacier2, 2)
                            Case 3
                                Figure8(g, Support, mypen, myBrush, myFont8, LBarreAcier, x_lbl, y_lbl, 4, 1, L23acier, Lacier2, 2)
                        End Select
                        LE = "S.O."
                        size_lbl = g.MeasureString(LE, myFont)
                        x_lbl = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - size_lbl.Width / 2
                        g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl - size_lbl.Height / 2)

                    End If
                    If L22Acier > 1 / 100 Then

                        ' At this end the distance term is taken from the other side of the span:
                        ' Lx - X1acier. For example, Lx = 4.00 and X1acier = 3.40 give 0.60.
                        LBarreAcier = Longueur_Acier_Droit(φDM1, L23acier, Lx - X1acier, φHA)
                        Select Case Support
                            Case 1
                                Figure9(g, Support, mypen, myBrush, myFont, LBarreAcier, x_lbl, y_lbl, L21Acier)
                            Case 2
                                Figure9(g, Support, mypen, myBrush, myFont8, LBarreAcier, x_lbl, y_lbl, L21Acier)
                            Case 3
                                Figure9(g, Support, mypen, myBrush, myFont8, LBarreAcier, x_lbl, y_lbl, L21Acier)
                        End Select
                        'affichage du texte diamêtre
                        If Support = 1 Then
                            LE = "Ø = " & (φDM1 * 1000).ToString("#0") & " mm"
                        Else
                            LE = (φDM1 * 1000).ToString("#0")
                        End If
                        size_lbl = g.MeasureString(LE, myFont8)
                        x_lbl = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - size_lbl.Width / 2
                        g.DrawString(LE, myFont8, myBrush, x_lbl, y_lbl - size_lbl.Height / 2)

                    End If
            End Select

        End If
        ''NBRE DE PANNEAUX
        If Type_Acier = 1 Then
            ' The panel count is written for mesh only, in column 5.
            If branchement = 1 Then
                LE = nbrePanneaux.ToString("#0")
            Else
                ' The custom format "1" has no digit placeholder, so a positive count prints as
                ' the literal "1" on a second line.
                LE = nbrePanneaux.ToString("1")
            End If
            size_lbl = g.MeasureString(LE, myFont)
            x_lbl = oriX + L_col1 + L_col2 + L_col3 + L_col4 + L_col5 / 2 - size_lbl.Width / 2
            ' Uses the same vertical slot as the description, so the count lines up with its own
            ' text line.
            Select Case Nb_Model
                Case 1 'schéma a 1 ligne
                    y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                Case 2 'schéma 2 lignes
                    If branchement = 1 Then
                        y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 4
                    Else
                        y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + 3 * H_Lig2 / 4
                    End If
            End Select

            g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl - size_lbl.Height / 2)
        End If
        ' The rule sits at the bottom edge of row i_tot, which is 190 with the example numbers
        ' above. A second line redraws the same rule, since i_tot did not move.
        y_lbl = oriY + H_lig1 + i_tot * H_Lig2
        g.DrawLine(mypen, oriX, y_lbl, oriX + L_col1 + L_col2 + L_col3 + L_col4 + L_col5, y_lbl)
    End Sub
    ''' <summary>
    ''' Returns φDM/2 + L3 + X2acier + φHA, all in metres. For example, 0.012, 0.30, 0.50 and 0.010
    ''' give 0.006 + 0.30 + 0.50 + 0.010 = 0.816.
    ''' </summary>
    Private Function Longueur_Acier_Droit(φDM As Double, L3 As Double, X2acier As Double, φHA As Double) As Double
        Return (φDM / 2 + L3 + X2acier + φHA)
    End Function
#End Region

#Region "Nomenclature Appuis Modèle Supérieur"
    ''' <summary>
    ''' Draws one schedule entry for a support between two spans. Mesh takes its lengths from the
    ''' arguments and its width from PlanCont(i1).TS_AppG(i - 1).LacierY(i2). Stirrups read their
    ''' lengths from the right-hand top layer of span i1 - 1 and the left-hand top layer of span i1,
    ''' so stirrup calls need i1 ≥ 1 and i ≥ 1.
    ''' </summary>
    Private Sub Nomenclature_Mod_Sup_Intermediaire(g As Drawing.Graphics, oriX As Single, oriY As Single, _
                                L_col1 As Single, L_col2 As Single, L_col3 As Single, L_col4 As Single, L_col5 As Single, _
                                H_lig1 As Single, H_Lig2 As Single, ByRef i_tot As Integer, ByRef i_num As Integer, _
                            Support As Integer, mypen As Drawing.Pen, myBrush As Drawing.SolidBrush, _
                            myFont As Drawing.Font, myFont8 As Drawing.Font, i As Integer, i1 As Integer, i2 As Integer, _
                            IndTS As Integer, Lacier1 As Double, Lacier2 As Double, Lacier2p As Double, LappD As Double, _
                            nbrePanneaux As Integer, Type_Acier As Integer, nbar As Integer, φHA As Double, Scourant As Double, _
                            Optional branchement As Integer = 1, Optional Nb_Model As Integer = 1)

        ' Type_acier = 1 : acier transversaux ; = 2 : cadre

        Dim LE As String = String.Empty

        ' Same row rule as the end-support routine: a second line keeps i_tot, and anything else
        ' opens the next row.
        If branchement = 2 Then
            'deuxieme ligne après
            i_tot = i_tot
        Else
            'une seule ligne ou incrémentation première
            i_tot += 1
        End If
        i_num += 1
        LE = i_num.ToString("#0")
        Dim size_lbl As Drawing.SizeF = g.MeasureString(LE, myFont)
        ' Centres the item number in column 1 once. Later recomputations still use this same
        ' size_lbl, so they give the same x.
        Dim x_lbl As Single = oriX + L_col1 / 2 - size_lbl.Width / 2
        Dim y_lbl As Single
        Dim LCoupleAcier1, LCoupleAcier2, LCoupleAcier2p As Double
        Select Case Type_Acier
            Case 1  ''acier transversaux
                'dessin texte de l'acier Transversal
                If Support = 1 Then
                    'on affiche le type de fers
                    Select Case Nb_Model
                        Case 1 ''schéma à 1 lign par acier 
                            y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                            y_lbl -= size_lbl.Height / 2 ''on s'occupe de la hauteur
                            ' dessin du texte
                            g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl)
                            ' The width shown comes from the left-support mesh data of span i1,
                            ' indexed by i - 1 and i2, not from an argument.
                            LE = "TS " & aci.nomTS(IndTS) & " - Largeur: " & PlanCont(i1).TS_AppG(i - 1).LacierY(i2).ToString("#0.00") & _
                            "  - Longueur: " & Lacier1.ToString("#0.00")
                            'récupération des dimensions
                            size_lbl = g.MeasureString(LE, myFont)
                            ''dessin de TS
                            y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                        Case 2 ''Schéma à 2 lignes par acier

                            If branchement = 1 Then
                                ''TS 
                                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 4
                                y_lbl -= size_lbl.Height / 2 ''on s'occupe de la hauteur
                                ' dessin du texte
                                g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl)
                                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 4
                                LE = "TS " & aci.nomTS(IndTS) & " - Largeur: " & PlanCont(i1).TS_AppG(i - 1).LacierY(i2).ToString("#0.00") & _
                                   "  - Longueur: " & Lacier1.ToString("#0.00")
                                'récupération des dimensions
                                size_lbl = g.MeasureString(LE, myFont)
                            Else
                                ' size_lbl still measures the item number here, so x_lbl keeps its
                                ' column-1 centre.
                                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + 3 * H_Lig2 / 4
                                ''position X dessin du texte LE connu
                                x_lbl = oriX + L_col1 / 2 - size_lbl.Width / 2
                                y_lbl -= size_lbl.Height / 2 ''on s'occupe de la hauteur
                                ' dessin du texte
                                g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl)
                                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + 3 * H_Lig2 / 4
                                LE = "         Largeur: " & PlanCont(i1).TS_AppG(i - 1).LacierY(i2).ToString("#0.00")
                            End If
                    End Select
                Else 'Autres que support 1
                    Select Case Nb_Model
                        Case 1 ''schéma à une ligne par acier
                            ''TS 
                            y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                            y_lbl -= size_lbl.Height / 2 ''on s'occupe de la hauteur
                            ' dessin du texte
                            g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl)
                            LE = "TS " & aci.nomTS(IndTS) & " Larg." & PlanCont(i1).TS_AppG(i - 1).LacierY(i2).ToString("#0.00") & _
                                " Long. " & Lacier1.ToString("#0.00")
                            'récupération des dimensions
                            size_lbl = g.MeasureString(LE, myFont)
                            ''dessin de TS
                            y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                        Case 2 'Schéma à 2 lignes par acier
                            If branchement = 1 Then
                                ''TS 
                                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 4
                                y_lbl -= size_lbl.Height / 2 ''on s'occupe de la hauteur
                                ' dessin du texte
                                g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl)
                                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 4
                                LE = "TS " & aci.nomTS(IndTS) & " Larg." & PlanCont(i1).TS_AppG(i - 1).LacierY(i2).ToString("#0.00") & _
                                   " Long." & Lacier1.ToString("#0.00")
                                'récupération des dimensions
                                size_lbl = g.MeasureString(LE, myFont)

                            Else
                                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + 3 * H_Lig2 / 4
                                ''position X dessin du texte LE connu
                                x_lbl = oriX + L_col1 / 2 - size_lbl.Width / 2
                                y_lbl -= size_lbl.Height / 2 ''on s'occupe de la hauteur
                                ' dessin du texte
                                g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl)
                                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + 3 * H_Lig2 / 4
                                LE = "         Largeur: " & PlanCont(i1).TS_AppG(i - 1).LacierY(i2).ToString("#0.00")
                            End If
                    End Select
                End If
                ' For mesh, the three lengths sent to the figure are the caller's Lacier1, Lacier2
                ' and Lacier2p as given.
                LCoupleAcier1 = Lacier1
                LCoupleAcier2 = Lacier2
                LCoupleAcier2p = Lacier2p
            Case 2 'cadres
                'dessin TEXTUEL('acier cadres
                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                y_lbl -= size_lbl.Height / 2 ''on s'occupe de la hauteur
                ' dessin du texte
                g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl)
                ' Reset to the row centre so the Support block can centre the description by its
                ' own height.
                y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                ''variable LE correspondant au texte à dessiner
                LE = nbar.ToString & " HA" & (φHA * 1000).ToString("#") & _
                " x " & (PlanCont(i1 - 1).LitSupD(i - 1).Lacier1 * 100).ToString("#0") & " - S = " & (Scourant * 100).ToString("#0.0")

                ' The stirrup length is read from span i1 - 1's right-hand top layer. The same
                ' value appears in cm in the description and is passed to the figure.
                LCoupleAcier1 = PlanCont(i1 - 1).LitSupD(i - 1).Lacier1
                ' Remaining distance on the left span: its Lx minus that layer's X1acier. For
                ' example, 5.00 - 4.20 = 0.80.
                LCoupleAcier2 = PlanCont(i1 - 1).Lx - PlanCont(i1 - 1).LitSupD(i - 1).X1acier
                ' The third length comes from span i1's left-hand top layer, so both adjacent
                ' spans must have data at index i - 1.
                LCoupleAcier2p = PlanCont(i1).LitSupG(i - 1).X2acier  ''tirée des appuis de gauche 
        End Select

        ' Column 2 description. Support 1 uses myFont with a 2-unit inset, and supports 2 and 3
        ' use myFont8 with a 1-unit inset.
        Select Case Support
            Case 1
                size_lbl = g.MeasureString(LE, myFont)
                x_lbl = oriX + L_col1 + 2
                y_lbl -= size_lbl.Height / 2
                g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl)
            Case 2
                size_lbl = g.MeasureString(LE, myFont8)
                x_lbl = oriX + L_col1 + 1
                y_lbl -= size_lbl.Height / 2
                g.DrawString(LE, myFont8, myBrush, x_lbl, y_lbl)
            Case 3
                size_lbl = g.MeasureString(LE, myFont8)
                x_lbl = oriX + L_col1 + 1
                y_lbl -= size_lbl.Height / 2
                g.DrawString(LE, myFont8, myBrush, x_lbl, y_lbl)
        End Select
        ''AFFICHAGE DES CHIFFRES
        If Type_Acier = 1 And branchement = 1 Or Type_Acier = 2 Then

            ' The figure is drawn once per entry, as in the end-support routine. Here it is always
            ' Figure8 with code 3, and LappD is passed as its final argument.
            x_lbl = oriX + L_col1 + L_col2 + L_col3 / 2 ''attention rappel pour TS x_lbl est centré et pas pour cadre
            y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
            Select Case Support
                Case 1
                    Figure8(g, Support, mypen, myBrush, myFont, LCoupleAcier1, x_lbl, y_lbl, 3, 1, LCoupleAcier2, LCoupleAcier2p, LappD)
                Case 2
                    Figure8(g, Support, mypen, myBrush, myFont8, LCoupleAcier1, x_lbl, y_lbl, 3, 1, LCoupleAcier2, LCoupleAcier2p, LappD)
                Case 3
                    Figure8(g, Support, mypen, myBrush, myFont8, LCoupleAcier1, x_lbl, y_lbl, 3, 1, LCoupleAcier2, LCoupleAcier2p, LappD)
            End Select
            ' An intermediate entry never shows a diameter, so column 4 always reads "S.O.".
            LE = "S.O."
            size_lbl = g.MeasureString(LE, myFont)
            x_lbl = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - size_lbl.Width / 2
            g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl - size_lbl.Height / 2)

        End If
        ''NBRE DE PANNEAUX
        If Type_Acier = 1 Then
            If branchement = 1 Then
                LE = nbrePanneaux.ToString("#0")
            Else
                ' As above, the format "1" prints the literal "1" for a second line rather than
                ' the panel count.
                LE = nbrePanneaux.ToString("1")
            End If

            size_lbl = g.MeasureString(LE, myFont)
            x_lbl = oriX + L_col1 + L_col2 + L_col3 + L_col4 + L_col5 / 2 - size_lbl.Width / 2
            Select Case Nb_Model
                Case 1 'schéma a 1 ligne
                    y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                Case 2 'schéma 2 lignes
                    If branchement = 1 Then
                        y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 4
                    Else
                        y_lbl = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + 3 * H_Lig2 / 4
                    End If
            End Select
            g.DrawString(LE, myFont, myBrush, x_lbl, y_lbl - size_lbl.Height / 2)
        End If
        ' Closes row i_tot across all five columns. The y value is H_Lig2 below the top of the row
        ' whose centre was used for the text.
        y_lbl = oriY + H_lig1 + i_tot * H_Lig2
        g.DrawLine(mypen, oriX, y_lbl, oriX + L_col1 + L_col2 + L_col3 + L_col4 + L_col5, y_lbl)
    End Sub
#End Region

End Module
