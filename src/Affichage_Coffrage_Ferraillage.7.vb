' Draws the steel schedule ("nomenclature des aciers") tables onto a GDI+ Graphics surface, as a
' grid of numbered rows with columns for item number, bar or mesh description, bent shape, mandrel
' and quantity. The large routine builds a whole table by itself, near the right edge of the
' drawing. It writes a title and header, then adds rows in three passes over PlanCont: mesh at
' joints, mesh at lateral edges and trimmer bars around openings. It closes the column lines once
' the last row is known and adds footnotes. Nomenclature_Mod_Inf draws one row into a grid laid
' out elsewhere and advances the caller's item counter by reference. Both hand the bent shape to
' the FigureN routines, with the same pen, brush, font and Support value the table uses.
Partial Module Affichage_Coffrage_Ferraillage

    ''' <summary>
    ''' Lays out and fills the whole table in one pass, in drawing units of g. Support picks one of
    ''' three size presets, and largeur places the table against the right edge. Hauteur is never
    ''' read. Two counters run through all three row passes: i counts grid rows, each H_Lig2 tall,
    ''' and i_tot counts numbered items. A row can hold one item or two, so i_tot can run ahead of
    ''' i.
    ''' </summary>
    Private Sub Affichage_Nomenclature_Acier_inf_Complementaires_Predalles(ByVal g As Graphics,
                                                                           ByVal Support As Integer, ByVal Niveau As Integer,
                                                                           ByVal largeur As Integer, ByVal Hauteur As Integer)

        Dim m_string As String
        Dim mypen As Pen = New Pen(Color.Black, 1)
        Dim myBrush As SolidBrush = New SolidBrush(Color.Black)
        Dim myFont As Font
        Dim myFont8 As Font

        'Déclaration des variables
        Dim oriX As Single
        Dim oriY As Single
        Dim frmX As Single
        Dim frmY As Single
        Dim L_texte As Single
        '
        Dim L1_col1 As Single
        Dim L_col2 As Single
        Dim L_col3 As Single
        Dim L_col4 As Single
        Dim L_col5 As Single
        Dim H_lig1 As Single
        Dim H_Lig2 As Single
        Dim Lsup As Double
        Dim L13sup As Double
        'Dimensionnement des lignes de la futur légende
        Select Case Support
            Case 1
                L1_col1 = 20
                L_col2 = 250 'Cm
                L_col3 = 100 'Cm
                L_col4 = 60
                L_col5 = 40
                ' The table is 20+250+100+60+40 = 470 wide, so oriX = largeur - 490. With Support
                ' 2 it is 300 wide and oriX = largeur - 320. With Support 3 it is 108 wide and
                ' oriX = largeur - 118.
                oriX = largeur - L1_col1 - L_col2 - L_col3 - L_col4 - L_col5 - 20
                oriY = 20
                H_lig1 = 20
                H_Lig2 = 50
            Case 2
                L1_col1 = 20
                L_col2 = 150 'Cm
                L_col3 = 65 'Cm
                L_col4 = 35
                L_col5 = 30
                oriX = largeur - L1_col1 - L_col2 - L_col3 - L_col4 - L_col5 - 20
                oriY = 20
                H_lig1 = 20
                H_Lig2 = 40
                mypen = New Pen(Color.Black, 1)
                myBrush = New SolidBrush(Color.Black)
            Case 3
                L1_col1 = 8 'Cm
                L_col2 = 55 'Cm
                L_col3 = 25 'Cm
                L_col4 = 10
                L_col5 = 10
                oriX = largeur - L1_col1 - L_col2 - L_col3 - L_col4 - L_col5 - 10
                oriY = 5
                H_lig1 = 8
                H_Lig2 = 10
                ' The smallest preset draws with a 0.1-wide pen, so its lines stay thin at that
                ' scale.
                mypen = New Pen(Color.Black, 0.1)
                myBrush = New SolidBrush(Color.Black)
        End Select

        'Ecriture du titre
        m_string = "NOMENCLATURE DES ACIERS"
        myFont8 = New Font("Times New Roman", 8, FontStyle.Regular)
        Dim myFont10b As Font = New Font("Times New Roman", 10, FontStyle.Bold)
        Dim strSize As SizeF
        strSize = g.MeasureString(m_string, myFont10b)
        frmX = oriX
        ' With Support 1 the title sits above oriY, 2 units clear of the grid, and the grid keeps
        ' its origin. With Supports 2 and 3 the title sits at oriY, and the grid is pushed down by
        ' the title height plus 1. Every later y is computed from the moved oriY.
        Select Case Support
            Case 1
                frmY = oriY - strSize.Height - 2
            Case 2
                frmY = oriY
                oriY += strSize.Height + 1
            Case 3
                frmY = oriY
                oriY += strSize.Height + 1
        End Select
        g.DrawString(m_string, myFont10b, myBrush, frmX, frmY)

        myFont = New Font("Times New Roman", 10, FontStyle.Regular)

        'Dessin de la grille
        L_texte = oriX + L1_col1 + L_col2 + L_col3 + L_col4 + L_col5

        ' Top and bottom borders of the header row, which is H_lig1 tall. H_lig1 and H_Lig1 are
        ' the same variable, since Visual Basic ignores case.
        g.DrawLine(mypen, oriX, oriY, L_texte, oriY)
        g.DrawLine(mypen, oriX, oriY + H_Lig1, L_texte, oriY + H_Lig1)

        frmX = oriX
        frmY = oriY + H_Lig1
        ' These six verticals close only the header row. The full-height column lines are drawn
        ' after the last data row, when its bottom y is known.
        g.DrawLine(mypen, frmX, oriY, frmX, frmY)
        frmX = oriX + L1_col1
        g.DrawLine(mypen, frmX, oriY, frmX, frmY)
        frmX = oriX + L1_col1 + L_col2
        g.DrawLine(mypen, frmX, oriY, frmX, frmY)
        frmX = oriX + L1_col1 + L_col2 + L_col3
        g.DrawLine(mypen, frmX, oriY, frmX, frmY)
        frmX = oriX + L1_col1 + L_col2 + L_col3 + L_col4
        g.DrawLine(mypen, frmX, oriY, frmX, frmY)
        frmX = oriX + L1_col1 + L_col2 + L_col3 + L_col4 + L_col5
        g.DrawLine(mypen, frmX, oriY, frmX, frmY)

        '************Dessin des données **************************
        'Numéro
        m_string = "N°"
        strSize = g.MeasureString(m_string, myFont)
        ' Each header label is centred in its cell as cell start + width/2 - text width/2. With
        ' Support 1 the "N°" cell runs from oriX to oriX+20, so the label is centred on oriX+10.
        frmX = oriX + L1_col1 / 2 - strSize.Width / 2
        frmY = oriY + H_Lig1 / 2 - strSize.Height / 2
        g.DrawString(m_string, myFont, myBrush, frmX, frmY)
        'Armature sup
        m_string = "Armatures"
        strSize = g.MeasureString(m_string, myFont)
        frmX = oriX + L1_col1 + L_col2 / 2 - strSize.Width / 2
        frmY = oriY + H_Lig1 / 2 - strSize.Height / 2
        g.DrawString(m_string, myFont, myBrush, frmX, frmY)
        'Forme
        m_string = "Forme"
        strSize = g.MeasureString(m_string, myFont)
        frmX = oriX + L1_col1 + L_col2 + L_col3 / 2 - strSize.Width / 2
        frmY = oriY + H_Lig1 / 2 - strSize.Height / 2
        g.DrawString(m_string, myFont, myBrush, frmX, frmY)
        'Mandrin
        If Support = 1 Then
            m_string = "Mandrin"
        Else
            m_string = "DM"
        End If
        strSize = g.MeasureString(m_string, myFont)
        frmX = oriX + L1_col1 + L_col2 + L_col3 + L_col4 / 2 - strSize.Width / 2
        frmY = oriY + H_Lig1 / 2 - strSize.Height / 2
        g.DrawString(m_string, myFont, myBrush, frmX, frmY)
        'Nombre
        If Support = 1 Then
            m_string = "Nombre"
        Else : m_string = "Nbre"
        End If
        ' The quantity header always uses the 8-point font, whatever the preset, so it fits the
        ' narrow last column.
        strSize = g.MeasureString(m_string, myFont8)
        frmX = oriX + L1_col1 + L_col2 + L_col3 + L_col4 + L_col5 / 2 - strSize.Width / 2
        frmY = oriY + H_Lig1 / 2 - strSize.Height / 2
        g.DrawString(m_string, myFont8, myBrush, frmX, frmY)

        ' Body text is 10-point for Support 1 and 8-point otherwise. This replaces the 10-point
        ' header font for all rows below.
        If Support = 1 Then myFont = New Font("Times New Roman", 10, FontStyle.Regular) _
            Else myFont = New Font("Times New Roman", 8, FontStyle.Regular)

        ' i and i_tot start at zero before the first pass and carry on through the edge and
        ' opening passes. This keeps row positions and item numbers running on across the whole
        ' table.
        Dim i As Integer = 0
        Dim i_tot As Integer = 0
        Dim j As Integer
        ' frmY starts a quarter of the way down the first data row, and each pass through the loop
        ' leaves it a quarter down the next row. Text is placed by offsets from this quarter line.
        frmY = oriY + H_Lig1 + H_Lig2 / 4
        For j = 1 To PlanCont.Count
            Dim Pr As Plancher = PlanCont.Item(j - 1)
            With Pr.Prefa_TS_joint
                '**************Dessin des armature centrale ****************************************
                Dim dec_sup As Single
                Dim dec_inf As Single
                'Nombre
                If .LacierY.Count = 2 Then dec_inf = 0 Else dec_inf = H_Lig2 / 4
                i_tot += 1
                i += 1
                ' The "#" format prints i_tot as plain digits. i_tot is at least 1 here, so the
                ' cell is never left blank.
                m_string = i_tot.ToString("#")
                strSize = g.MeasureString(m_string, myFont)
                frmX = oriX + L1_col1 / 2 - strSize.Width / 2
                Dim frmY_sup As Single = frmY + dec_inf - strSize.Height / 2
                g.DrawString(m_string, myFont, myBrush, frmX, frmY_sup)
                'Armature sup
                If Support = 1 Then
                    ' The description combines the mesh name looked up by indTS, the first width
                    ' in LacierY and the length Lacier1 with two decimals. Support 1 spells the
                    ' words out, and the smaller presets abbreviate them.
                    m_string = " TS " & aci.nomTS(.indTS) & " - Largeur: " & .LacierY(0).ToString & " -Longueur : " & .Lacier1.ToString("#0.00")
                Else
                    m_string = " TS " & aci.nomTS(.indTS) & " Larg. " & .LacierY(0).ToString & " Long." & .Lacier1.ToString("#0.00")
                End If
                strSize = g.MeasureString(m_string, myFont)
                frmX = oriX + L1_col1 + 2
                frmY_sup = frmY + dec_inf - strSize.Height / 2
                g.DrawString(m_string, myFont, myBrush, frmX, frmY_sup)
                'Dessin de TS
                dec_sup = H_Lig2 / 4
                frmX = oriX + L1_col1 + L_col2 + L_col3 / 2
                frmY_sup = frmY + dec_sup
                Lsup = .Lacier1
                ' The two end lengths are equal, and together with Prefa_esp they add up to
                ' Lacier1. For example, Lacier1 = 1.20 and Prefa_esp = 0.20 give L13sup = 0.50 on
                ' each side.
                L13sup = (.Lacier1 - PlanCont.Item(j - 1).Prefa_esp) / 2
                Figure8(g, Support, mypen, myBrush, myFont, Lsup, frmX, frmY_sup, 5, 1, L13sup, L13sup, PlanCont.Item(j - 1).Prefa_esp)
                'Mandrin
                m_string = "S.O."
                strSize = g.MeasureString(m_string, myFont)
                frmX = oriX + L1_col1 + L_col2 + L_col3 + L_col4 / 2 - strSize.Width / 2
                g.DrawString(m_string, myFont, myBrush, frmX, frmY_sup - strSize.Height / 2)

                '       appui sud
                'Nombre
                If .LacierY.Count = 2 Then dec_inf = 0 Else dec_inf = H_Lig2 / 4
                ' The panel count from nbrePanneaux shares the row's first item line, so it is
                ' centred when there is one width and on the quarter line when there are two.
                m_string = .nbrePanneaux.ToString
                strSize = g.MeasureString(m_string, myFont)
                frmX = oriX + L1_col1 + L_col2 + L_col3 + L_col4 + L_col5 / 2 - strSize.Width / 2
                frmY_sup = frmY + dec_inf - strSize.Height / 2
                g.DrawString(m_string, myFont, myBrush, frmX, frmY_sup)
                ' A second width adds another numbered item in the lower half of the same row. Its
                ' label uses LacierY(1), its quantity is a fixed "1", and it gets no second shape.
                If .LacierY.Count = 2 Then
                    'Dessin de la 2eme ligne
                    '  numéro
                    i_tot += 1
                    m_string = i_tot.ToString("#")
                    strSize = g.MeasureString(m_string, myFont)
                    frmX = oriX + L1_col1 / 2 - strSize.Width / 2
                    ' frmY is the quarter line, so adding half a row puts this text on the
                    ' three-quarter line.
                    Dim frmY_inf As Single = frmY + H_Lig2 / 2 - strSize.Height / 2
                    g.DrawString(m_string, myFont, myBrush, frmX, frmY_inf)
                    'Largeur
                    If Support = 1 Then
                        m_string = " TS " & aci.nomTS(.indTS) & " - Largeur: " & .LacierY(1).ToString & " -Longueur : " & .Lacier1.ToString("#0.00")
                    Else
                        m_string = " TS " & aci.nomTS(.indTS) & " Larg." & .LacierY(1).ToString & " Long." & .Lacier1.ToString("#0.00")
                    End If
                    strSize = g.MeasureString(m_string, myFont)
                    frmX = oriX + L1_col1 + 2
                    frmY_inf = frmY + H_Lig2 / 2 - strSize.Height / 2
                    g.DrawString(m_string, myFont, myBrush, frmX, frmY_inf)
                    'Dessin de TS dans l'appui sud
                    m_string = "1"
                    strSize = g.MeasureString(m_string, myFont)
                    strSize = g.MeasureString(m_string, myFont)
                    frmX = oriX + L1_col1 + L_col2 + L_col3 + L_col4 + L_col5 / 2 - strSize.Width / 2
                    frmY_inf = frmY + H_Lig2 / 2 - strSize.Height / 2
                    g.DrawString(m_string, myFont, myBrush, frmX, frmY_inf)
                End If
            End With
            ' Each Plancher takes exactly one row, so i rises once per loop even when two items
            ' were numbered. The row's bottom border is drawn at i rows below the header, and frmY
            ' moves to the next row's quarter line.
            frmY = oriY + H_Lig1 + i * H_Lig2
            g.DrawLine(mypen, oriX, frmY, oriX + L1_col1 + L_col2 + L_col3 + L_col4 + L_col5, frmY)
            frmY = frmY + H_Lig2 / 4
        Next

        For j = 1 To PlanCont.Count
            Dim Pl As Plancher = PlanCont(j - 1)
            With Pl
                ' An edge-mesh row is added only when one of the LappH and LappB lengths exceeds
                ' 0.05 and the Aff.EncastPartiel_1_porteur setting is on. Planchers that fail the
                ' test add no row and no number.
                If (.LappH > 0.05 Or .LappB > 0.05) And Aff.EncastPartiel_1_porteur Then
                    With Pl.Prefa_TS_RiveLaterale
                        i += 1
                        'Nombre
                        i_tot += 1
                        m_string = i_tot.ToString("#")
                        ' In this pass each y is recomputed from i rather than carried in frmY.
                        ' The row top is oriY + H_Lig1 + (i-1)*H_Lig2, and the first item sits a
                        ' quarter row below it. Unlike the joint pass, the item stays on the
                        ' quarter line even when there is only one width.
                        frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + H_Lig2 / 4
                        strSize = g.MeasureString(m_string, myFont)
                        frmX = oriX + L1_col1 / 2 - strSize.Width / 2
                        frmY = frmY - strSize.Height / 2
                        g.DrawString(m_string, myFont, myBrush, frmX, frmY)
                        'Armature sup
                        If Support = 1 Then
                            m_string = " TS " & aci.nomTS(.indTS) & " - Largeur: " & .LacierY(0).ToString & " -Longueur : " & .Lacier1.ToString("#0.00")
                        Else
                            m_string = " TS " & aci.nomTS(.indTS) & " Larg. " & .LacierY(0).ToString & " Long." & .Lacier1.ToString("#0.00")
                        End If
                        frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + H_Lig2 / 4
                        strSize = g.MeasureString(m_string, myFont)
                        frmX = oriX + L1_col1 + 2
                        frmY = frmY - strSize.Height / 2
                        g.DrawString(m_string, myFont, myBrush, frmX, frmY)
                        'Dessin de TS dans l'appui sud
                        frmX = oriX + L1_col1 + L_col2 + L_col3 / 2
                        ' The shape is centred on the row's middle. It is drawn from Lacier2 and
                        ' the edge mesh's L13acier and X2acier lengths, while the text beside it
                        ' prints Lacier1.
                        frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + H_Lig2 / 2
                        Lsup = Pl.Prefa_TS_RiveLaterale.Lacier2
                        Figure8(g, Support, mypen, myBrush, myFont, Lsup, frmX, frmY, 4, 1, .L13acier, .X2acier, 1)
                        m_string = "S.O."
                        strSize = g.MeasureString(m_string, myFont)
                        frmX = oriX + L1_col1 + L_col2 + L_col3 + L_col4 / 2 - strSize.Width / 2
                        g.DrawString(m_string, myFont, myBrush, frmX, frmY - strSize.Height / 2)
                        'Nombre
                        m_string = .nbrePanneaux.ToString
                        strSize = g.MeasureString(m_string, myFont)
                        ' The panel count is placed on the quarter line, beside the first item of
                        ' the row.
                        frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + H_Lig2 / 4
                        frmX = oriX + L1_col1 + L_col2 + L_col3 + L_col4 + L_col5 / 2 - strSize.Width / 2
                        g.DrawString(m_string, myFont, myBrush, frmX, frmY - strSize.Height / 2)
                        ' The row's bottom border is drawn before the optional second item. The
                        ' second item sits inside the same row, so the border does not need to
                        ' move.
                        frmY = oriY + H_Lig1 + i * H_Lig2
                        g.DrawLine(mypen, oriX, frmY, oriX + L1_col1 + L_col2 + L_col3 + L_col4 + L_col5, frmY)
                        If .LacierY.Count = 2 Then
                            'Dessin de la 2eme ligne
                            '  numéro
                            i_tot += 1
                            m_string = i_tot.ToString("#")
                            ' The second item goes on the three-quarter line, 3*H_Lig2/4 below the
                            ' row top.
                            frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + 3 * H_Lig2 / 4
                            strSize = g.MeasureString(m_string, myFont)
                            frmX = oriX + L1_col1 / 2 - strSize.Width / 2
                            frmY = frmY - strSize.Height / 2
                            g.DrawString(m_string, myFont, myBrush, frmX, frmY)
                            'Largeur
                            If Support = 1 Then
                                m_string = " TS " & aci.nomTS(.indTS) & " - Largeur: " & .LacierY(1).ToString & " -Longueur : " & .Lacier1.ToString("#0.00")
                            Else
                                m_string = " TS " & aci.nomTS(.indTS) & " Larg." & .LacierY(1).ToString & " Long." & .Lacier1.ToString("#0.00")
                            End If
                            frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + 3 * H_Lig2 / 4
                            strSize = g.MeasureString(m_string, myFont)
                            frmX = oriX + L1_col1 + 2
                            frmY = frmY - strSize.Height / 2
                            g.DrawString(m_string, myFont, myBrush, frmX, frmY)
                            'Dessin de TS dans l'appui sud
                            m_string = "1"
                            strSize = g.MeasureString(m_string, myFont)
                            frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + 3 * H_Lig2 / 4
                            frmX = oriX + L1_col1 + L_col2 + L_col3 + L_col4 + L_col5 / 2 - strSize.Width / 2
                            g.DrawString(m_string, myFont, myBrush, frmX, frmY - strSize.Height / 2)
                        End If
                    End With
                End If
            End With
        Next


        ' frmY is reset to the bottom of the last row drawn so far. If no opening row follows, the
        ' closing column lines end there. With no rows at all, i = 0 and frmY is the bottom of the
        ' header.
        frmY = oriY + H_Lig1 + i * H_Lig2
        '*******TREMIE*************
        For Each TremiePlancher In PlanCont
            With TremiePlancher
                ' Planchers without openings are skipped before any row is reserved.
                If ._Tremie.Count = 0 Then
                    Continue For
                End If

                For w = 1 To ._Tremie.Count
                    With ._Tremie(w - 1)
                        ' An opening gets rows only if its Lx bar set has at least one bar and
                        ' _type_chevetre is 1. Continue For moves on to the next opening w.
                        If ._HA_Lx.nbar < 1 Or ._type_chevetre <> 1 Then Continue For
                        i += 1
                        'Nombre
                        i_tot += 1
                        m_string = i_tot.ToString("#")
                        frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + H_Lig2 / 4
                        strSize = g.MeasureString(m_string, myFont)
                        frmX = oriX + L1_col1 / 2 - strSize.Width / 2
                        frmY = frmY - strSize.Height / 2
                        g.DrawString(m_string, myFont, myBrush, frmX, frmY)

                        'Armature sup
                        m_string = "R1_" & (PlanCont.IndexOf(TremiePlancher) + 1).ToString & "_" & w.ToString("#")
                        strSize = g.MeasureString(m_string, myFont)
                        frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + H_Lig2 / 4
                        strSize = g.MeasureString(m_string, myFont)
                        frmX = oriX + L1_col1 + 2
                        frmY = frmY - strSize.Height / 2
                        g.DrawString(m_string, myFont, myBrush, frmX, frmY)
                        ' The bar line shows the diameter times 1000 and the length with two
                        ' decimals, so a diameter of 0.012 and a length of 1.6 print as " HA 12 x
                        ' 1.60". The code tag takes the quarter line and this text takes the
                        ' three-quarter line of the same row.
                        m_string = " HA " & (TremiePlancher._Tremie.Item(w - 1)._HA_Lx.φHA * 1000).ToString("#") & " x " & TremiePlancher._Tremie.Item(w - 1)._HA_Lx.Lacier1.ToString("#0.00")
                        'Dessin de TS dans l'appui sud
                        frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + 3 * H_Lig2 / 4
                        strSize = g.MeasureString(m_string, myFont)
                        frmX = oriX + L1_col1 + 2
                        frmY = frmY - strSize.Height / 2
                        g.DrawString(m_string, myFont, myBrush, frmX, frmY)
                        frmX = oriX + L1_col1 + L_col2 + L_col3 / 2
                        frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + H_Lig2 / 2
                        Lsup = TremiePlancher._Tremie.Item(w - 1)._HA_Lx.Lacier1
                        ' A bar at least as long as the Plancher's Lx is drawn with zero end
                        ' parts. A shorter bar is drawn as a middle span equal to the opening's
                        ' _Lx, with two equal ends.
                        If TremiePlancher._Tremie.Item(w - 1)._HA_Lx.Lacier1 >= TremiePlancher.Lx Then
                            Figure8(g, Support, mypen, myBrush, myFont, Lsup, frmX, frmY, 1, 6, 0, 0, 0)
                        Else
                            ' For example, a 1.60 bar across a 1.00 opening gives (1.60 - 1.00) /
                            ' 2 = 0.30 on each side.
                            L13sup = (TremiePlancher._Tremie.Item(w - 1)._HA_Lx.Lacier1 - TremiePlancher._Tremie.Item(w - 1)._Lx) / 2
                            Figure8(g, Support, mypen, myBrush, myFont, Lsup, frmX, frmY, 3, 1, L13sup, L13sup, TremiePlancher._Tremie.Item(w - 1)._Lx)
                        End If
                        m_string = "S.O."
                        strSize = g.MeasureString(m_string, myFont)
                        frmX = oriX + L1_col1 + L_col2 + L_col3 + L_col4 / 2 - strSize.Width / 2
                        g.DrawString(m_string, myFont, myBrush, frmX, frmY - strSize.Height / 2)
                        'Nombre
                        m_string = TremiePlancher._Tremie.Item(w - 1)._HA_Lx.nbar.ToString
                        strSize = g.MeasureString(m_string, myFont)
                        frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + H_Lig2 / 2
                        frmX = oriX + L1_col1 + L_col2 + L_col3 + L_col4 + L_col5 / 2 - strSize.Width / 2
                        g.DrawString(m_string, myFont, myBrush, frmX, frmY - strSize.Height / 2)
                        ' The border under the R1 row is drawn at i rows below the header, before
                        ' i is raised for the R2 row.
                        frmY = oriY + H_Lig1 + i * H_Lig2
                        g.DrawLine(mypen, oriX, frmY, oriX + L1_col1 + L_col2 + L_col3 + L_col4 + L_col5, frmY)

                        '**************************************************************************
                        'Dessin de la 2eme ligne d'acier
                        i += 1
                        '  numéro
                        i_tot += 1
                        ' The R2 row repeats the R1 layout for the _HA_Ly bars: number and code on
                        ' the quarter line, bar text on the three-quarter line, and shape and
                        ' count on the middle.
                        m_string = i_tot.ToString("#")
                        frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + H_Lig2 / 4
                        strSize = g.MeasureString(m_string, myFont)
                        frmX = oriX + L1_col1 / 2 - strSize.Width / 2
                        frmY = frmY - strSize.Height / 2
                        g.DrawString(m_string, myFont, myBrush, frmX, frmY)
                        'Largeur
                        m_string = "R2_" & (PlanCont.IndexOf(TremiePlancher) + 1).ToString & "_" & w.ToString("#")
                        strSize = g.MeasureString(m_string, myFont)
                        frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + H_Lig2 / 4
                        strSize = g.MeasureString(m_string, myFont)
                        frmX = oriX + L1_col1 + 2
                        frmY = frmY - strSize.Height / 2
                        g.DrawString(m_string, myFont, myBrush, frmX, frmY)
                        m_string = " HA " & (TremiePlancher._Tremie.Item(w - 1)._HA_Ly.φHA * 1000).ToString("#") & " x " & TremiePlancher._Tremie.Item(w - 1)._HA_Ly.Lacier1.ToString("#0.00")
                        'Dessin de TS dans l'appui sud
                        frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + 3 * H_Lig2 / 4
                        strSize = g.MeasureString(m_string, myFont)
                        frmX = oriX + L1_col1 + 2
                        frmY = frmY - strSize.Height / 2
                        g.DrawString(m_string, myFont, myBrush, frmX, frmY)
                        frmX = oriX + L1_col1 + L_col2 + L_col3 / 2
                        frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + H_Lig2 / 2
                        Lsup = TremiePlancher._Tremie.Item(w - 1)._HA_Ly.Lacier1
                        ' The Ly bars are always drawn as a middle span equal to the opening's _Ly
                        ' with two equal ends. No comparison with the Plancher's size is made
                        ' here.
                        L13sup = (TremiePlancher._Tremie.Item(w - 1)._HA_Ly.Lacier1 - TremiePlancher._Tremie.Item(w - 1)._Ly) / 2
                        Figure8(g, Support, mypen, myBrush, myFont, Lsup, frmX, frmY, 3, 1, L13sup, L13sup, TremiePlancher._Tremie.Item(w - 1)._Ly)
                        'Nombre
                        m_string = TremiePlancher._Tremie.Item(w - 1)._HA_Ly.nbar.ToString
                        strSize = g.MeasureString(m_string, myFont)
                        frmY = oriY + H_Lig1 + (i - 1) * H_Lig2 + H_Lig2 / 2
                        frmX = oriX + L1_col1 + L_col2 + L_col3 + L_col4 + L_col5 / 2 - strSize.Width / 2
                        g.DrawString(m_string, myFont, myBrush, frmX, frmY - strSize.Height / 2)
                        frmY = oriY + H_Lig1 + i * H_Lig2
                        g.DrawLine(mypen, oriX, frmY, oriX + L1_col1 + L_col2 + L_col3 + L_col4 + L_col5, frmY)
                    End With
                Next
            End With
        Next
        ' All six column lines now run from the top of the header down to frmY, the bottom of the
        ' last row drawn in any of the three passes.
        g.DrawLine(mypen, oriX, oriY, oriX, frmY)
        'numéro
        g.DrawLine(mypen, oriX + L1_col1, oriY, oriX + L1_col1, frmY)
        g.DrawLine(mypen, oriX + L1_col1 + L_col2, oriY, oriX + L1_col1 + L_col2, frmY)
        g.DrawLine(mypen, oriX + L1_col1 + L_col2 + L_col3, oriY, oriX + L1_col1 + L_col2 + L_col3, frmY)
        g.DrawLine(mypen, oriX + L1_col1 + L_col2 + L_col3 + L_col4, oriY, oriX + L1_col1 + L_col2 + L_col3 + L_col4, frmY)
        g.DrawLine(mypen, oriX + L1_col1 + L_col2 + L_col3 + L_col4 + L_col5, oriY, oriX + L1_col1 + L_col2 + L_col3 + L_col4 + L_col5, frmY)

        g.DrawLine(mypen, oriX, frmY, oriX + L1_col1 + L_col2 + L_col3 + L_col4 + L_col5, frmY)

        ' The three footnotes are stacked under the table, each one text height lower, starting
        ' one text height below the bottom border.
        m_string = "Toutes les côtes sont indiquées en cm."
        strSize = g.MeasureString(m_string, myFont)
        frmY += strSize.Height
        g.DrawString(m_string, myFont, myBrush, oriX, frmY)

        ' The bending angle is read from aci.angl_Arma when the drawing is made.
        m_string = "Angle de pliage: " & aci.angl_Arma & "°"
        strSize = g.MeasureString(m_string, myFont)
        frmY += strSize.Height
        g.DrawString(m_string, myFont, myBrush, oriX, frmY)

        m_string = "Diamètre Ø du mandrin en mm."
        strSize = g.MeasureString(m_string, myFont)
        frmY += strSize.Height
        g.DrawString(m_string, myFont, myBrush, oriX, frmY)
    End Sub

    ''' <summary>
    ''' Draws a single row into a grid that the caller has laid out. oriX, oriY and the column
    ''' widths must match that grid, or the row lands out of line. i1 is never read.
    ''' </summary>
    Private Sub Nomenclature_Mod_Inf(ByVal g As Graphics, ByVal oriX As Single, ByVal oriY As Single,
                                     ByVal L_col1 As Single, ByVal L_col2 As Single,
                                     ByVal L_col3 As Single, ByVal L_col4 As Single,
                                     ByVal L_col5 As Single, ByVal H_lig1 As Single,
                                     ByVal H_Lig2 As Single, ByRef i_tot As Integer,
                                     ByVal Support As Integer, ByVal mypen As Pen,
                                     ByVal myBrush As SolidBrush, ByVal myFont As Font,
                                     ByVal myFont8 As Font, ByVal i1 As Integer, ByVal i_Arm As Integer,
                                     ByVal IndTS As Integer, ByVal LacierY As Double,
                                     ByVal Lacier1 As Double, ByVal Lacier2 As Double,
                                     ByVal L11Acier As Double, ByVal L12Acier As Double,
                                     ByVal L13acier As Double, ByVal L21Acier As Double,
                                     ByVal L22Acier As Double, ByVal L23acier As Double,
                                     ByVal φDM1 As Double, ByVal φDM2 As Double,
                                     ByVal nbrePanneaux As Integer,
                                     ByVal Type_Acier As Integer, ByVal nbar As Integer,
                                     ByVal φHA As Double, ByVal Scourant As Double)
        Dim m_string As String = String.Empty
        ' i_tot is passed by reference and raised before it is used. The caller's counter then
        ' holds this row's number, and the row's position follows from it. The row top is oriY +
        ' H_lig1 + (i_tot-1)*H_Lig2, so numbering and position stay locked together.
        i_tot = i_tot + 1

        m_string = i_tot.ToString("#")
        Dim strSize As SizeF
        Dim frmX As Single
        Dim frmY As Single
        'Dessin du numéro
        frmY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
        strSize = g.MeasureString(m_string, myFont)
        frmX = oriX + L_col1 / 2 - strSize.Width / 2
        frmY = frmY - strSize.Height / 2
        g.DrawString(m_string, myFont, myBrush, frmX, frmY)

        ' Type_Acier 1 describes mesh. Type_Acier 2 describes loose bars with their count,
        ' diameter, length and spacing. Any other value leaves m_string holding the item number,
        ' which is then written in the description column.
        Select Case Type_Acier
            Case 1
                If Support = 1 Then
                    m_string = "TS " & aci.nomTS(IndTS) & " - Largeur: " & LacierY.ToString("#0.00") & " - Longueur: " & Lacier1.ToString("#0.00")
                Else
                    m_string = "TS " & aci.nomTS(IndTS) & " Larg." & LacierY.ToString("#0.00") & " Long." & Lacier1.ToString("#0.00")
                End If
            Case 2
                ' Length and spacing are multiplied by 100 here. For example, nbar = 5, φHA =
                ' 0.010, Lacier1 = 2.5 and Scourant = 0.15 give "5 HA10 x 250 - S = 15.0".
                m_string = nbar.ToString & " HA" & (φHA * 1000).ToString("#") & " x " & (Lacier1 * 100).ToString("#") & " - S = " & (Scourant * 100).ToString("#.0")
        End Select

        frmY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
        ' Support 1 writes the description with the regular font, 2 units in from the column edge.
        ' Supports 2 and 3 use the 8-point font, 1 unit in. Any other Support value writes no
        ' description.
        Select Case Support
            Case 1
                strSize = g.MeasureString(m_string, myFont)
                frmX = oriX + L_col1 + 2
                frmY = frmY - strSize.Height / 2
                g.DrawString(m_string, myFont, myBrush, frmX, frmY)
            Case 2
                strSize = g.MeasureString(m_string, myFont8)
                frmX = oriX + L_col1 + 1
                frmY = frmY - strSize.Height / 2
                g.DrawString(m_string, myFont8, myBrush, frmX, frmY)
            Case 3
                strSize = g.MeasureString(m_string, myFont8)
                frmX = oriX + L_col1 + 1
                frmY = frmY - strSize.Height / 2
                g.DrawString(m_string, myFont8, myBrush, frmX, frmY)
        End Select

        ' The shape and mandrel text are centred on the Forme column's middle, at the row's
        ' middle.
        frmX = oriX + L_col1 + L_col2 + L_col3 / 2
        frmY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2

        ' The shape is chosen from L12Acier and L22Acier. When both are exactly 0, a straight bar
        ' is drawn with Figure8 and the mandrel cell reads "S.O.". The other three tests need
        ' values above 0.01. A value between 0 and 0.01 in either length matches no branch, so no
        ' shape and no mandrel text are drawn.
        If L12Acier = 0 And L22Acier = 0 Then
            Dim L As Double = Lacier1
            Select Case Support
                Case 1
                    Figure8(g, Support, mypen, myBrush, myFont, L, frmX, frmY, 1, i_Arm, L13acier, L23acier, Lacier2)
                Case 2
                    Figure8(g, Support, mypen, myBrush, myFont8, L, frmX, frmY, 1, i_Arm, L13acier, L23acier, Lacier2)
                Case 3
                    Figure8(g, Support, mypen, myBrush, myFont8, L, frmX, frmY, 1, i_Arm, L13acier, L23acier, Lacier2)
            End Select
            m_string = "S.O."
            strSize = g.MeasureString(m_string, myFont)
            frmX = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - strSize.Width / 2
            g.DrawString(m_string, myFont, myBrush, frmX, frmY - strSize.Height / 2)
        End If

        ' When only L12Acier is set, Figure6 draws the bar with its L11Acier part, and the mandrel
        ' cell shows φDM1.
        If L12Acier > 0.01 And L22Acier = 0 Then

            Dim L As Double = Lacier1
            Select Case Support
                Case 1
                    Figure6(g, Support, mypen, myBrush, myFont, L, frmX, frmY, L11Acier)
                Case 2
                    Figure6(g, Support, mypen, myBrush, myFont8, L, frmX, frmY, L11Acier)
                Case 3
                    Figure6(g, Support, mypen, myBrush, myFont8, L, frmX, frmY, L11Acier)
            End Select
            ' The mandrel diameter is multiplied by 100 and printed with one decimal, so 0.032
            ' prints as "3.2". Support 1 wraps it as "Ø = 3.2 cm", and the smaller presets show
            ' the number alone.
            If Support = 1 Then m_string = "Ø = " & (φDM1 * 100).ToString("#.0") & " cm" Else m_string = (φDM1 * 100).ToString("#.0")
            Select Case Support
                Case 1
                    strSize = g.MeasureString(m_string, myFont)
                    frmX = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - strSize.Width / 2
                    g.DrawString(m_string, myFont, myBrush, frmX, frmY - strSize.Height / 2)
                Case 2
                    strSize = g.MeasureString(m_string, myFont8)
                    frmX = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - strSize.Width / 2
                    g.DrawString(m_string, myFont8, myBrush, frmX, frmY - strSize.Height / 2)
                Case 3
                    strSize = g.MeasureString(m_string, myFont8)
                    frmX = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - strSize.Width / 2
                    g.DrawString(m_string, myFont8, myBrush, frmX, frmY - strSize.Height / 2)
            End Select

        End If

        ' When only L22Acier is set, Figure7 draws the bar from L13acier and L21Acier, and the
        ' mandrel cell shows φDM2 instead of φDM1.
        If L12Acier = 0 And L22Acier > 0.01 Then

            Dim L As Double = Lacier1
            Select Case Support
                Case 1
                    Figure7(g, Support, mypen, myBrush, myFont, L, frmX, frmY, L13acier, L21Acier)
                Case 2
                    Figure7(g, Support, mypen, myBrush, myFont, L, frmX, frmY, L13acier, L21Acier)
                Case 3
                    Figure7(g, Support, mypen, myBrush, myFont, L, frmX, frmY, L13acier, L21Acier)
            End Select
            If Support = 1 Then m_string = "Ø = " & (φDM2 * 100).ToString("#.0") & " cm" Else m_string = (φDM2 * 100).ToString("#.0")
            Select Case Support
                Case 1
                    strSize = g.MeasureString(m_string, myFont)
                    frmX = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - strSize.Width / 2
                    g.DrawString(m_string, myFont, myBrush, frmX, frmY - strSize.Height / 2)
                Case 2
                    strSize = g.MeasureString(m_string, myFont8)
                    frmX = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - strSize.Width / 2
                    g.DrawString(m_string, myFont8, myBrush, frmX, frmY - strSize.Height / 2)
                Case 3
                    strSize = g.MeasureString(m_string, myFont8)
                    frmX = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - strSize.Width / 2
                    g.DrawString(m_string, myFont8, myBrush, frmX, frmY - strSize.Height / 2)
            End Select

        End If

        ' When both L12Acier and L22Acier are set, Figure2 draws the bar from L11Acier and
        ' L21Acier, and the mandrel cell shows φDM1.
        If L12Acier > 0.01 And L22Acier > 0.01 Then
            Dim L As Double = Lacier1
            Select Case Support
                Case 1
                    Figure2(g, Support, mypen, myBrush, myFont, L, frmX, frmY, L11Acier, L21Acier)
                Case 2
                    Figure2(g, Support, mypen, myBrush, myFont8, L, frmX, frmY, L11Acier, L21Acier)
                Case 3
                    Figure2(g, Support, mypen, myBrush, myFont8, L, frmX, frmY, L11Acier, L21Acier)
            End Select
            If Support = 1 Then m_string = "Ø = " & (φDM1 * 100).ToString("#.0") & " cm" Else m_string = (φDM1 * 100).ToString("#.0")
            Select Case Support
                Case 1
                    strSize = g.MeasureString(m_string, myFont)
                    frmX = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - strSize.Width / 2
                    g.DrawString(m_string, myFont, myBrush, frmX, frmY - strSize.Height / 2)
                Case 2
                    strSize = g.MeasureString(m_string, myFont)
                    frmX = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - strSize.Width / 2
                    g.DrawString(m_string, myFont, myBrush, frmX, frmY - strSize.Height / 2)
                Case 3
                    strSize = g.MeasureString(m_string, myFont)
                    frmX = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - strSize.Width / 2
                    g.DrawString(m_string, myFont, myBrush, frmX, frmY - strSize.Height / 2)
            End Select
        End If

        ' Only mesh rows fill the quantity column, with the panel count. Bar rows already carry
        ' their count at the start of the description.
        If Type_Acier = 1 Then
            'Dessin du nombre de panneau
            m_string = nbrePanneaux.ToString
            strSize = g.MeasureString(m_string, myFont)
            frmY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
            frmX = oriX + L_col1 + L_col2 + L_col3 + L_col4 + L_col5 / 2 - strSize.Width / 2
            g.DrawString(m_string, myFont, myBrush, frmX, frmY - strSize.Height / 2)
        End If

        ' The row's bottom border is drawn i_tot rows below the header, which is also the top of
        ' the next row this routine draws.
        frmY = oriY + H_lig1 + i_tot * H_Lig2
        g.DrawLine(mypen, oriX, frmY, oriX + L_col1 + L_col2 + L_col3 + L_col4 + L_col5, frmY)


    End Sub
End Module
