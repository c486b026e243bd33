' Renders, onto a Graphics surface supplied by the caller, the moment picture of one span taken
' from the PlanCont list. It draws a thick outline of the span and its lap zones, the bar layers,
' a horizontal axis with ticks and labels, the moment envelope curves, optional clipped support
' moments, an optional single-combination curve and the stepped Mur lines. A single routine runs
' these stages in a fixed order, and they share three scales: gcoeffM in pixels per metre along
' the span, coeffHauteur in pixels per metre of depth, and coeffM in pixels per moment unit.
' Marge_H starts as the top margin and is moved down once to become the axis, so every stage after
' that point plots relative to it. Moment arrays are read at centimetre indices, and the Mur array
' is also written.
Option Explicit On
Option Strict On

Imports System.Drawing.Drawing2D
Imports System.Math
''' <summary>
''' Contains only the drawing routine and holds no fields of its own; it reads the shared PlanCont
''' list and the Aff display flags, which must be populated before a drawing is requested.
''' </summary>
Module Affichage_Courbes_Dessin

    ''' <summary>
    ''' i_trav is the 1-based span number, so its record is PlanCont(i_trav - 1) and it must lie
    ''' between 1 and PlanCont.Count. Support chooses layout 1 or 2, and in layout 1 an i_comb of 1
    ''' or more adds one curve from M. ELU_ELS is the first index of Mmax, Mmin, M1d, M2d, M3d, Mur
    ''' and x1MAX, while M takes i_comb in that place. The last index of the moment arrays is a
    ''' position in centimetres, x1MAX holds the centimetre index of the Mmax peak, and ΔM supplies
    ''' the offsets added at the supports when clipping is shown.
    ''' </summary>
    Public Sub Affichage_Moment(ByVal g As Graphics, ByVal i_trav As Integer, ByVal Support As Integer, ByVal i_comb As Integer, ByVal largeur As Integer,
                           ByVal Hauteur As Integer, ByVal ELU_ELS As Integer, ByVal M(,,) As Double, ByVal Mmax(,,) As Double, ByVal Mmin(,,) As Double,
                           ByVal M1d(,,) As Double, ByVal M2d(,,) As Double, ByVal M3d(,,) As Double, ByVal Mur(,,,) As Double,
                           ByVal x1MAX(,) As Integer, ByVal ΔM(,) As Double)

        ' fmax is reused several times: first it holds the largest moment magnitude, later scaled
        ' pixel heights. coeffM turns a moment into pixels, gcoeffM turns metres along the span
        ' into pixels, coeffHauteur turns metres of depth into pixels, and coefflargeur holds the
        ' pixel height left for the curves below the outline.
        Dim fmax, fmin, coeffM, gcoeffM, coefflargeur, coeffHauteur As Double
        Dim i, j, k, nacier As Integer
        ' Marge_L is the x of the span start. Marge_H starts as the top margin and is later
        ' shifted down to the y of the moment axis.
        Dim x_Deb, y_Deb, x_Fin, y_Fin, Marge_L, Marge_H As Single
        Dim coordonnee_texte1, Unitee1, Unitee2, Unitee3 As String
        Dim RealSize As SizeF

        ' The three pens and the font are disposed and recreated between stages with new colours,
        ' widths or sizes. All of them are released at the end, or before the early exit.
        Dim mygpen1 As New Pen(Color.Black, 1)
        Dim mygpen2 As New Pen(Color.Black, 1)
        Dim mygpen3 As New Pen(Color.Black, 1)

        Dim myfont As New Font("Times New Roman", 9, FontStyle.Regular)

        ' Layout 1 gives the span 80% of the width plus a 10% left margin; layout 2 uses 90% with
        ' fixed 15 and 5 pixel margins. Example: largeur 800 and Lx 4 m give gcoeffM = 160 px/m
        ' and Marge_L = 80, and Hauteur 400 with H 0.2 m gives coeffHauteur = 200 px/m, so the
        ' section depth draws 40 px tall. Any other Support value leaves all these scales at zero.
        Select Case Support
            Case 1 'Moment dans Appui_Recap
                gcoeffM = largeur * 0.8 / PlanCont(i_trav - 1).Lx
                coeffHauteur = 0.1 * Hauteur / PlanCont(i_trav - 1).H
                Marge_L = CSng(0.1 * largeur)
                Marge_H = CSng(0.02 * Hauteur)
            Case 2 'Moment dans Appui_sheet
                gcoeffM = largeur * 0.9 / PlanCont(i_trav - 1).Lx
                coeffHauteur = 0.1 * Hauteur / PlanCont(i_trav - 1).H
                Marge_L = 15
                Marge_H = 5
                myfont.Dispose() : myfont = New Font("Times New Roman", 8, FontStyle.Regular)
                mygpen1.Dispose() : mygpen1 = New Pen(Color.Black, 1)
            Case 3
        End Select

        ' One black brush serves every text label drawn from here on.
        Dim mybrush As New SolidBrush(Color.Black)

        'Tracé des lignes d'épaisseur des tableaux de recap des acier dans la travée et lce mur
        'trait horizontal haut lapp gauche non null
        j = 1
        ' The outline uses a 2-pixel pen, and the span position picks its shape. Case 1 is tested
        ' first, so a one-span list draws the first-span shape, and its right side then takes the
        ' closing branch because i_trav is not less than PlanCont.Count.
        mygpen1.Dispose() : mygpen1 = New Pen(Color.Black, 2)
        Select Case i_trav
            Case 1
                ' A left lap longer than 0.03 m is drawn with three lines: a vertical at its outer
                ' end reaching 0.2 m below the soffit, a 0.2 m drop at Marge_L, and the top edge
                ' over the lap. A shorter lap leaves only a vertical end of depth H at Marge_L.
                If PlanCont(0).LappG > 0.03 Then
                    'trait vertical haut gauche
                    x_Deb = CSng(Marge_L - gcoeffM * PlanCont(0).LappG)
                    y_Deb = Marge_H
                    x_Fin = x_Deb
                    ' The extra 0.2 m of depth, scaled by coeffHauteur, is the allowance used for
                    ' every lap block and every neighbouring-span stub. The axis placement later
                    ' adds the same H + 0.2 so the curves start below it.
                    y_Fin = CSng(y_Deb + coeffHauteur * (PlanCont(0).H + 0.2))
                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                    'trait h bas gauche
                    x_Deb = Marge_L
                    y_Deb = CSng(Marge_H + coeffHauteur * PlanCont(0).H)
                    x_Fin = x_Deb
                    y_Fin = CSng(y_Deb + coeffHauteur * 0.2)
                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                    'trait haut gauche
                    x_Deb = Marge_L
                    y_Deb = Marge_H
                    x_Fin = CSng(x_Deb - gcoeffM * PlanCont(0).LappG)
                    y_Fin = y_Deb
                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                Else
                    'trait vertical haut gauche
                    x_Deb = Marge_L
                    y_Deb = Marge_H
                    x_Fin = x_Deb
                    y_Fin = CSng(y_Deb + coeffHauteur * PlanCont(0).H)
                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                End If
                'trait haut
                x_Deb = Marge_L
                y_Deb = Marge_H
                x_Fin = CSng(Marge_L + gcoeffM * PlanCont(0).Lx)
                y_Fin = y_Deb
                g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                'trait bas
                x_Deb = Marge_L
                y_Deb = CSng(Marge_H + coeffHauteur * PlanCont(0).H)
                x_Fin = CSng(Marge_L + gcoeffM * PlanCont(0).Lx)
                y_Fin = y_Deb
                g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                'trait h haut Lapp droite non null
                If i_trav < PlanCont.Count Then
                    'trait haut droite
                    x_Deb = CSng(Marge_L + gcoeffM * PlanCont(0).Lx)
                    y_Deb = Marge_H
                    x_Fin = CSng(x_Deb + gcoeffM * (PlanCont(0).LappD + 0.2))
                    y_Fin = y_Deb
                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                    'trait v haut droite lapp droite
                    y_Deb = CSng(Marge_H + coeffHauteur * (PlanCont(0).H + 0.2))
                    x_Fin = x_Deb
                    y_Fin = CSng(Marge_H + coeffHauteur * PlanCont(0).H)
                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Deb, y_Fin)
                    'trait v bas droite lapp droite
                    x_Deb = CSng(Marge_L + gcoeffM * (PlanCont(0).Lx + PlanCont(0).LappD))
                    x_Fin = x_Deb
                    y_Fin = CSng(Marge_H + coeffHauteur * PlanCont(0).H)
                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Deb, y_Fin)
                    'trait h bas droite lapp droite
                    y_Deb = y_Fin
                    x_Fin = CSng(x_Deb + gcoeffM * 0.2)
                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                Else 'i_trav>=PlanCont.Count
                    'trait haut droite
                    x_Deb = CSng(Marge_L + gcoeffM * PlanCont(0).Lx)
                    y_Deb = Marge_H
                    x_Fin = CSng(x_Deb + gcoeffM * PlanCont(0).LappD)
                    y_Fin = y_Deb
                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                    'trait v haut droite lapp droite
                    y_Deb = CSng(Marge_H + coeffHauteur * PlanCont(0).H)
                    x_Fin = x_Deb
                    y_Fin = CSng(y_Deb + coeffHauteur * 0.2)
                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                    'trait v bas droite lapp droite
                    x_Deb = CSng(Marge_L + gcoeffM * (PlanCont(0).Lx + PlanCont(0).LappD))
                    y_Deb = Marge_H
                    x_Fin = x_Deb
                    y_Fin = CSng(y_Deb + coeffHauteur * (0.2 + PlanCont(0).H))
                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                End If

            ' On an intermediate span the top edge covers both laps plus a 0.2 m stub on each
            ' side; for example, LappG 0.3 m at 160 px/m starts it 80 px left of Marge_L. The
            ' bottom is stepped: a 0.2 m stub at soffit level, a 0.2 m drop at each end of each
            ' lap, and the soffit across Lx.
            Case Is < PlanCont.Count 'Si ce n'est pas la dernière travée alors Lcx(1) d'abord et appui à droite
                'trait haut
                x_Deb = CSng(Marge_L - gcoeffM * (PlanCont(i_trav - 1).LappG + 0.2))
                y_Deb = Marge_H
                x_Fin = CSng(Marge_L + gcoeffM * (PlanCont(i_trav - 1).Lx + PlanCont(i_trav - 1).LappD + 0.2))
                y_Fin = Marge_H
                g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                'trait h bas gauche lapp gauche
                y_Deb = CSng(Marge_H + coeffHauteur * PlanCont(i_trav - 1).H)
                x_Fin = CSng(x_Deb + gcoeffM * 0.2)
                y_Fin = y_Deb
                g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                'trait v bas gauche lapp gauche
                x_Deb = x_Fin
                y_Fin = CSng(y_Deb + coeffHauteur * 0.2)
                g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                'trait v bas 1/2 travee i-1 reflechie
                x_Deb = CSng(x_Deb + gcoeffM * PlanCont(i_trav - 1).LappG)
                x_Fin = x_Deb
                g.DrawLine(mygpen1, x_Deb, y_Fin, x_Fin, y_Deb)
                'trait h bas travee
                x_Fin = CSng(x_Deb + gcoeffM * PlanCont(i_trav - 1).Lx)
                g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Deb)
                'trait v bas debut lapp droite
                g.DrawLine(mygpen1, x_Fin, y_Deb, x_Fin, y_Fin)
                'trait v bas 1/2 lapp droite
                x_Deb = CSng(x_Fin + gcoeffM * PlanCont(i_trav - 1).LappD)
                g.DrawLine(mygpen1, x_Deb, y_Fin, x_Deb, y_Deb)
                'trait h bas fin lapp droite
                x_Deb = CSng(Marge_L + gcoeffM * (PlanCont(i_trav - 1).Lx + PlanCont(i_trav - 1).LappD))
                x_Fin = CSng(x_Deb + gcoeffM * 0.2)
                g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Deb)
            ' On the last span the left side matches an intermediate span, while the top edge
            ' stops at the lap end when LappD exceeds 0.03 m and at the span end otherwise.
            Case PlanCont.Count 'Derniere travee i_trav = PlanCont.Count d'abord Le(PlanCont.Count-1) et appui à gauche
                'trait haut
                x_Deb = CSng(Marge_L - gcoeffM * (PlanCont(i_trav - 1).LappG + 0.2))
                y_Deb = Marge_H
                If PlanCont(i_trav - 1).LappD > 0.03 Then
                    x_Fin = CSng(Marge_L + gcoeffM * (PlanCont(i_trav - 1).Lx + PlanCont(i_trav - 1).LappD))
                Else 'PlanCont(i_trav - 1).LappD<=0.03
                    x_Fin = CSng(Marge_L + gcoeffM * PlanCont(i_trav - 1).Lx)
                End If
                y_Fin = Marge_H
                g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                'trait h bas gauche lapp gauche
                y_Deb = CSng(Marge_H + coeffHauteur * PlanCont(i_trav - 1).H)
                x_Fin = CSng(x_Deb + gcoeffM * 0.2)
                y_Fin = y_Deb
                g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                'trait v bas gauche lapp gauche
                x_Deb = x_Fin
                y_Fin = CSng(y_Deb + coeffHauteur * 0.2)
                g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                'trait v bas 1/2 travee i-1
                x_Deb = CSng(x_Deb + gcoeffM * PlanCont(i_trav - 1).LappG)
                x_Fin = x_Deb
                g.DrawLine(mygpen1, x_Deb, y_Fin, x_Fin, y_Deb)
                'trait h bas travee
                x_Fin = CSng(x_Deb + gcoeffM * PlanCont(i_trav - 1).Lx)
                g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Deb)
                'trait v bas fin lapp droite
                If PlanCont(i_trav - 1).LappD > 0.03 Then
                    g.DrawLine(mygpen1, x_Fin, y_Deb, x_Fin, y_Fin)
                    'trait v bas droite lapp droite
                    x_Deb = CSng(x_Fin + gcoeffM * PlanCont(i_trav - 1).LappD)
                    g.DrawLine(mygpen1, x_Deb, y_Fin, x_Deb, Marge_H)
                Else 'PlanCont(i_trav - 1).LappD<=0.03
                    g.DrawLine(mygpen1, x_Fin, y_Deb, x_Fin, Marge_H)
                End If
        End Select
        'Tracé des armatures
        mygpen1.Dispose() : mygpen1 = New Pen(Color.Black, 1)
        ' Dash-dot-dot guide lines mark the middle of each lap, running from 5 px down to 15 px
        ' above the bottom of the picture. The left guide appears when the span is not the first
        ' or its left lap exceeds 0.03 m. The right guide appears when the right lap exceeds 0.03
        ' m or another span follows.
        mygpen1.DashStyle = DashStyle.DashDotDot
        'ligne pointillee a 1/2 lapp gauche si trav>1
        If i_trav > 1 Then
            x_Deb = CSng(Marge_L - gcoeffM * PlanCont(i_trav - 1).LappG / 2)
            g.DrawLine(mygpen1, x_Deb, 5, x_Deb, Hauteur - 15)
        End If
        If PlanCont(i_trav - 1).LappG > 0.03 Then
            x_Deb = CSng(Marge_L - gcoeffM * PlanCont(i_trav - 1).LappG / 2)
            g.DrawLine(mygpen1, x_Deb, 5, x_Deb, Hauteur - 15)
        End If
        If (PlanCont(i_trav - 1).LappD > 0.03 Or i_trav < PlanCont.Count) Then
            x_Deb = CSng(Marge_L + gcoeffM * (PlanCont(i_trav - 1).Lx + PlanCont(i_trav - 1).LappD / 2))
            g.DrawLine(mygpen1, x_Deb, 5, x_Deb, Hauteur - 15)
        End If

        ' Bars are drawn in blue. Pass j = 1 draws the bottom layer, j = 2 the top layer over the
        ' left support and j = 3 the top layer over the right support. A type value of 1 reads the
        ' TS_ lists and 2 reads the LitInf or LitSup lists; any other value draws nothing for that
        ' layer. Each bar spans X1acier to X2acier, measured in metres from the span start.
        mygpen1.Dispose() : mygpen1 = New Pen(Color.Blue, 1)
        mygpen1.DashStyle = DashStyle.Solid
        'trace les courbes de M et A
        For j = 1 To 3 Step 1
            With PlanCont(i_trav - 1)
                Select Case j
                    Case 1 'ligne de lit inf
                        Select Case .Type_Acier_Travée
                            Case 1
                                For i = 1 To .TS_trav.Count Step 1
                                    x_Deb = CSng(.TS_trav(i - 1).X1acier * gcoeffM) + Marge_L
                                    x_Fin = CSng(.TS_trav(i - 1).X2acier * gcoeffM) + Marge_L
                                    ' Bottom bars stack upward from just above the soffit, 3 px
                                    ' apart. With the soffit at y = 48, bar 1 sits at 44, bar 2 at
                                    ' 41 and bar 3 at 38.
                                    y_Deb = CSng(Marge_H + coeffHauteur * PlanCont(i_trav - 1).H - 1 - i * 3)
                                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Deb)
                                Next i
                            Case 2
                                For i = 1 To .LitInf.Count Step 1
                                    x_Deb = CSng(.LitInf(i - 1).X1acier * gcoeffM) + Marge_L
                                    x_Fin = CSng(.LitInf(i - 1).X2acier * gcoeffM) + Marge_L
                                    y_Deb = CSng(Marge_H + coeffHauteur * PlanCont(i_trav - 1).H - 1 - i * 3)
                                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Deb)
                                Next i
                        End Select
                    Case 2 'ligne de lit sup gauche
                        Select Case .Type_Acier_Appui_Gauche
                            Case 1
                                For i = 1 To .TS_AppG.Count Step 1
                                    x_Deb = CSng(.TS_AppG(i - 1).X1acier * gcoeffM) + Marge_L
                                    x_Fin = CSng(.TS_AppG(i - 1).X2acier * gcoeffM) + Marge_L
                                    ' Top bars stack downward from the top edge, 2 px apart
                                    ' (Marge_H + 4, + 6, and so on). The left and right top layers
                                    ' use the same rows, so bar i of each side shares a y.
                                    y_Deb = CSng(Marge_H + 2 + i * 2)
                                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Deb)
                                Next i
                            Case 2
                                For i = 1 To .LitSupG.Count Step 1
                                    x_Deb = CSng(.LitSupG(i - 1).X1acier * gcoeffM) + Marge_L
                                    x_Fin = CSng(.LitSupG(i - 1).X2acier * gcoeffM) + Marge_L
                                    y_Deb = CSng(Marge_H + 2 + i * 2)
                                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Deb)
                                Next i
                        End Select
                    Case 3 'ligne de lit sup droite
                        Select Case .Type_Acier_Appui_Droit
                            Case 1
                                For i = 1 To .TS_AppD.Count Step 1
                                    x_Deb = CSng(.TS_AppD(i - 1).X1acier * gcoeffM) + Marge_L
                                    x_Fin = CSng(.TS_AppD(i - 1).X2acier * gcoeffM) + Marge_L
                                    y_Deb = CSng(Marge_H + 2 + i * 2)
                                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Deb)
                                Next i
                            Case 2
                                For i = 1 To .LitSupD.Count Step 1
                                    x_Deb = CSng(.LitSupD(i - 1).X1acier * gcoeffM) + Marge_L
                                    x_Fin = CSng(.LitSupD(i - 1).X2acier * gcoeffM) + Marge_L
                                    y_Deb = CSng(Marge_H + 2 + i * 2)
                                    g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Deb)
                                Next i
                        End Select
                End Select
            End With 'PlanCont(i_trav - 1)
        Next j 'courbes de M et A
        'recherche de la valeuer max du moment pour toutes les combinaisons 27/05/2025
        With PlanCont(i_trav - 1)
            ' Only ELU_ELS = 1 sets the moment scale; for any other value, coeffM and coefflargeur
            ' stay zero and every moment collapses onto the axis. The scale follows the largest of
            ' three magnitudes: the left-end M2d at index 0, the right-end M3d at index
            ' Truncate(Lcx·100) (430 for Lcx 4.30 m), and Mmax at its peak index x1MAX.
            Select Case ELU_ELS
                Case 1
                    fmax = Max(Abs(M2d(ELU_ELS, i_trav, 0)), Abs(M3d(ELU_ELS, i_trav, CInt(Truncate(.Lcx * 100)))))
                    fmax = Max(fmax, Abs(Mmax(ELU_ELS, i_trav, x1MAX(ELU_ELS, i_trav))))
                    ' When all three are zero, the code treats this as no data. A bold centred
                    ' message replaces the drawing, and the pens, font and brush are released here
                    ' because the final release is skipped.
                    If fmax = 0 Then
                        myfont.Dispose() : myfont = New Font("Times New Roman", 12, FontStyle.Bold)
                        coordonnee_texte1 = "Aucune combinaison n'a été renseignée !!!"
                        y_Deb = CSng(Hauteur / 2)
                        RealSize = g.MeasureString(coordonnee_texte1, myfont)
                        x_Deb = (largeur - RealSize.Width) / 2
                        g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, y_Deb)
                        mygpen1.Dispose() : mygpen2.Dispose() : mygpen3.Dispose() : myfont.Dispose() : mybrush.Dispose()
                        Exit Sub
                    End If
                    ' fmin here holds the largest of Mur(…, 1..3, 4). When it exceeds the moment
                    ' peak it sets the scale instead, so the Mur lines also fit inside the plot.
                    fmin = Max(Mur(ELU_ELS, i_trav, 1, 4), Mur(ELU_ELS, i_trav, 2, 4))
                    If fmin < Mur(ELU_ELS, i_trav, 3, 4) Then fmin = Mur(ELU_ELS, i_trav, 3, 4)
                    If fmin > fmax Then fmax = fmin
                    ' coefflargeur is the height left below the outline and its lap blocks. Layout
                    ' 2 measures against a fixed 330 px figure height instead of Hauteur.
                    Select Case Support 'calcul coeffM
                        Case 1
                            coefflargeur = Hauteur - Marge_H - coeffHauteur * (.H + 0.2)
                        Case 2 'ops par rapport à la figure avec h=330 sur la figure
                            coefflargeur = 330 - Marge_H - coeffHauteur * (.H + 0.2)
                    End Select
                    ' The factor 2 leaves room for values on both sides of the axis, and 1.1 adds
                    ' a 10% margin. Example: Hauteur 400, Marge_H 8 and an outline of 200·(0.2 +
                    ' 0.2) = 80 px give coefflargeur 312. With fmax 0.05 the scale is 312 / 0.11 ≈
                    ' 2836 px per unit, so the peak plots about 142 px from the axis.
                    coeffM = coefflargeur / (2 * fmax * 1.1)
                Case 2
                Case 3
            End Select
        End With 'PlanCont(i_trav - 1)
        'trace valeur axe horizontal 0
        mygpen1.Dispose() : mygpen1 = New Pen(Color.Black, 1)
        ' From here on, Marge_H is the axis y. It first moves below the outline, then down again
        ' by 1.1 times the larger top-layer Mur value of row 4 in pixels, because those lines are
        ' plotted above the axis. Example: coefflargeur 312 and a top value of 0.02 give 57 px,
        ' which is raised to the 78 px floor, so the axis lands about 86 px below the outline.
        Marge_H = CSng(Marge_H + coeffHauteur * (PlanCont(i_trav - 1).H + 0.2))
        If Mur(ELU_ELS, i_trav, 3, 4) > Mur(ELU_ELS, i_trav, 2, 4) Then
            fmax = Mur(ELU_ELS, i_trav, 3, 4)
        Else
            fmax = Mur(ELU_ELS, i_trav, 2, 4)
        End If
        fmax *= coeffM
        'coefficient s'il y a moins d'une ligne inf
        If fmax < coefflargeur / 4 Then fmax = coefflargeur / 4

        Marge_H = CSng(Marge_H + fmax * 1.1)
        x_Deb = Marge_L
        x_Fin = CSng(Marge_L + gcoeffM * PlanCont(i_trav - 1).Lx)
        y_Deb = Marge_H
        y_Fin = y_Deb
        g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
        ' x_Deb still equals Marge_L, so this draws a 4 px vertical tick at the axis origin, which
        ' gets the 0 label.
        g.DrawLine(mygpen1, Marge_L, Marge_H + 2, x_Deb, Marge_H - 2)

        coordonnee_texte1 = "0"
        g.DrawString(coordonnee_texte1, myfont, mybrush, Marge_L, Marge_H)

        'trace lign Mur(1)
        x_Deb = CSng(Marge_L + gcoeffM * PlanCont(i_trav - 1).Lx / 2)
        x_Fin = x_Deb

        If Mur(ELU_ELS, i_trav, 3, 4) > Mur(ELU_ELS, i_trav, 2, 4) Then
            fmax = Mur(ELU_ELS, i_trav, 3, 4)
        Else
            fmax = Mur(ELU_ELS, i_trav, 2, 4)
        End If
        fmax *= coeffM
        y_Deb = CSng(Marge_H - fmax * 1.05)
        fmax = Mur(ELU_ELS, i_trav, 1, 4)
        y_Fin = Hauteur - 15
        g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)

        'trace Xo
        x_Deb = CSng(Marge_L + gcoeffM * PlanCont(i_trav - 1).Lx)
        coordonnee_texte1 = (PlanCont(i_trav - 1).Lx * 100).ToString("0")
        g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, Marge_H)
        'debut Moments et 1/2 lappages

        'trace moment min au milieu 1/2 lapp g 0.05; cmax 0.05 a 0.95L;1/2 lapp d min 0.96
        'ok ajuste lapp_G=0 et/ou lapp_D=0
        x_Fin = 0
        Select Case i_trav
            Case 1
                With PlanCont(0)
                    ' On the first span, a left lap under 0.05 m leaves only the minimum at index
                    ' Truncate(Lcx·100) labelled. Otherwise the maximum and its position are
                    ' added, and, when another span follows, also the right-end minimum and the
                    ' bar positions.
                    If .LappG < 0.05 Then
                        'trace Mmin[0.5*Lcx]
                        Unitee2 = Format(Mmin(ELU_ELS, i_trav, CInt(Truncate(.Lcx * 100))) * 1000, "####0.00")
                        coordonnee_texte1 = Unitee2 & " KN.m"
                        RealSize = g.MeasureString(coordonnee_texte1, myfont)
                        x_Deb = CSng(Marge_L + gcoeffM * .Lx / 2)
                        y_Deb = CSng(Marge_H + (Mmin(ELU_ELS, i_trav, CInt(Truncate(.Lcx * 100)))) * coeffM)
                        g.DrawLine(mygpen1, x_Deb + 2, y_Deb, x_Deb - 2, y_Deb)
                        y_Deb = CSng(Marge_H + Mmin(ELU_ELS, i_trav, CInt(Truncate(.Lcx * 100))) * coeffM - RealSize.Height)
                        g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb + 5, y_Deb)
                    Else 'Lapp_G(0)>=0.05
                        'trace cmax[0<=Lx<=Lapp_G]
                        Unitee1 = Format(Mmax(ELU_ELS, i_trav, x1MAX(ELU_ELS, i_trav)) * 1000, "####0.00")
                        coordonnee_texte1 = Unitee1 & " kN.m"
                        myfont.Dispose() : myfont = New Font("Times New Roman", 8, FontStyle.Regular)
                        RealSize = g.MeasureString(coordonnee_texte1, myfont)
                        x_Deb = CSng(Marge_L + gcoeffM * .Lx / 2)
                        y_Deb = CSng(Marge_H + (Mmax(ELU_ELS, i_trav, x1MAX(ELU_ELS, i_trav))) * coeffM)
                        g.DrawLine(mygpen1, x_Deb + 2, y_Deb, x_Deb - 2, y_Deb)
                        g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb + 5, y_Deb + 5)
                        'trace trait x1
                        k = CInt(x1MAX(ELU_ELS, i_trav) - .a1 * 100)
                        x_Deb = CSng(Marge_L + (gcoeffM * k) / 100)
                        g.DrawLine(mygpen1, x_Deb, Marge_H + 2, x_Deb, Marge_H - 2)
                        Unitee3 = Format(x1MAX(ELU_ELS, i_trav) - .a1 * 100, "##0")
                        coordonnee_texte1 = Unitee3 & " cm"
                        g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, Marge_H)
                        If i_trav < PlanCont.Count Then '13/08/2023
                            'cas general 0<i_trav<PlanCont.Count; lappages à droite non negligeables
                            'trace moment min au milieu 1/2 lapp g 0.05; cmax 0.05 a 0.95L;1/2 lapp d min 0.96
                            Unitee2 = Format(Mmin(ELU_ELS, i_trav, CInt(Truncate(.Lcx * 100))) * 1000, "####0.00")
                            coordonnee_texte1 = Unitee2 & " kN.m"
                            RealSize = g.MeasureString(coordonnee_texte1, myfont)
                            x_Deb = CSng(Marge_L + gcoeffM * .Lx / 2)
                            y_Deb = CSng(Marge_H + (Mmin(ELU_ELS, i_trav, CInt(Truncate(.Lcx * 100)))) * coeffM)
                            g.DrawLine(mygpen1, x_Deb + 2, y_Deb, x_Deb - 2, y_Deb)
                            y_Deb = CSng(Marge_H + Mmin(ELU_ELS, i_trav, CInt(Truncate(.Lcx * 100))) * coeffM - RealSize.Height)
                            g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb + 5, y_Deb)
                            'trace coord lapp D droite[0.96<=Lx<=1]
                            Select Case .Type_Acier_Appui_Droit
                                Case 1 'single TS
                                    For i = 1 To .TS_AppD.Count
                                        x_Deb = CSng(.TS_AppD(i - 1).X1acier * gcoeffM + Marge_L)
                                        coordonnee_texte1 = (.TS_AppD(i - 1).X1acier * 100).ToString("0") & " cm"
                                        g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, Marge_H)
                                    Next i
                                Case 2 'deux lignes
                                    For i = 1 To .LitSupD.Count
                                        x_Deb = CSng(.LitSupD(i - 1).X1acier * gcoeffM + Marge_L)
                                        coordonnee_texte1 = (.LitSupD(i - 1).X1acier * 100).ToString("0") & " cm"
                                        g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, Marge_H)
                                    Next i
                            End Select
                            'M(i_trav,0) et M(i_trav,2)
                            If Aff.Reprise_M0_1_porteur = True Then
                                Select Case .Type_Acier_Appui_Gauche
                                    Case 1 'single TS
                                        For i = 1 To .TS_AppG.Count
                                            x_Deb = CSng(.TS_AppG(i - 1).X2acier * gcoeffM + Marge_L)
                                            coordonnee_texte1 = (.TS_AppG(i - 1).X2acier * 100).ToString("0") & " cm"
                                            g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, Marge_H)
                                        Next i
                                    Case 2 'deux lignes LitSupG(,2)
                                        For i = 1 To .LitSupG.Count
                                            x_Deb = CSng(.LitSupG(i - 1).X2acier * gcoeffM + Marge_L)
                                            coordonnee_texte1 = (.LitSupG(i - 1).X2acier * 100).ToString("0") & " cm"
                                            g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, Marge_H)
                                        Next i
                                End Select
                            End If
                        End If 'i_trav < PlanCont.Count
                    End If 'Lapp_G(0)>=0.05
                End With 'PlanCont(0)

            ' An intermediate span gets every annotation: the maximum and its position, the
            ' minimum at index 0 with the left-support bar ends, and the minimum at the right-end
            ' index with the right-support bar starts.
            Case Is < PlanCont.Count
                With PlanCont(i_trav - 1)
                    'trace cmax[0<=Lx<=Lapp_G]
                    Unitee1 = Format(Mmax(ELU_ELS, i_trav, x1MAX(ELU_ELS, i_trav)) * 1000, "####0.00")
                    coordonnee_texte1 = Unitee1 & " kN.m"
                    myfont.Dispose() : myfont = New Font("Times New Roman", 8, FontStyle.Regular)
                    k = x1MAX(ELU_ELS, i_trav)
                    RealSize = g.MeasureString(coordonnee_texte1, myfont)
                    x_Deb = CSng(Marge_L + gcoeffM * .Lx / 2)
                    y_Deb = CSng(Marge_H + (Mmax(ELU_ELS, i_trav, x1MAX(ELU_ELS, i_trav))) * coeffM)
                    g.DrawLine(mygpen1, x_Deb + 2, y_Deb, x_Deb - 2, y_Deb)
                    g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb + 5, y_Deb + 5)
                    'trace trait x1
                    k = CInt(x1MAX(ELU_ELS, i_trav) - .a1 * 100)
                    x_Deb = CSng(Marge_L + gcoeffM * k / 100)
                    g.DrawLine(mygpen1, x_Deb, Marge_H + 2, x_Deb, Marge_H - 2)
                    Unitee3 = Format(x1MAX(ELU_ELS, i_trav) - .a1 * 100, "##0")
                    coordonnee_texte1 = Unitee3 & " cm"
                    g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, Marge_H)

                    'trace moment min au milieu 1/2 lapp g 0.05; cmax 0.05 a 0.95L;1/2 lapp d min 0.96
                    Unitee2 = Format(Mmin(ELU_ELS, i_trav, 0) * 1000, "####0.00")
                    coordonnee_texte1 = Unitee2 & " kN.m"
                    RealSize = g.MeasureString(coordonnee_texte1, myfont)
                    x_Deb = CSng(Marge_L + gcoeffM * .Lx / 2)
                    y_Deb = CSng(Marge_H + (Mmin(ELU_ELS, i_trav, 0)) * coeffM)
                    g.DrawLine(mygpen1, x_Deb + 2, y_Deb, x_Deb - 2, y_Deb)
                    y_Deb = CSng(Marge_H + Mmin(ELU_ELS, i_trav, 0) * coeffM - RealSize.Height)
                    g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb + 5, y_Deb)
                    ' trace coord lapp gauche[0<=Lx<=Lapp_G]
                    Select Case .Type_Acier_Appui_Gauche
                        Case 1 'single TS
                            For i = 1 To .TS_AppG.Count
                                x_Deb = CSng(.TS_AppG(i - 1).X2acier * gcoeffM + Marge_L)
                                coordonnee_texte1 = (.TS_AppG(i - 1).X2acier * 100).ToString("0") & " cm"
                                g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, Marge_H)
                            Next i
                        Case 2 'deux lignes
                            For i = 1 To .LitSupG.Count
                                x_Deb = CSng(.LitSupG(i - 1).X2acier * gcoeffM + Marge_L)
                                coordonnee_texte1 = (.LitSupG(i - 1).X2acier * 100).ToString("0") & " cm"
                                g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, Marge_H)
                            Next i
                    End Select
                    'trace moment min au milieu 1/2 lapp g 0.05; cmax 0.05 a 0.95L;1/2 lapp d min 0.96
                    Unitee2 = Format(Mmin(ELU_ELS, i_trav, CInt(Truncate(.Lcx * 100))) * 1000, "####0.00")
                    coordonnee_texte1 = Unitee2 & " kN.m"
                    RealSize = g.MeasureString(coordonnee_texte1, myfont)
                    x_Deb = CSng(Marge_L + gcoeffM * .Lx / 2)
                    y_Deb = CSng(Marge_H + (Mmin(ELU_ELS, i_trav, CInt(Truncate(.Lcx * 100)))) * coeffM)
                    g.DrawLine(mygpen1, x_Deb + 2, y_Deb, x_Deb - 2, y_Deb)
                    y_Deb = CSng(Marge_H + Mmin(ELU_ELS, i_trav, CInt(Truncate(.Lcx * 100))) * coeffM - RealSize.Height)
                    g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb + 5, y_Deb)
                    'trace coord lapp D droite[0.96<=Lx<=1]
                    Select Case .Type_Acier_Appui_Droit
                        Case 1 'single TS
                            For i = 1 To .TS_AppD.Count
                                x_Deb = CSng(.TS_AppD(i - 1).X1acier * gcoeffM + Marge_L)
                                coordonnee_texte1 = (.TS_AppD(i - 1).X1acier * 100).ToString("0") & " cm"
                                g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, Marge_H)
                            Next i
                        Case 2 'deux lignes LitSupD(,2)
                            For i = 1 To .LitSupD.Count
                                x_Deb = CSng(.LitSupD(i - 1).X1acier * gcoeffM + Marge_L)
                                coordonnee_texte1 = (.LitSupD(i - 1).X1acier * 100).ToString("0") & " cm"
                                g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, Marge_H)
                            Next i
                    End Select

                End With 'PlanCont(i_trav - 1)

            ' On the last span, PlanCont(PlanCont.Count - 1) is the same record as PlanCont(i_trav
            ' - 1). A right lap under 0.05 m leaves only the left-end minimum. Otherwise the
            ' maximum, its position, the left-end minimum and both sets of support bar positions
            ' are labelled.
            Case PlanCont.Count
                With PlanCont(PlanCont.Count - 1)
                    If .LappD < 0.05 Then
                        'trace Mmin[0.5*Lcx]
                        Unitee2 = Format(Mmin(ELU_ELS, i_trav, 0) * 1000, "####0.00")
                        coordonnee_texte1 = Unitee2 & " KN.m"
                        RealSize = g.MeasureString(coordonnee_texte1, myfont)
                        x_Deb = CSng(Marge_L + gcoeffM * .Lx / 2)
                        y_Deb = CSng(Marge_H + Mmin(ELU_ELS, i_trav, 0) * coeffM)
                        g.DrawLine(mygpen1, x_Deb + 2, y_Deb, x_Deb - 2, y_Deb)
                        y_Deb = CSng(Marge_H + Mmin(ELU_ELS, i_trav, 0) * coeffM - RealSize.Height)
                        g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb + 5, y_Deb)
                    Else 'LappD>=0.05
                        'trace cmax[0<=Lx<=Lapp_G]
                        Unitee1 = Format(Mmax(ELU_ELS, i_trav, x1MAX(ELU_ELS, i_trav)) * 1000, "####0.00")
                        coordonnee_texte1 = Unitee1 & " kN.m"
                        myfont.Dispose() : myfont = New Font("Times New Roman", 8, FontStyle.Regular)
                        k = x1MAX(ELU_ELS, i_trav)
                        RealSize = g.MeasureString(coordonnee_texte1, myfont)
                        x_Deb = CSng(Marge_L + gcoeffM * .Lx / 2)
                        y_Deb = CSng(Marge_H + (Mmax(ELU_ELS, i_trav, x1MAX(ELU_ELS, i_trav))) * coeffM)
                        g.DrawLine(mygpen1, x_Deb + 2, y_Deb, x_Deb - 2, y_Deb)
                        g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb + 5, y_Deb + 5)
                        'trace trait x1
                        k = CInt(x1MAX(ELU_ELS, i_trav) - .a1 * 100)
                        x_Deb = CSng(Marge_L + (gcoeffM * k) / 100)
                        g.DrawLine(mygpen1, x_Deb, Marge_H + 2, x_Deb, Marge_H - 2)
                        Unitee3 = Format(x1MAX(ELU_ELS, i_trav) - .a1 * 100, "##0")
                        coordonnee_texte1 = Unitee3 & " cm"
                        g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, Marge_H)
                        'trace Moment x=0
                        Unitee2 = Format(Mmin(ELU_ELS, i_trav, 0) * 1000, "####0.00")
                        coordonnee_texte1 = Unitee2 & " KN.m"
                        RealSize = g.MeasureString(coordonnee_texte1, myfont)
                        x_Deb = CSng(Marge_L + gcoeffM * .Lx / 2)
                        y_Deb = CSng(Marge_H + Mmin(ELU_ELS, i_trav, 0) * coeffM)
                        g.DrawLine(mygpen1, x_Deb + 2, y_Deb, x_Deb - 2, y_Deb)
                        y_Deb = CSng(Marge_H + Mmin(ELU_ELS, i_trav, 0) * coeffM - RealSize.Height)
                        g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb + 5, y_Deb)
                        'trace position Lcx
                        Select Case .Type_Acier_Appui_Gauche
                            Case 1 'single TS
                                For i = 1 To .TS_AppG.Count
                                    x_Deb = CSng(.TS_AppG(i - 1).X2acier * gcoeffM + Marge_L)
                                    coordonnee_texte1 = (.TS_AppG(i - 1).X2acier * 100).ToString("0") & " cm"
                                    g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, Marge_H)
                                Next i
                            Case 2 'deux lignes 
                                For i = 1 To .LitSupG.Count
                                    x_Deb = CSng(.LitSupG(i - 1).X2acier * gcoeffM + Marge_L)
                                    coordonnee_texte1 = (.LitSupG(i - 1).X2acier * 100).ToString("0") & " cm"
                                    g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, Marge_H)
                                Next i
                        End Select
                        Select Case .Type_Acier_Appui_Droit
                            Case 1 'single TS
                                For i = 1 To .TS_AppD.Count
                                    x_Deb = CSng(.TS_AppD(i - 1).X1acier * gcoeffM + Marge_L)
                                    coordonnee_texte1 = (.TS_AppD(i - 1).X1acier * 100).ToString("0") & " cm"
                                    g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, Marge_H)
                                Next i
                            Case 2 'deux lignes 
                                For i = 1 To .LitSupD.Count
                                    x_Deb = CSng(.LitSupD(i - 1).X1acier * gcoeffM + Marge_L)
                                    coordonnee_texte1 = (.LitSupD(i - 1).X1acier * 100).ToString("0") & " cm"
                                    g.DrawString(coordonnee_texte1, myfont, mybrush, x_Deb, Marge_H)
                                Next i
                        End Select
                    End If
                End With 'PlanCont(PlanCont.Count - 1)

        End Select 'fin traces moments 1/2 lapp cmax...

        'trace cmin et cmax
        mygpen1.Dispose() : mygpen1 = New Pen(Color.Red, 1)
        mygpen2.Dispose() : mygpen2 = New Pen(Color.Green, 1)
        mygpen3.Dispose() : mygpen3 = New Pen(Color.Chocolate, 1)
        ' Curves are drawn as 2 cm chords over even indices, and the last chord ends at the
        ' largest even index not above Truncate(Lcx·100). Example: with Lcx 4.31 m the bound is
        ' 431, k stops at 428 and the last chord reaches index 430, so every array read must hold
        ' values up to there.
        For k = 0 To CInt(Truncate(PlanCont(i_trav - 1).Lcx * 100)) - 2 Step 2
            'k=0...Lcx; pas de 2 cm
            x_Deb = CSng(Marge_L + (gcoeffM * k) / 100 - PlanCont(i_trav - 1).a1 * gcoeffM)
            x_Fin = CSng(Marge_L + (gcoeffM * (k + 2)) / 100 - PlanCont(i_trav - 1).a1 * gcoeffM)
            ' Mmax and M1d are drawn only when both laps exceed 0.05 m, M2d only with a left lap,
            ' M3d only with a right lap, and Mmin always. Values are added to the axis y, so
            ' positive moments plot below the axis.
            If PlanCont(i_trav - 1).LappD > 0.05 And PlanCont(i_trav - 1).LappG > 0.05 Then
                'trace Mmax
                y_Deb = CSng(Marge_H + (Mmax(ELU_ELS, i_trav, k) * coeffM))
                y_Fin = CSng(Marge_H + (Mmax(ELU_ELS, i_trav, k + 2) * coeffM))
                g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                'trace M1
                y_Deb = CSng(Marge_H + (M1d(ELU_ELS, i_trav, k) * coeffM))
                y_Fin = CSng(Marge_H + (M1d(ELU_ELS, i_trav, k + 2) * coeffM))
                g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Fin)
            End If
            'trace Mmin
            y_Deb = CSng(Marge_H + (Mmin(ELU_ELS, i_trav, k) * coeffM))
            y_Fin = CSng(Marge_H + (Mmin(ELU_ELS, i_trav, k + 2) * coeffM))
            g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)

            'trace M2 si Lapp_G>0.05
            If PlanCont(i_trav - 1).LappG > 0.05 Then
                y_Deb = CSng(Marge_H + (M2d(ELU_ELS, i_trav, k) * coeffM))
                y_Fin = CSng(Marge_H + (M2d(ELU_ELS, i_trav, k + 2) * coeffM))
                g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Fin)
            End If
            'trace M3 si Lapp_D>0.05
            If PlanCont(i_trav - 1).LappD > 0.05 Then
                y_Deb = CSng(Marge_H + (M3d(ELU_ELS, i_trav, k) * coeffM))
                y_Fin = CSng(Marge_H + (M3d(ELU_ELS, i_trav, k + 2) * coeffM))
                g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Fin)
            End If
        Next k
        'trace l'ecretage des moments au droit des appuis
        If Aff.Ecretage_Moment = True Then
            Select Case i_trav 'uniquement moments en travee
                Case 1
                    ' At the right end the value is M3d at the last index plus ΔM(i_trav, 3),
                    ' drawn leftward from x = Lcx − a2. For example, Lcx 4.30 m and a2 0.15 m
                    ' start the segment at 4.15 m and end it at 3.55 m.
                    y_Deb = CSng(Marge_H + (M3d(ELU_ELS, i_trav, CInt(Truncate(PlanCont(i_trav - 1).Lcx * 100))) + ΔM(i_trav, 3)) * coeffM)
                    x_Deb = CSng(Marge_L + (gcoeffM * PlanCont(i_trav - 1).Lcx) - PlanCont(i_trav - 1).a2 * gcoeffM)
                    x_Fin = CSng(x_Deb - 0.6 * gcoeffM)
                    g.DrawLine(mygpen3, x_Deb, y_Deb, x_Fin, y_Deb)
                Case PlanCont.Count
                    ' At the left end the value is M2d at index 0 plus ΔM(i_trav, 2), drawn
                    ' rightward from the curve origin at −a1.
                    y_Deb = CSng(Marge_H + (M2d(ELU_ELS, i_trav, 0) + ΔM(i_trav, 2)) * coeffM)
                    x_Deb = CSng(Marge_L - PlanCont(i_trav - 1).a1 * gcoeffM)
                    x_Fin = CSng(x_Deb + 0.6 * gcoeffM)
                    g.DrawLine(mygpen3, x_Deb, y_Deb, x_Fin, y_Deb)
                Case Else
                    y_Deb = CSng(Marge_H + (M2d(ELU_ELS, i_trav, 0) + ΔM(i_trav, 2)) * coeffM)
                    x_Deb = CSng(Marge_L - PlanCont(i_trav - 1).a1 * gcoeffM)
                    x_Fin = CSng(x_Deb + 0.6 * gcoeffM)
                    g.DrawLine(mygpen3, x_Deb, y_Deb, x_Fin, y_Deb)
                    y_Deb = CSng(Marge_H + (M3d(ELU_ELS, i_trav, CInt(Truncate(PlanCont(i_trav - 1).Lcx * 100))) + ΔM(i_trav, 3)) * coeffM)
                    x_Deb = CSng(Marge_L + (gcoeffM * PlanCont(i_trav - 1).Lcx) - PlanCont(i_trav - 1).a2 * gcoeffM)
                    x_Fin = CSng(x_Deb - 0.6 * gcoeffM)
                    g.DrawLine(mygpen3, x_Deb, y_Deb, x_Fin, y_Deb)
            End Select
        End If
        'trace moment delimitee
        Select Case Support
            Case 1 'moment dans Appui_Recap
                'trace moment delimite intervalle i_trav
                If i_comb >= 1 Then
                    'trace moment d'une combinaison
                    mygpen1.Dispose() : mygpen1 = New Pen(Color.SkyBlue, 1)
                    For k = 0 To CInt(Truncate(PlanCont(i_trav - 1).Lcx * 100)) - 2 Step 2
                        'k=0...Lcx; pas de 2 cm
                        x_Deb = CSng(Marge_L + (gcoeffM * k) / 100 - PlanCont(i_trav - 1).a1 * gcoeffM)
                        x_Fin = CSng(Marge_L + (gcoeffM * (k + 2)) / 100 - PlanCont(i_trav - 1).a1 * gcoeffM)
                        ' M is indexed by combination number in the first place, not by ELU_ELS.
                        y_Deb = CSng(Marge_H + (M(i_comb, i_trav, k) * coeffM))
                        y_Fin = CSng(Marge_H + (M(i_comb, i_trav, k + 2) * coeffM))
                        g.DrawLine(mygpen1, x_Deb, y_Deb, x_Fin, y_Fin)
                    Next k
                End If
            Case 2 'moment dans Appui_sheet
        End Select
        'fin trace moment delimitee

        'trace les lignes Mur
        mygpen2.Dispose() : mygpen2 = New Pen(Color.Blue, 1)
        With PlanCont(i_trav - 1)
            For j = 1 To 3 Step 1 'pour toutes les lignes
                Select Case j
                    Case 1
                        ' nacier is the number of bars in the layer. An end span whose outer lap
                        ' is under 0.05 m sets it to zero, which skips the layer: for the bottom
                        ' layer either end qualifies, while each top layer checks only its own
                        ' side.
                        Mur(ELU_ELS, i_trav, j, 0) = 0
                        Select Case .Type_Acier_Travée
                            Case 1 'single TS
                                nacier = .TS_trav.Count
                            Case 2 'deuxlignes
                                nacier = .LitInf.Count
                        End Select
                        If i_trav = 1 And .LappG < 0.05 Then nacier = 0 'ajuste161123
                        If i_trav = PlanCont.Count And .LappD < 0.05 Then nacier = 0 'ajuste161123
                    Case 2
                        Mur(ELU_ELS, i_trav, j, 0) = 0
                        Select Case .Type_Acier_Appui_Gauche
                            Case 1 'single TS
                                nacier = .TS_AppG.Count
                            Case 2 'deuxlignes
                                nacier = .LitSupG.Count
                        End Select
                        If i_trav = 1 And .LappG < 0.05 Then nacier = 0 'ajuste161123
                    Case 3
                        Mur(ELU_ELS, i_trav, j, 0) = 0
                        Select Case .Type_Acier_Appui_Droit
                            Case 1 'single TS
                                nacier = .TS_AppD.Count
                            Case 2 'deuxlignes
                                nacier = .LitSupD.Count
                        End Select
                        If i_trav = PlanCont.Count And .LappD < 0.05 Then nacier = 0 'ajuste161123
                End Select

                ' For each bar, the first part draws the plateau at value i, and the second draws
                ' the ramp from value i − 1 at the bar's X1acier or X2acier to value i at its
                ' X1acierLS or X2acierLS.
                For i = 1 To nacier Step 1
                    ' The last bar has no successor, so its plateau covers its own LS interval:
                    ' X1acierLS to X2acierLS below, Marge_L to X2acierLS over the left support,
                    ' and X1acierLS to the span end over the right support.
                    If i = nacier Then 'dernier i
                        'cas particulier i= fin de la ligne; cad dans le cas general i+1= debut ligine i toujours valable pour nacier-1 armatures
                        'trace Mur(....,i).....each line needs at least one armatures to be drawingged
                        Select Case j
                            Case 1
                                Select Case .Type_Acier_Travée
                                    Case 1 'single TS
                                        x_Deb = CSng(Marge_L + (.TS_trav(i - 1).X1acierLS * gcoeffM))
                                        x_Fin = CSng(Marge_L + .TS_trav(i - 1).X2acierLS * gcoeffM)
                                    Case 2 'deuxlignes
                                        x_Deb = CSng(Marge_L + .LitInf(i - 1).X1acierLS * gcoeffM)
                                        x_Fin = CSng(Marge_L + .LitInf(i - 1).X2acierLS * gcoeffM)
                                End Select
                                y_Deb = CSng(Marge_H + (Mur(ELU_ELS, i_trav, j, i) * coeffM))
                                g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Deb)
                            Case 2
                                x_Deb = Marge_L
                                Select Case .Type_Acier_Appui_Gauche
                                    Case 1 'single TS
                                        x_Fin = CSng(Marge_L + .TS_AppG(i - 1).X2acierLS * gcoeffM)
                                    Case 2 'deuxlignes
                                        x_Fin = CSng(Marge_L + .LitSupG(i - 1).X2acierLS * gcoeffM)
                                End Select
                                y_Deb = CSng(Marge_H - Mur(ELU_ELS, i_trav, j, i) * coeffM)
                                g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Deb)
                            Case 3
                                Select Case .Type_Acier_Appui_Droit
                                    Case 1 'single TS
                                        x_Deb = CSng(Marge_L + .TS_AppD(i - 1).X1acierLS * gcoeffM)
                                    Case 2 'deuxlignes
                                        x_Deb = CSng(Marge_L + .LitSupD(i - 1).X1acierLS * gcoeffM)
                                End Select
                                x_Fin = CSng(Marge_L + .Lx * gcoeffM)
                                y_Deb = CSng(Marge_H - Mur(ELU_ELS, i_trav, j, i) * coeffM)
                                g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Deb)
                        End Select
                    Else 'i<nacier
                        ' For the other bars, the plateau runs from bar i's LS point to where bar
                        ' i + 1 begins, so list element i (the next bar) must exist, which i <
                        ' nacier ensures. The bottom layer gets one such plateau at each end of
                        ' the bar.
                        Select Case j
                            Case 1
                                Select Case .Type_Acier_Travée
                                    Case 1 'single TS
                                        x_Deb = CSng(Marge_L + .TS_trav(i - 1).X1acierLS * gcoeffM)
                                        x_Fin = CSng(Marge_L + .TS_trav(i).X1acier * gcoeffM)
                                        y_Deb = CSng(Marge_H + Mur(ELU_ELS, i_trav, j, i) * coeffM)
                                        g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Deb)
                                        x_Deb = CSng(Marge_L + .TS_trav(i).X2acier * gcoeffM)
                                        x_Fin = CSng(Marge_L + .TS_trav(i - 1).X2acierLS * gcoeffM)
                                        y_Deb = CSng(Marge_H + Mur(ELU_ELS, i_trav, j, i) * coeffM)
                                        g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Deb)
                                    Case 2 'deuxlignes
                                        x_Deb = CSng(Marge_L + .LitInf(i - 1).X1acierLS * gcoeffM)
                                        x_Fin = CSng(Marge_L + .LitInf(i).X1acier * gcoeffM)
                                        y_Deb = CSng(Marge_H + Mur(ELU_ELS, i_trav, j, i) * coeffM)
                                        g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Deb)
                                        x_Deb = CSng(Marge_L + .LitInf(i).X2acier * gcoeffM)
                                        x_Fin = CSng(Marge_L + .LitInf(i - 1).X2acierLS * gcoeffM)
                                        y_Deb = CSng(Marge_H + Mur(ELU_ELS, i_trav, j, i) * coeffM)
                                        g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Deb)
                                End Select
                            Case 2
                                Select Case .Type_Acier_Appui_Gauche
                                    Case 1 'single TS
                                        If i_trav = PlanCont.Count And i = 1 And .LappD < 0.01 Then 'dernier i
                                            x_Deb = CSng(Marge_L + .TS_AppG(i).X2acier * gcoeffM)
                                            x_Fin = CSng(Marge_L + .TS_AppG(i - 1).X2acierLS * gcoeffM)
                                        Else 'autre travee ou i<>1
                                            'trace Mur
                                            x_Deb = CSng(Marge_L + .TS_AppG(i).X2acier * gcoeffM)
                                            x_Fin = CSng(Marge_L + .TS_AppG(i - 1).X2acierLS * gcoeffM)
                                        End If
                                        y_Deb = CSng(Marge_H - Mur(ELU_ELS, i_trav, j, i) * coeffM)
                                        g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Deb)
                                    Case 2 'deuxlignes
                                        If i_trav = PlanCont.Count And i = 1 And .LappD < 0.01 Then 'dernier i
                                            x_Deb = CSng(Marge_L + .LitSupG(i).X2acier * gcoeffM)
                                            x_Fin = CSng(Marge_L + .LitSupG(i - 1).X2acierLS * gcoeffM)
                                        Else 'autre travee ou i<>1
                                            'trace Mur
                                            x_Deb = CSng(Marge_L + .LitSupG(i).X2acier * gcoeffM)
                                            x_Fin = CSng(Marge_L + .LitSupG(i - 1).X2acierLS * gcoeffM)
                                        End If
                                        y_Deb = CSng(Marge_H - Mur(ELU_ELS, i_trav, j, i) * coeffM)
                                        g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Deb)
                                End Select
                            Case 3
                                Select Case .Type_Acier_Appui_Droit
                                    Case 1 'single TS
                                        ' On a first span whose left lap is under 0.01 m, the
                                        ' first right-support plateau starts at the span start and
                                        ' ends at that first bar's X1acier.
                                        If i_trav = 1 And i = 1 And .LappG < 0.01 Then 'dernier i
                                            x_Deb = Marge_L
                                            x_Fin = CSng(Marge_L + .TS_AppD(i - 1).X1acier * gcoeffM)
                                        Else 'autre travee ou i<>1
                                            'trace Mur
                                            x_Deb = CSng(Marge_L + .TS_AppD(i - 1).X1acierLS * gcoeffM)
                                            x_Fin = CSng(Marge_L + .TS_AppD(i).X1acier * gcoeffM)
                                        End If
                                        y_Deb = CSng(Marge_H - Mur(ELU_ELS, i_trav, j, i) * coeffM)
                                        g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Deb)
                                    Case 2 'deuxlignes
                                        If i_trav = 1 And i = 1 And .LappG < 0.01 Then 'dernier i
                                            x_Deb = Marge_L
                                            x_Fin = CSng(Marge_L + .LitSupD(i - 1).X1acier * gcoeffM)
                                        Else 'autre travee ou i<>1
                                            'trace Mur
                                            x_Deb = CSng(Marge_L + .LitSupD(i - 1).X1acierLS * gcoeffM)
                                            x_Fin = CSng(Marge_L + .LitSupD(i).X1acier * gcoeffM)
                                        End If
                                        y_Deb = CSng(Marge_H - Mur(ELU_ELS, i_trav, j, i) * coeffM)
                                        g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Deb)
                                End Select
                        End Select

                    End If
                    ' This draws the ramp from the previous value to this bar's value. For the
                    ' bottom layer, the first bar draws a flat segment at its own value instead;
                    ' the top layers ramp up from the axis because entry 0 is zero.
                    Select Case j
                        Case 1
                            Select Case .Type_Acier_Travée
                                Case 1 'single TS
                                    x_Deb = CSng(Marge_L + .TS_trav(i - 1).X1acierLS * gcoeffM)
                                    x_Fin = CSng(Marge_L + .TS_trav(i - 1).X1acier * gcoeffM)
                                    y_Fin = CSng(Marge_H + Mur(ELU_ELS, i_trav, j, i - 1) * coeffM)
                                    y_Deb = CSng(Mur(ELU_ELS, i_trav, j, i) * coeffM)
                                    y_Deb = CSng(Marge_H + y_Deb)
                                    If j = 1 And i = 1 Then
                                        g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Deb)
                                    Else 'trace diagonale
                                        g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Fin)
                                    End If
                                    ' When this condition holds, the branch sets nothing, so the
                                    ' second segment reuses the first segment's x coordinates.
                                    ' Otherwise it mirrors the ramp between the bar's X2acierLS
                                    ' and X2acier.
                                    If i_trav = PlanCont.Count And i = 1 And .LappD < 0.01 Then 'derniere i alignes
                                    Else 'travees i<PlanCont.counts
                                        'trace ligne 2
                                        x_Deb = CSng(Marge_L + .TS_trav(i - 1).X2acierLS * gcoeffM)
                                        x_Fin = CSng(Marge_L + .TS_trav(i - 1).X2acier * gcoeffM)
                                    End If
                                    y_Deb = CSng(Mur(ELU_ELS, i_trav, j, i) * coeffM)
                                    y_Deb = CSng(Marge_H + y_Deb)
                                    y_Fin = CSng(Marge_H + Mur(ELU_ELS, i_trav, j, i - 1) * coeffM)
                                    If i = 1 Then
                                        g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Deb)
                                    Else 'trace diagonale
                                        g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Fin)
                                    End If
                                Case 2 'deuxlignes
                                    x_Deb = CSng(Marge_L + .LitInf(i - 1).X1acierLS * gcoeffM)
                                    x_Fin = CSng(Marge_L + .LitInf(i - 1).X1acier * gcoeffM)
                                    y_Fin = CSng(Marge_H + Mur(ELU_ELS, i_trav, j, i - 1) * coeffM)
                                    y_Deb = CSng(Mur(ELU_ELS, i_trav, j, i) * coeffM)
                                    y_Deb = CSng(Marge_H + y_Deb)
                                    If j = 1 And i = 1 Then
                                        g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Deb)
                                    Else 'trace diagonale
                                        g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Fin)
                                    End If
                                    If i_trav = PlanCont.Count And i = 1 And .LappD < 0.01 Then 'derniere i alignes
                                    Else 'travees i<PlanCont.counts
                                        'trace ligne2 
                                        x_Deb = CSng(Marge_L + .LitInf(i - 1).X2acierLS * gcoeffM)
                                        x_Fin = CSng(Marge_L + .LitInf(i - 1).X2acier * gcoeffM)
                                    End If
                                    y_Deb = CSng(Mur(ELU_ELS, i_trav, j, i) * coeffM)
                                    y_Deb = CSng(Marge_H + y_Deb)
                                    y_Fin = CSng(Marge_H + Mur(ELU_ELS, i_trav, j, i - 1) * coeffM)
                                    If i = 1 Then
                                        g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Deb)
                                    Else 'trace diagonale
                                        g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Fin)
                                    End If
                            End Select
                        ' The top layers subtract their values from the axis y, so they rise above
                        ' it. The left layer ramps at the bar's X2 end and the right layer at its
                        ' X1 end.
                        Case 2
                            Select Case .Type_Acier_Appui_Gauche
                                Case 1 'single TS
                                    'trace ligne 1
                                    x_Deb = CSng(Marge_L + .TS_AppG(i - 1).X2acierLS * gcoeffM)
                                    x_Fin = CSng(Marge_L + .TS_AppG(i - 1).X2acier * gcoeffM)
                                Case 2 'deuxlignes
                                    x_Deb = CSng(Marge_L + .LitSupG(i - 1).X2acierLS * gcoeffM)
                                    x_Fin = CSng(Marge_L + .LitSupG(i - 1).X2acier * gcoeffM)
                            End Select

                            y_Deb = CSng(Mur(ELU_ELS, i_trav, j, i) * coeffM)
                            y_Deb = CSng(Marge_H - y_Deb)
                            y_Fin = CSng(Marge_H - Mur(ELU_ELS, i_trav, j, i - 1) * coeffM)
                            g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Fin)
                        Case 3
                            Select Case .Type_Acier_Appui_Droit
                                Case 1 'single TS
                                    'trace ligne 1 avec triangle
                                    x_Deb = CSng(Marge_L + .TS_AppD(i - 1).X1acierLS * gcoeffM)
                                    x_Fin = CSng(Marge_L + .TS_AppD(i - 1).X1acier * gcoeffM)
                                Case 2 'deuxlignes
                                    x_Deb = CSng(Marge_L + .LitSupD(i - 1).X1acierLS * gcoeffM)
                                    x_Fin = CSng(Marge_L + .LitSupD(i - 1).X1acier * gcoeffM)
                            End Select
                            y_Fin = CSng(Marge_H - Mur(ELU_ELS, i_trav, j, i - 1) * coeffM)
                            y_Deb = CSng(Mur(ELU_ELS, i_trav, j, i) * coeffM)
                            y_Deb = CSng(Marge_H - y_Deb)
                            g.DrawLine(mygpen2, x_Deb, y_Deb, x_Fin, y_Fin)
                    End Select
                Next i
            Next j 'pour toutes les lignes
        End With 'PlanCont(i_trav - 1)
        'fin trace les lignes Mur

        'trace les graduations de toutes les differences au droit des supports et au milieu des travees
        x_Fin = 0
        i = 1
        'cas general avec lappages
        mygpen1.Dispose() : mygpen1 = New Pen(Color.Black, 1)
        ' The loop stops at the first tick at or beyond Lx, so the last tick can fall up to 0.1 m
        ' past the span end.
        Do While x_Fin < PlanCont(i_trav - 1).Lx
            x_Fin = CSng(x_Fin + 0.1)
            x_Deb = CSng(Marge_L + x_Fin * gcoeffM)
            ' Adding 0.1 repeatedly in Single drifts slightly, so CInt rounds to whole centimetres
            ' before the value is divided back to metres and truncated. Example: after ten steps
            ' x_Fin near 0.9999999 rounds to 100 cm and gives 1, which equals i, so a 10 px tick
            ' is drawn and i moves to 2.
            If Fix(CInt(x_Fin * 100) / 100) = i Then
                'graduations plus grandes pour les valeurs entieres
                y_Deb = CSng(Marge_H + 5)
                y_Fin = CSng(Marge_H - 5)
                i += 1
            Else
                y_Deb = CSng(Marge_H + 2)
                y_Fin = CSng(Marge_H - 2)
            End If
            ' Ticks are symmetric about the axis: ±2 px normally and ±5 px at whole metres.
            g.DrawLine(mygpen1, x_Deb, y_Deb, x_Deb, y_Fin)
        Loop
        ' This is the final release of every pen, the font and the brush; the Graphics object is
        ' not disposed here.
        mygpen1.Dispose() : mygpen2.Dispose() : mygpen3.Dispose() : myfont.Dispose() : mybrush.Dispose()
    End Sub

End Module
