' Draws a scaled plan of a continuous slab held in PlanCont (outline, hatched supports, clear
' spans and openings), then overlays one reinforcement plan chosen by the Niveau argument.
' Affichage_Dalle_Pleine computes one scale and origin that fit every span into the drawing area.
' It hands that scale, origin, pens, brush and font to the reinforcement routines, which recompute
' each position from the same Plancher fields so their marks land on the outline. The Support
' argument picks one of three layouts, each with its own reserved width, font size, pen widths and
' symbol sizes. In each lower-reinforcement routine, mark numbers start at 1 and run on across
' spans in list order.
Imports System.Drawing.Drawing2D
Partial Module Affichage_Coffrage_Ferraillage
    ''' <summary>
    ''' PlanCont must hold at least one span, since PlanCont(0) is read without a check. Only
    ''' Support values 1 to 3 set a scale and origin; any other value leaves both at zero. Niveau 1,
    ''' 3 and 5 also draw the openings, Niveau 2 draws none, and a Niveau with no case below gives
    ''' the bare outline only.
    ''' </summary>
    Sub Affichage_Dalle_Pleine(ByVal g As Graphics, ByVal Support As Integer, ByVal Niveau As Integer,
                               ByVal largeur As Integer, ByVal Hauteur As Integer)
        Dim i As Integer, a As Double
        Dim aR1 As Single, aR2 As Single, aR3 As Single, aR4 As Single
        Dim DeltaY1 As Single, DeltaX1 As Single, DeltaY2 As Single, DeltaX2 As Single
        Dim EchY As Single, EchYmax As Double, EchX As Single, EchXmax As Double
        Dim OriX As Single = Nothing, OriY As Single = Nothing
        Dim mypen0 As Pen = New Pen(Color.Black)
        Dim mypen1 As Pen = New Pen(Color.Black)
        Dim mypen2 As Pen = New Pen(Color.Black)
        Dim myFont As New Font("Times New Roman", 9, FontStyle.Regular)
        Dim MyBrush As New SolidBrush(Color.Black)

        ' lx is the total drawn length in model units: the first span's left support plus, for
        ' each span, its clear length Lx and right support LappD. EchYmax is the largest clear
        ' width Ly; support strips above and below are not counted in it. Example: LappG 0.2, one
        ' span with Lx 5 and LappD 0.2 gives lx = 5.4.
        Dim larg As Integer = 0
        Dim lx As Double = PlanCont(0).LappG
        For Each Pl As Plancher In PlanCont
            lx += Pl.Lx + Pl.LappD
            If EchYmax < Pl.Ly Then EchYmax = Pl.Ly
        Next
        ' Each layout fits lx into the width left after reserving larg pixels on the right. It
        ' then shrinks the scale if the widest span would take more than 80% of the height.
        ' Example for Support 1 with Largeur 1000, Hauteur 400, lx 5.4 and EchYmax 4: 510 / 5.4 ≈
        ' 94.4, but 4 × 94.4 ≈ 378 > 320, so EchXmax = 80. Then OriX = 255 − 216 = 39 and OriY =
        ' (400 − 320) / 2 = 40. EchXmax scales both axes, so the plan keeps its proportions.
        Select Case Support
            Case 1
                larg = 490
                EchXmax = (Largeur - larg) / lx
                If EchYmax * EchXmax > 0.8 * Hauteur Then EchXmax = 0.8 * Hauteur / EchYmax
                OriX = 0.5 * (Largeur - larg) - EchXmax * lx / 2
                a = Hauteur - EchXmax * EchYmax
                OriY = a / 2
                mypen0 = New Pen(Color.Black, 1)
                mypen1 = New Pen(Color.Black, 4)
                mypen2 = New Pen(Color.Black, 2)
            Case 2
                ' The starting OriX of 15 only narrows the width used for the scale; both origins
                ' are recomputed below from the centred layout.
                OriX = 15
                OriY = 15
                larg = 320
                myFont = New Font("Times New Roman", 8, FontStyle.Regular)
                EchXmax = (Largeur - larg - OriX) / lx
                If EchYmax * EchXmax > 0.8 * Hauteur Then EchXmax = 0.8 * Hauteur / EchYmax
                OriX = 0.5 * (Largeur - larg) - EchXmax * lx / 2
                a = Hauteur - EchXmax * EchYmax
                OriY = a / 2
                mypen0 = New Pen(Color.Black, 1)
                mypen1 = New Pen(Color.Black, 4)
                mypen2 = New Pen(Color.Black, 2)
            Case 3
                larg = 113
                myFont = New Font("Times New Roman", 8, FontStyle.Regular)
                EchXmax = (Largeur - larg) / lx
                If EchYmax * EchXmax > 0.8 * Hauteur Then EchXmax = 0.8 * Hauteur / EchYmax
                OriX = 0.5 * (Largeur - larg) - EchXmax * lx / 2
                a = Hauteur - EchXmax * EchYmax
                OriY = a / 2
                ' Support 3 uses fractional pen widths, far thinner than the one- to four-pixel
                ' pens of the other layouts.
                mypen0 = New Pen(Color.Black, 0.1)
                mypen1 = New Pen(Color.Black, 0.6)
                mypen2 = New Pen(Color.Black, 0.3)
        End Select

        ' A support coded 1 gets the light backward-diagonal hatch and one coded 2 gets the dark
        ' red brick hatch. Any other code leaves that strip unfilled, though its outline lines are
        ' still drawn.
        Dim hachecolor1 As Color = Color.FromArgb(200, 200, 160)
        Dim hachebrush As New HatchBrush(HatchStyle.BackwardDiagonal, hachecolor1, Color.White)
        Dim hachebrush1 As New HatchBrush(HatchStyle.HorizontalBrick, Color.DarkRed, Color.White)
        ' aR1 starts as the right edge of the first span, right support included. aR2 is the
        ' bottom edge from the first span's LappH + Ly + LappB, and that bottom edge is reused for
        ' every later span.
        EchX = OriX
        EchY = OriY
        aR1 = OriX + EchXmax * (PlanCont(0).LappG + PlanCont(0).Lx + PlanCont(0).LappD)
        aR2 = OriY + EchXmax * (PlanCont(0).LappH + PlanCont(0).Ly + PlanCont(0).LappB)
        ' The top strip starts after the left support and runs over Lx + LappD, so it also covers
        ' the top of the right support.
        Select Case PlanCont(0).AppuiH
            Case 1
                g.FillRectangle(hachebrush, CSng(EchX + EchXmax * PlanCont(0).LappG), EchY,
                                            CSng(EchXmax * (PlanCont(0).Lx + PlanCont(0).LappD)), CSng(EchXmax * PlanCont(0).LappH))
            Case 2
                g.FillRectangle(hachebrush1, CSng(EchX + EchXmax * PlanCont(0).LappG), EchY,
                                            CSng(EchXmax * (PlanCont(0).Lx + PlanCont(0).LappD)), CSng(EchXmax * PlanCont(0).LappH))
        End Select
        Select Case PlanCont(0).AppuiB
            Case 1
                g.FillRectangle(hachebrush, CSng(EchX + EchXmax * PlanCont(0).LappG), CSng(aR2 - EchXmax * PlanCont(0).LappB),
                                            CSng(EchXmax * (PlanCont(0).Lx + PlanCont(0).LappD)), CSng(EchXmax * PlanCont(0).LappB))
            Case 2
                g.FillRectangle(hachebrush1, CSng(EchX + EchXmax * PlanCont(0).LappG), CSng(aR2 - EchXmax * PlanCont(0).LappB),
                                            CSng(EchXmax * (PlanCont(0).Lx + PlanCont(0).LappD)), CSng(EchXmax * PlanCont(0).LappB))
        End Select
        ' The left support is filled over the first span's full height, including the top and
        ' bottom strips.
        Select Case PlanCont(0).AppuiG
            Case 1
                g.FillRectangle(hachebrush, EchX, EchY, CSng(EchXmax * PlanCont(0).LappG),
                                            CSng(EchXmax * (PlanCont(0).LappH + PlanCont(0).Ly + PlanCont(0).LappB)))
            Case 2
                g.FillRectangle(hachebrush1, EchX, EchY, CSng(EchXmax * PlanCont(0).LappG),
                                            CSng(EchXmax * (PlanCont(0).LappH + PlanCont(0).Ly + PlanCont(0).LappB)))
        End Select
        ' Left edge, bottom and top of the first span; its right edge comes from the next span's
        ' strokes or from the closing vertical line after the loop.
        g.DrawLine(mypen0, OriX, OriY, OriX, aR2)
        g.DrawLine(mypen0, EchX, aR2, aR1, aR2)
        g.DrawLine(mypen0, EchX, EchY, aR1, EchY)
        ' Each later span is laid right of aR1. EchX becomes its right edge and its top and bottom
        ' strips are filled. The previous span's right support is filled as a strip LappD wide
        ' that ends at aR1, and then aR1 moves on.
        For i = 1 To PlanCont.Count - 1
            EchX = aR1 + EchXmax * (PlanCont(i).Lx + PlanCont(i).LappD)
            Select Case PlanCont(i).AppuiH
                Case 1
                    g.FillRectangle(hachebrush, aR1, EchY, CSng(EchXmax * (PlanCont(i).Lx + PlanCont(i).LappD)),
                                                CSng(EchXmax * PlanCont(i).LappH))
                Case 2
                    g.FillRectangle(hachebrush1, aR1, EchY, CSng(EchXmax * (PlanCont(i).Lx + PlanCont(i).LappD)),
                                                CSng(EchXmax * PlanCont(i).LappH))
            End Select
            Select Case PlanCont(i).AppuiB
                Case 1
                    g.FillRectangle(hachebrush, aR1, CSng(aR2 - EchXmax * PlanCont(i).LappB),
                                                CSng(EchXmax * (PlanCont(i).Lx + PlanCont(i).LappD)), CSng(EchXmax * PlanCont(i).LappB))
                Case 2
                    g.FillRectangle(hachebrush1, aR1, CSng(aR2 - EchXmax * PlanCont(i).LappB),
                                                CSng(EchXmax * (PlanCont(i).Lx + PlanCont(i).LappD)), CSng(EchXmax * PlanCont(i).LappB))
            End Select
            Select Case PlanCont(i - 1).AppuiD
                Case 1
                    ' The height of an intermediate support is taken from the last span's LappH +
                    ' Ly + LappB, not from span i − 1.
                    g.FillRectangle(hachebrush, CSng(aR1 - EchXmax * PlanCont(i - 1).LappD), EchY,
                                                CSng(EchXmax * PlanCont(i - 1).LappD),
                                                CSng(EchXmax * (PlanCont(PlanCont.Count - 1).LappH + PlanCont(PlanCont.Count - 1).Ly + PlanCont(PlanCont.Count - 1).LappB)))
                Case 2
                    g.FillRectangle(hachebrush1, CSng(aR1 - EchXmax * PlanCont(i - 1).LappD), EchY,
                                                CSng(EchXmax * PlanCont(i - 1).LappD),
                                                CSng(EchXmax * (PlanCont(PlanCont.Count - 1).LappH + PlanCont(PlanCont.Count - 1).Ly + PlanCont(PlanCont.Count - 1).LappB)))
            End Select
            g.DrawLine(mypen0, aR1, EchY, EchX, EchY)
            g.DrawLine(mypen0, aR1, aR2, EchX, aR2)
            aR1 = EchX
        Next
        ' The last span's right support is filled after the loop, because the loop only fills
        ' supports between spans; with a single span this is the only right support drawn.
        Select Case PlanCont(PlanCont.Count - 1).AppuiD
            Case 1
                g.FillRectangle(hachebrush, CSng(aR1 - EchXmax * PlanCont(PlanCont.Count - 1).LappD), EchY,
                                            CSng(EchXmax * PlanCont(PlanCont.Count - 1).LappD),
                                            CSng(EchXmax * (PlanCont(PlanCont.Count - 1).LappH + PlanCont(PlanCont.Count - 1).Ly + PlanCont(PlanCont.Count - 1).LappB)))
            Case 2
                g.FillRectangle(hachebrush1, CSng(aR1 - EchXmax * PlanCont(PlanCont.Count - 1).LappD), EchY,
                                            CSng(EchXmax * PlanCont(PlanCont.Count - 1).LappD),
                                            CSng(EchXmax * (PlanCont(PlanCont.Count - 1).LappH + PlanCont(PlanCont.Count - 1).Ly + PlanCont(PlanCont.Count - 1).LappB)))
        End Select
        g.DrawLine(mypen0, aR1, OriY, aR1, aR2)
        ' Clear-span rectangles: the first starts after LappG and LappH. Its top EchY and bottom
        ' DeltaY1 come from the first span and are reused for every span.
        EchX = OriX + EchXmax * PlanCont(0).LappG
        EchY = OriY + EchXmax * PlanCont(0).LappH
        DeltaX1 = OriX + EchXmax * (PlanCont(0).LappG + PlanCont(0).Lx)
        DeltaY1 = OriY + EchXmax * (PlanCont(0).LappH + PlanCont(0).Ly)
        g.DrawLine(mypen0, EchX, EchY, DeltaX1, EchY)
        g.DrawLine(mypen0, EchX, DeltaY1, DeltaX1, DeltaY1)
        g.DrawLine(mypen0, EchX, EchY, EchX, DeltaY1)
        g.DrawLine(mypen0, DeltaX1, EchY, DeltaX1, DeltaY1)
        ' Each following clear span begins after the previous span's right support LappD and is Lx
        ' wide, so its rectangle sits inside the outline drawn above.
        For i = 1 To PlanCont.Count - 1
            DeltaX1 = DeltaX1 + EchXmax * PlanCont(i - 1).LappD
            DeltaX2 = DeltaX1 + EchXmax * PlanCont(i).Lx
            g.DrawLine(mypen0, DeltaX1, EchY, DeltaX2, EchY)
            g.DrawLine(mypen0, DeltaX1, DeltaY1, DeltaX2, DeltaY1)
            g.DrawLine(mypen0, DeltaX1, EchY, DeltaX1, DeltaY1)
            g.DrawLine(mypen0, DeltaX2, EchY, DeltaX2, DeltaY1)
            DeltaX1 = DeltaX2
        Next
        Dim a1 As Plancher
        ' DeltaX2 tracks the left edge of each span's clear area, and EchY tracks its top edge
        ' using that span's own LappH. Opening positions _xA, _yA and sizes _Lx, _Ly are measured
        ' from that corner.
        If Niveau = 1 Or Niveau = 3 Or Niveau = 5 Then
            DeltaX2 = OriX + EchXmax * PlanCont(0).LappG
            For Each Pl As Plancher In PlanCont
                a1 = Pl
                EchY = OriY + EchXmax * a1.LappH
                For i = 1 To a1._Tremie.Count
                    ' The corner variables are reused as coordinates: (DeltaX1, DeltaY1) is
                    ' top-left, (DeltaY2, aR2) top-right, (aR3, aR4) bottom-right and (EchX, aR1)
                    ' bottom-left. aR1 and aR2 can be overwritten because the outline no longer
                    ' needs them.
                    DeltaX1 = DeltaX2 + EchXmax * a1._Tremie.Item(i - 1)._xA
                    DeltaY1 = EchY + EchXmax * a1._Tremie.Item(i - 1)._yA
                    DeltaY2 = DeltaX1 + EchXmax * a1._Tremie.Item(i - 1)._Lx
                    aR2 = DeltaY1
                    aR3 = DeltaY2
                    aR4 = DeltaY1 + EchXmax * a1._Tremie.Item(i - 1)._Ly
                    EchX = DeltaX1
                    aR1 = aR4
                    ' Point holds integers, so the Single coordinates are converted to whole
                    ' pixels when the points are built.
                    Dim Point1 As New Point(DeltaX1, DeltaY1)
                    Dim Point2 As New Point(DeltaY2, aR2)
                    Dim Point3 As New Point(aR3, aR4)
                    Dim Point4 As New Point(EchX, aR1)
                    ' Five points, with the first repeated at the end, close the outline of the
                    ' opening.
                    Dim P(4) As Point
                    P(0) = Point1
                    P(1) = Point2
                    P(2) = Point3
                    P(3) = Point4
                    P(4) = Point1
                    g.DrawPolygon(mypen0, P)
                    Dim path As New GraphicsPath()
                    ' Moving the third point to one third of the opening's length and width turns
                    ' the filled polygon into a concave wedge along the top and left edges,
                    ' marking the opening. Example: at scale 80, a 0.9 by 0.6 opening gets its
                    ' inner point 24 px right of and 16 px below the top-left corner.
                    DeltaY2 = DeltaX1 + EchXmax * a1._Tremie.Item(i - 1)._Lx / 3
                    aR2 = DeltaY1 + EchXmax * a1._Tremie.Item(i - 1)._Ly / 3
                    Point3 = New Point(DeltaY2, aR2)
                    P(2) = Point3
                    path.AddPolygon(P)
                    g.FillPath(MyBrush, path)
                Next
                ' The corner advances by this span's Lx and LappD, matching how the clear-span
                ' rectangles are spaced.
                DeltaX2 = DeltaX2 + EchXmax * (a1.Lx + a1.LappD)
            Next
        End If

        ' The pens are passed in the order thin, medium, thick. The routines receive them as
        ' mypen, mypen2 and mypen3, so mypen3 is the thick pen.
        Select Case Niveau
            Case 1
                ' Mesh panels are chosen for every span as soon as the first span has any TS_trav
                ' entry; other spans' TS_trav lists are not checked here.
                If PlanCont(0).TS_trav.Count >= 1 Then
                    Ferraillages_inferieurs_TS(g, mypen0, mypen2, mypen1, myBrush, myFont, EchXmax,
                                               OriX, OriY, Support)
                Else
                    Ferraillages_inferieurs(g, mypen0, mypen2, mypen1, myBrush, myFont, EchXmax,
                                            OriX, OriY, Support)
                End If
                ' Each reinforcement plan is followed by its schedule, drawn with the same layout
                ' arguments; Niveau 3 draws no schedule.
                Affichage_Nomenclature_Acier(g, Support, Niveau, Largeur, Hauteur)

            Case 2
                Ferraillages_superieurs(g, mypen0, mypen2, mypen1, myBrush, myFont, EchXmax,
                                        OriX, OriY, Support)
                Affichage_Nomenclature_Acier(g, Support, Niveau, Largeur, Hauteur)

            Case 3
                Calepinage_Predalles(g, mypen0, mypen1, myBrush, myFont, EchXmax,
                                     OriX, OriY, Support, Largeur)
            Case 5
                Ferraillages_inferieurs_Complementaires_Predalles(g, mypen0, mypen1, myBrush, myFont, EchXmax,
                                            OriX, OriY)
                Affichage_Nomenclature_Acier_inf_Complementaires_Predalles(g, Support, Niveau, Largeur, Hauteur)

        End Select
    End Sub

    ''' <summary>
    ''' Draws each span's lower bar layers from LitInf (lengthwise) and LitInf_Y (crosswise). Each
    ''' layer gets a thick or medium bar line, a thin dimension line for its covers S1 and S2, and a
    ''' circled mark number. red is the scale in pixels per model unit, and aR1 carries the running
    ''' left edge used for span positions.
    ''' </summary>
    Private Sub Ferraillages_inferieurs(ByVal g As Graphics, ByVal mypen As Pen, ByVal mypen2 As Pen, ByVal mypen3 As Pen,
                                        ByVal myBrush As SolidBrush, ByVal myFont As Font, ByVal red As Double,
                                        ByVal OriX As Single, ByVal OriY As Single, ByVal Support As Integer)

        Dim nbre As Integer, X1 As Single, Y1 As Single, X2 As Single, Y2 As Single, num As Integer
        Dim a As Single, b As Single, RC1 As Single, RC2 As Single, r As Single, Sp As Single
        Dim aR1 As Single
        Dim myStr As String = "PLAN DE FERRAILLAGE:  Armatures inférieures"
        myFont = New Font("Times New Roman", 10, FontStyle.Bold)
        Dim taillechar As SizeF = g.MeasureString(myStr, myFont)
        ' r is the arrowhead size in pixels. Supports 2 and 3 put the title at a fixed height
        ' instead of just above the plan.
        Select Case Support
            Case 1
                X1 = OriX
                Y1 = OriY - taillechar.Height - 20
                r = 8
            Case 2
                X1 = OriX
                Y1 = 20
                r = 6
            Case 3
                X1 = OriX
                Y1 = 5
                r = 2
        End Select
        g.DrawString(myStr, myFont, myBrush, X1, Y1)
        myFont = New Font("Times New Roman", 9, FontStyle.Regular)
        num = 0
        aR1 = OriX

        For Each Pl1 As Plancher In PlanCont
            Dim nbre1 As Integer = Pl1.LitInf.Count
            For nbre = 1 To nbre1
                ' Spans at odd positions in PlanCont move their lengthwise bars and labels up by
                ' a, and even ones down, so labels of neighbouring spans do not line up. Example
                ' for Support 1: span 0 is drawn 30 px below mid-width and span 1 is drawn 30 px
                ' above it.
                Sp = PlanCont.IndexOf(Pl1) Mod 2
                If Sp > 0.3 Then
                    Select Case Support
                        Case 1
                            a = -30
                        Case 2
                            a = -5
                        Case 3
                            a = -2
                    End Select
                Else
                    Select Case Support
                        Case 1
                            a = 30
                        Case 2
                            a = 5
                        Case 3
                            a = 2
                    End Select
                End If
                Dim a3 As Ferraillage_HA = Pl1.LitInf.Item(nbre - 1)
                num = num + 1
                myStr = num.ToString("#")
                taillechar = g.MeasureString(myStr, myFont)
                ' The label circle is sized from the larger of the text's width and height, so a
                ' two-digit mark still fits inside it.
                If taillechar.Width > taillechar.Height Then
                    RC1 = taillechar.Width
                Else
                    RC1 = taillechar.Height
                End If
                ' Layer 1 runs the full span at mid-width, plus anchorages L13acier and L23acier
                ' into the supports. Layer 2 runs into a support only where its anchorage exceeds
                ' 0.01; otherwise it stops at X1acier or X2acier inside the span. It is also
                ' raised by 3 × RC1 pixels to clear layer 1.
                Select Case nbre
                    Case 1
                        X1 = aR1 + red * (Pl1.LappG - a3.L13acier)
                        X2 = aR1 + red * (Pl1.LappG + Pl1.Lx + a3.L23acier)
                        Y1 = OriY + red * (Pl1.LappH + Pl1.Ly / 2) + a
                        RC2 = 0
                    Case 2
                        If a3.L13acier > 0.01 Then
                            X1 = aR1 + red * (Pl1.LappG - a3.L13acier)
                        Else
                            X1 = aR1 + red * (Pl1.LappG + a3.X1acier)
                        End If

                        If a3.L23acier > 0.01 Then
                            X2 = aR1 + red * (Pl1.LappG + Pl1.Lx + a3.L23acier)
                        Else
                            X2 = aR1 + red * (Pl1.LappG + a3.X2acier)
                        End If
                        Y1 = OriY + red * (Pl1.LappH + Pl1.Ly / 2) - 2 * RC1 * 1.5 + a
                        ' RC2 is in model units and moves the second layer's dimension line and
                        ' label from a third to a half of the clear length.
                        RC2 = Pl1.Lx / 6
                End Select
                g.DrawLine(mypen3, X1, Y1, X2, Y1)
                ' The cover dimension runs across the width, from this layer's S1 to Ly minus the
                ' first layer's S2. Each end has a chevron of size r and a stop tick.
                X1 = aR1 + red * (Pl1.LappG + Pl1.Lx / 3 + RC2)
                Y1 = OriY + red * (Pl1.LappH + a3.S1)
                Y2 = OriY + red * (Pl1.LappH + Pl1.Ly - Pl1.LitInf.Item(0).S2)
                g.DrawLine(mypen, X1, Y1, X1, Y2)
                g.DrawLine(mypen, X1, Y1, X1 - r, Y1 + r)
                g.DrawLine(mypen, X1, Y1, X1 + r, Y1 + r)
                g.DrawLine(mypen, X1 - r, Y1, X1 + r, Y1)
                If nbre = 1 Then
                    ' Covers are printed multiplied by 100 and rounded, and only for the first
                    ' layer; for example, S1 = 0.03 prints "3".
                    myStr = (a3.S1 * 100).ToString("#0")
                    taillechar = g.MeasureString(myStr, myFont)
                    g.DrawString(myStr, myFont, myBrush, X1 + taillechar.Width / 2, Y1)
                End If
                g.DrawLine(mypen, X1, Y2, X1 - r, Y2 - r)
                g.DrawLine(mypen, X1, Y2, X1 + r, Y2 - r)
                g.DrawLine(mypen, X1 - r, Y2, X1 + r, Y2)
                If nbre = 1 Then
                    myStr = (a3.S2 * 100).ToString("#0")
                    taillechar = g.MeasureString(myStr, myFont)
                    g.DrawString(myStr, myFont, myBrush, X1 + taillechar.Width / 2, Y2 - taillechar.Height)
                End If
                ' The mark sits on the dimension line at mid-width shifted by a. Its circle is 1.5
                ' × RC1 across and filled white so it hides the lines beneath.
                X1 = aR1 + red * (Pl1.LappG + Pl1.Lx / 3 + RC2)
                Y1 = OriY + red * (Pl1.LappH + Pl1.Ly / 2) + a
                myStr = num.ToString("#")
                taillechar = g.MeasureString(myStr, myFont)
                If taillechar.Width > taillechar.Height Then
                    RC1 = taillechar.Width
                Else
                    RC1 = taillechar.Height
                End If
                g.FillEllipse(Brushes.White, X1 - 0.75F * RC1, Y1 - 0.75F * RC1, 1.5F * RC1, 1.5F * RC1)
                g.DrawEllipse(mypen, X1 - 0.75F * RC1, Y1 - 0.75F * RC1, 1.5F * RC1, 1.5F * RC1)
                g.DrawString(myStr, myFont, myBrush, X1 - taillechar.Width / 2, Y1 - taillechar.Height / 2)
            Next

            ' Crosswise layer 1 runs from L13acier before the clear span to Lacier2 inside it.
            ' Layer 2 runs from Lacier2 before the far edge to L23acier beyond it, so the two
            ' layers sit at opposite long edges. For layer 2, RC2 and b shift it 0.75 × RC1 pixels
            ' left and up, away from layer 1.
            Dim nbre2 As Integer = Pl1.LitInf_Y.Count
            For nbre = 1 To nbre2
                Dim a3 As Ferraillage_HA = Pl1.LitInf_Y.Item(nbre - 1)
                num = num + 1
                myStr = num.ToString("#")
                taillechar = g.MeasureString(myStr, myFont)
                If taillechar.Width > taillechar.Height Then
                    RC1 = taillechar.Width
                Else
                    RC1 = taillechar.Height
                End If
                Select Case nbre
                    Case 1
                        RC2 = 0
                        b = 0
                        Y1 = OriY + red * (Pl1.LappH - a3.L13acier)
                        Y2 = OriY + red * (Pl1.LappH + a3.Lacier2)
                    Case 2
                        RC2 = 0.75 * RC1
                        b = 0.75 * RC1
                        Y1 = OriY + red * (Pl1.LappH + Pl1.Ly - a3.Lacier2)
                        Y2 = OriY + red * (Pl1.LappH + Pl1.Ly + a3.L23acier)
                End Select
                ' Crosswise bars stand at two thirds of the clear length and use the medium pen.
                X1 = aR1 + red * (Pl1.LappG + 2 * Pl1.Lx / 3) - RC2
                g.DrawLine(mypen2, X1, Y1, X1, Y2)
                X1 = aR1 + red * (Pl1.LappG + a3.S1)
                X2 = aR1 + red * (Pl1.LappG + Pl1.Lx - a3.S2)
                ' With exactly two crosswise layers, the first layer's dimension sits at a third
                ' of the width and the second's sits Lacier2 before the far edge, raised by b.
                ' With any other count it sits at two thirds. Example: Ly 3 at scale 80 puts a
                ' third at 80 px below the top of the clear span.
                If Pl1.LitInf_Y.Count = 2 Then
                    If nbre = 1 Then
                        Y1 = OriY + red * (Pl1.LappH + Pl1.Ly / 3)
                    Else
                        Y1 = OriY + red * (Pl1.LappH + Pl1.Ly - a3.Lacier2) - b
                    End If
                Else
                    Y1 = OriY + red * (Pl1.LappH + 2 * Pl1.Ly / 3)
                End If
                g.DrawLine(mypen, X1, Y1, X2, Y1)
                g.DrawLine(mypen, X1, Y1, X1 + r, Y1 - r)
                g.DrawLine(mypen, X1, Y1, X1 + r, Y1 + r)
                g.DrawLine(mypen, X1, Y1 - r, X1, Y1 + r)
                ' Covers are printed for the first crosswise layer, or for both when there are
                ' exactly two.
                If nbre = 1 Or Pl1.LitInf_Y.Count = 2 Then
                    myStr = (a3.S1 * 100).ToString("#0")
                    taillechar = g.MeasureString(myStr, myFont)
                    g.DrawString(myStr, myFont, myBrush, X1 + taillechar.Width / 2, Y1)
                End If
                g.DrawLine(mypen, X2, Y1, X2 - r, Y1 - r)
                g.DrawLine(mypen, X2, Y1, X2 - r, Y1 + r)
                g.DrawLine(mypen, X2, Y1 - r, X2, Y1 + r)
                If nbre = 1 Or Pl1.LitInf_Y.Count = 2 Then
                    myStr = (a3.S2 * 100).ToString("#0")
                    taillechar = g.MeasureString(myStr, myFont)
                    g.DrawString(myStr, myFont, myBrush, X2 - taillechar.Width - taillechar.Width / 2, Y1)
                End If
                ' The mark's position is recomputed with the same rules, so the circle lands on
                ' the bar line and on the dimension line.
                X1 = aR1 + red * (Pl1.LappG + 2 * Pl1.Lx / 3) - RC2
                If Pl1.LitInf_Y.Count = 2 Then
                    If nbre = 1 Then
                        Y1 = OriY + red * (Pl1.LappH + Pl1.Ly / 3)
                    Else
                        Y1 = OriY + red * (Pl1.LappH + Pl1.Ly - a3.Lacier2) - b
                    End If
                Else
                    Y1 = OriY + red * (Pl1.LappH + 2 * Pl1.Ly / 3)
                End If
                myStr = num.ToString("#")
                taillechar = g.MeasureString(myStr, myFont)
                If taillechar.Width > taillechar.Height Then
                    RC1 = taillechar.Width
                Else
                    RC1 = taillechar.Height
                End If
                g.FillEllipse(Brushes.White, X1 - 0.75F * RC1, Y1 - 0.75F * RC1, 1.5F * RC1, 1.5F * RC1)
                g.DrawEllipse(mypen, X1 - 0.75F * RC1, Y1 - 0.75F * RC1, 1.5F * RC1, 1.5F * RC1)
                g.DrawString(myStr, myFont, myBrush, X1 - taillechar.Width / 2, Y1 - taillechar.Height / 2)
            Next
            ' aR1 moves by LappG + Lx, and the next span adds its own LappG. So a span's
            ' clear-area origin equals the previous origin plus the previous Lx plus this span's
            ' LappG.
            aR1 = aR1 + red * (Pl1.LappG + Pl1.Lx)
        Next

    End Sub

    ''' <summary>
    ''' Mark numbers run on from span to span, as in the schedule, and all panels of one mesh
    ''' layer share a single number.
    ''' </summary>
    Private Sub Ferraillages_inferieurs_TS(ByVal g As Graphics, ByVal mypen As Pen, ByVal mypen2 As Pen, ByVal mypen3 As Pen,
                                           ByVal myBrush As SolidBrush, ByVal myFont As Font, ByVal red As Double,
                                           ByVal OriX As Single, ByVal OriY As Single, ByVal Support As Integer)
        ' Draws each span's lower mesh panels from TS_trav, stacked across the width, each with a
        ' thick line for its length, a thin line for its width and a circled mark. red is the
        ' scale in pixels per model unit.
        Dim i As Integer, nbre As Integer, j As Integer, a As Integer, X1 As Single, Y1 As Single, X2 As Single, X3 As Single, num As Integer
        Dim r As Single, aR1 As Single, aR2 As Single, aR3 As Single, RC1 As Single, RC2 As Single
        Dim myStr As String = String.Empty
        myStr = "PLAN DE FERRAILLAGE:  Armatures inférieures"
        myFont = New Font("Times New Roman", 10, FontStyle.Bold)
        Dim taillechar As SizeF = g.MeasureString(myStr, myFont)
        ' r is the sideways step, in pixels, that alternates panel labels left and right.
        Select Case Support
            Case 1
                X1 = OriX
                Y1 = OriY - taillechar.Height - 20
                r = 12
            Case 2
                X1 = OriX
                Y1 = OriY - taillechar.Height - 20
                r = 3
            Case 3
                X1 = OriX
                Y1 = 5
                r = 3
        End Select
        g.DrawString(myStr, myFont, myBrush, X1, Y1)
        myFont = New Font("Times New Roman", 9, FontStyle.Regular)
        aR1 = OriX
        num = 0
        For i = 1 To PlanCont.Count
            Dim Pl As Plancher = PlanCont(i - 1)
            For nbre = 1 To Pl.TS_trav.Count
                Dim CorrectionX As Single
                ' The second mesh layer is shifted a quarter of the clear length right, so its
                ' panels and marks do not sit on the first layer's.
                If nbre = 2 Then
                    CorrectionX = red * Pl.Lx / 4
                Else
                    CorrectionX = 0
                End If
                j = 0
                ' Panels are stacked across the width, starting L33acier before the clear span.
                ' aR3 is the top of the current panel and aR2 its bottom.
                aR2 = OriY + red * (Pl.LappH - Pl.TS_trav(nbre - 1).L33acier)
                aR3 = aR2
                num = num + 1
                ' Do…Loop While draws at least one panel, even when nbrePanneaux is zero. Each
                ' panel is LacierY(0) wide, and the next starts RecouvTr before the previous one
                ' ends, so laps show. Example at scale 80 with LacierY(0) 2.4 and RecouvTr 0.2: a
                ' panel from y 0 ends at 192, and the next starts at 176.
                Do

                    ' Even panels step left by r and odd ones right, so lines and labels of
                    ' overlapping neighbours stay apart.
                    RC2 = j Mod 2
                    If RC2 = 0 Then
                        a = -1
                    Else
                        a = 1
                    End If
                    X1 = aR1 + red * (Pl.LappG + Pl.Lx / 2) + r * a + CorrectionX
                    aR2 = aR3 + red * Pl.TS_trav.Item(nbre - 1).LacierY.Item(0)
                    g.DrawLine(mypen, X1, aR3, X1, aR2)
                    Select Case nbre
                        Case 1
                            X2 = aR1 + red * (Pl.LappG - Pl.TS_trav.Item(nbre - 1).L13acier)
                            X3 = aR1 + red * (Pl.LappG + Pl.Lx + Pl.TS_trav.Item(nbre - 1).L23acier)
                        Case 2
                            ' The first span's Lit2CouvertureTravee decides, for every span,
                            ' whether layer 2 covers the full span with anchorages or only runs
                            ' from X1acier to X2acier.
                            If PlanCont(0).Lit2CouvertureTravee Then
                                X2 = aR1 + red * (Pl.LappG - Pl.TS_trav.Item(nbre - 1).L13acier)
                                X3 = aR1 + red * (Pl.LappG + Pl.Lx + Pl.TS_trav.Item(nbre - 1).L23acier)
                            Else
                                X2 = aR1 + red * (Pl.LappG + Pl.TS_trav.Item(nbre - 1).X1acier)
                                X3 = aR1 + red * (Pl.LappG + Pl.TS_trav.Item(nbre - 1).X2acier)
                            End If
                    End Select
                    ' The thick line at the panel's mid-height shows its length, and the mark sits
                    ' on it.
                    g.DrawLine(mypen3, X2, (aR3 + aR2) / 2, X3, (aR3 + aR2) / 2)
                    Y1 = (aR3 + aR2) / 2
                    myStr = num.ToString("#")
                    taillechar = g.MeasureString(myStr, myFont)
                    If taillechar.Width > taillechar.Height Then
                        RC1 = taillechar.Width
                    Else
                        RC1 = taillechar.Height
                    End If
                    g.FillEllipse(Brushes.White, X1 - 0.75F * RC1, Y1 - 0.75F * RC1, 1.5F * RC1, 1.5F * RC1)
                    g.DrawEllipse(mypen, X1 - 0.75F * RC1, Y1 - 0.75F * RC1, 1.5F * RC1, 1.5F * RC1)
                    g.DrawString(myStr, myFont, myBrush, X1 - taillechar.Width / 2, Y1 - taillechar.Height / 2)
                    j = j + 1
                    aR3 = aR2 - red * Pl.TS_trav.Item(nbre - 1).RecouvTr
                Loop While j < Pl.TS_trav.Item(nbre - 1).nbrePanneaux
                ' A second LacierY entry describes one closing panel of another width, with a new
                ' mark number. It is placed from the far edge, ending L31acier past the clear
                ' width and LacierY(1) tall. Its side continues the left-right alternation from j.
                If Pl.TS_trav.Item(nbre - 1).LacierY.Count = 2 Then
                    num = num + 1
                    a = j Mod 2
                    If a = 0 Then
                        a = -1
                    Else
                        a = 1
                    End If
                    X1 = aR1 + red * (Pl.LappG + Pl.Lx / 2) + r * a + CorrectionX
                    aR2 = OriY + red * (Pl.LappH + Pl.Ly + Pl.TS_trav(nbre - 1).L31acier)
                    aR3 = aR2 - red * Pl.TS_trav.Item(nbre - 1).LacierY.Item(1)
                    ' Support 1 draws this panel at least 30 px tall and Support 3 at least four
                    ' label heights, so its mark fits; Support 2 keeps the scaled size. taillechar
                    ' here still holds the last measured label.
                    Select Case Support
                        Case 1
                            If Math.Abs(aR2 - aR3) < 30 Then aR3 = aR2 - 30
                        Case 2
                        Case 3
                            If Math.Abs(aR2 - aR3) < 4 * taillechar.Height Then
                                aR3 = aR2 - 4 * taillechar.Height
                            End If
                    End Select
                    g.DrawLine(mypen, X1, aR3, X1, aR2)
                    Select Case nbre
                        Case 1
                            X2 = aR1 + red * (Pl.LappG - Pl.TS_trav.Item(nbre - 1).L13acier)
                            X3 = aR1 + red * (Pl.LappG + Pl.Lx + Pl.TS_trav.Item(nbre - 1).L23acier)
                        Case 2
                            If PlanCont(0).Lit2CouvertureTravee Then
                                X2 = aR1 + red * (Pl.LappG - Pl.TS_trav.Item(nbre - 1).L13acier)
                                X3 = aR1 + red * (Pl.LappG + Pl.Lx + Pl.TS_trav.Item(nbre - 1).L23acier)
                            Else
                                X2 = aR1 + red * (Pl.LappG + Pl.TS_trav.Item(nbre - 1).X1acier)
                                X3 = aR1 + red * (Pl.LappG + Pl.TS_trav.Item(nbre - 1).X2acier)
                            End If
                    End Select
                    g.DrawLine(mypen3, X2, (aR3 + aR2) / 2, X3, (aR3 + aR2) / 2)
                    Y1 = (aR3 + aR2) / 2
                    myStr = num.ToString("#")
                    taillechar = g.MeasureString(myStr, myFont)
                    If taillechar.Width > taillechar.Height Then
                        RC1 = taillechar.Width
                    Else
                        RC1 = taillechar.Height
                    End If
                    g.FillEllipse(Brushes.White, X1 - 0.75F * RC1, Y1 - 0.75F * RC1, 1.5F * RC1, 1.5F * RC1)
                    g.DrawEllipse(mypen, X1 - 0.75F * RC1, Y1 - 0.75F * RC1, 1.5F * RC1, 1.5F * RC1)
                    g.DrawString(myStr, myFont, myBrush, X1 - taillechar.Width / 2, Y1 - taillechar.Height / 2)
                End If
            Next
            ' Same advance as the bar plan, so mesh marks follow the same span origins.
            aR1 = aR1 + red * (Pl.LappG + PlanCont(i - 1).Lx)
        Next
    End Sub

End Module
