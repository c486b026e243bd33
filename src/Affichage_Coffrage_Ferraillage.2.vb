' Draws two reinforcement plans of a multi-span slab stored in the shared PlanCont list of spans:
' the complementary bottom steel over precast slabs, and the top steel over supports. Both
' drawings walk the spans from left to right. Each span's start x is built up from the origin
' OriX/OriY, adding LappG, Lx and LappD scaled to pixels by red. Welded mesh sheets are drawn as
' rows of panel rectangles, each with one diagonal, and labelled by a number in a white-filled
' circle. That number is a running counter carried across spans; in the top-steel plan it passes
' ByRef through the support routines so each support continues the sequence, and the Aff flags and
' each span's modele_calcul decide which supports get steel.
Imports System.Math
Imports System.Drawing.Graphics
Imports Plancher_BA_EC2.General
Imports Section_Acier_EC2.General
Imports Poutre_BA_EC2.General


Partial Module Affichage_Coffrage_Ferraillage


#Region "Dessin Ferraillages inférieurs complémentaires sur prédalles"

    ''' <summary>
    ''' Draws the bottom complementary steel plan in four passes over PlanCont: dashed precast joint
    ''' lines, joint meshes, edge-support meshes along the top and bottom edges, and trimmer bars
    ''' around openings. Passes 2 and 3 share one panel-number sequence: pass 3 starts numbering
    ''' after the highest number used in pass 2.
    ''' </summary>
    Private Sub Ferraillages_inferieurs_Complementaires_Predalles(ByVal g As Graphics, ByVal mypen As Pen, ByVal mypen3 As Pen, ByVal myBrush As SolidBrush, ByVal myFont As Font, ByVal red As Double, ByVal OriX As Single, ByVal OriY As Single)


        Dim n_pan As Integer
        Dim i, j, m As Integer
        Dim XA, XB, YA, YB, Len1, Len2 As Single
        Dim numero_pan1, numero_pan2 As Integer
        ' s first holds the title and is then reused for every label text drawn below.
        Dim s As String = "PLAN DE FERRAILLAGE:  Armatures inférieures complémentaires sur prédalles"


        ' Pen_AYD (dashed) draws the precast joint lines in pass 1, and Pen_AX (2 px) draws the
        ' opening trimmer bars in pass 4.
        Dim Pen_AYD As New Pen(Color.Black, 1)
        Dim Pen_AY1 As New Pen(Color.Black, 1)
        Dim Pen_AX As New Pen(Color.Black, 2)
        Pen_AYD.DashStyle = Drawing2D.DashStyle.Dash
        Pen_AY1.DashStyle = Drawing2D.DashStyle.Solid


   
        myFont = New Font("Times New Roman", 10, FontStyle.Bold)
        ' The title is measured so that its bottom sits 20 px above OriY.
        Dim x1 As SizeF = g.MeasureString(s, myFont)

        XA = OriX
        YA = OriY - x1.Height - 20
        g.DrawString(s, myFont, myBrush, XA, YA)
        '
        myFont = New Font("Times New Roman", 9, FontStyle.Regular)
        '
        '1. Dessin ferraillage principal
        '===============================
        ' Longueur filant =
        YA = OriX + red * (PlanCont(0).LappG - PlanCont(0).Prefa_ReposG)
        ' In this pass YA/YB hold x coordinates and XA/XB hold y coordinates. Span 0's line runs
        ' from LappG - Prefa_ReposG to LappG + Lx + Prefa_ReposD. Example: red=10, LappG=0.2, both
        ' bearings 0.05 and Lx=4 give x from OriX+1.5 to OriX+42.5.
        YB = OriX + red * (PlanCont(0).LappG + PlanCont(0).Lx + PlanCont(0).Prefa_ReposD)


        For n_pan = 0 To PlanCont.Count - 1

            ' Each span's y starts from its own LappH below OriY, and XB then accumulates the
            ' precast slab widths.
            XA = OriY + red * PlanCont(n_pan).LappH
            XB = XA

            ' Prefa_nb slabs leave Prefa_nb-1 joints, so the last width is never added. A span
            ' with fewer than two slabs gets no joint line.
            For i = 0 To PlanCont(n_pan).Prefa_nb - 2

                XB = XB + red * PlanCont(n_pan).Prefa_Ly(i)
                g.DrawLine(Pen_AYD, YA, XB, YB, XB)


            Next


            ' Leaves before PlanCont(n_pan + 1) is read, since the last span has no successor.
            If n_pan = PlanCont.Count - 1 Then Exit For

            ' The next span's line starts after this span's right support (LappD), pulled back by
            ' this span's right bearing and the next span's left bearing.
            YA = YB + red * (PlanCont(n_pan).LappD - PlanCont(n_pan).Prefa_ReposD - PlanCont(n_pan + 1).Prefa_ReposG)
            ' Continuing the example with LappD=0.2 and a next-span ReposG of 0.05: YA becomes
            ' OriX+43.5, which is the next span's start OriX+10*(0.2+4+0.2) pulled back by its
            ' 0.05 bearing.
            YB = YA + red * (PlanCont(n_pan + 1).Prefa_ReposG + PlanCont(n_pan + 1).Lx + PlanCont(n_pan + 1).Prefa_ReposD)

        Next

        '2. Dessin ferraillage complémentaires au droit des prédalles
        '============================================================
        XA = OriX + red * PlanCont(0).LappG
        ' numero_pan1 rises by one per span here, and by one more at the end of any span whose
        ' joint mesh has two panel widths. This keeps each span's numbers apart from the next
        ' span's.
        numero_pan1 = 0
        For n_pan = 0 To PlanCont.Count - 1

            numero_pan1 = numero_pan1 + 1
            If PlanCont(n_pan).Prefa_TS_joint.LacierY.Count = 2 Then
                ' numero_pan2 is only set when the joint mesh has two widths; otherwise it keeps
                ' its earlier value.
                numero_pan2 = numero_pan1 + 1
            End If

            With PlanCont(n_pan)
                '----------
                'Treillis  1
                '----------
                YA = OriY + red * .LappH
                '
                '
                For i = 0 To PlanCont(n_pan).Prefa_nb - 2

                    ' The mesh strip covers the clear span: x runs from XA to YB = XA + red*Lx.
                    YB = XA + red * .Lx
                    XB = XA
                    ' YA moves down to the next joint, as a running sum of Prefa_Ly widths from
                    ' the span's top edge.
                    YA = YA + red * .Prefa_Ly(i)
                    ' len1 and len2 are the strip's y edges, Lacier1 wide and centred on the
                    ' joint. Example: Lacier1=1.2 and red=10 give 6 px on each side.
                    len1 = YA - red * .Prefa_TS_joint.Lacier1 / 2
                    len2 = YA + red * .Prefa_TS_joint.Lacier1 / 2
                    ' Each pass draws one full panel LacierY(0) wide, with both ends and a
                    ' diagonal. The body always runs once; it stops when another full panel would
                    ' reach YB, leaving a narrower remainder panel.
                    Do
                        g.DrawLine(mypen, XB, len1, XB, len2)
                        g.DrawLine(mypen, CSng(XB + red * .Prefa_TS_joint.LacierY(0)), len1, CSng(XB + red * .Prefa_TS_joint.LacierY(0)), len2)
                        g.DrawLine(mypen, XB, len2, CSng(XB + red * .Prefa_TS_joint.LacierY(0)), len1)
                        XB = XB + red * .Prefa_TS_joint.LacierY(0)

                    Loop While XB + red * .Prefa_TS_joint.LacierY(0) < YB

                    ' Closes the remainder panel at the span end and draws its diagonal, then
                    ' draws the two long edges across the whole strip.
                    g.DrawLine(mypen, YB, len1, YB, len2)
                    g.DrawLine(mypen, XB, len2, YB, len1)
                    g.DrawLine(mypen, XA, len1, YB, len1)
                    g.DrawLine(mypen, XA, len2, YB, len2)
                    '
                    '
                    'Numérotation panneaux
                    '``````````````````````
                    XB = XA + red * .Prefa_TS_joint.LacierY(0) / 2
                    '
                    'Cercle
                    g.FillEllipse(Brushes.White, XB - 10, YA - 10, 20, 20)
                    ' The first number is centred in the first full panel on the joint line. The
                    ' circle is filled white first so the mesh lines under it do not show through
                    ' the number.
                    g.DrawEllipse(mypen, XB - 10, YA - 10, 20, 20)
                    '
                    'Chiffre
                    s = numero_pan1.ToString("#")
                    x1 = g.MeasureString(s, myFont)
                    ' Every joint of the same span carries the same number, because numero_pan1
                    ' only changes between spans.
                    g.DrawString(s, myFont, myBrush, XB - x1.Width / 2, YA - x1.Height / 2)
                    '
                    If .Prefa_TS_joint.LacierY.Count = 2 Then
                        ' The second number is centred in the last LacierY(1) width, measured back
                        ' from the span end.
                        XB = YB - red * .Prefa_TS_joint.LacierY(1) / 2
                        'Cercle
                        g.FillEllipse(Brushes.White, XB - 10, YA - 10, 20, 20)
                        g.DrawEllipse(mypen, XB - 10, YA - 10, 20, 20)
                        'Chiffre
                        s = numero_pan2.ToString("#")
                        x1 = g.MeasureString(s, myFont)
                        g.DrawString(s, myFont, myBrush, XB - x1.Width / 2, YA - x1.Height / 2)
                    End If
                    '
                Next
            End With
            ' The next span starts after this span's clear length plus its right support width.
            XA = XA + red * (PlanCont(n_pan).Lx + PlanCont(n_pan).LappD)
            If PlanCont(n_pan).Prefa_TS_joint.LacierY.Count = 2 Then
                numero_pan1 = numero_pan1 + 1
            End If
        Next
        '
        '
        '3. Dessin appuis de rives haut et bas)
        '===================================
        XA = OriX + red * PlanCont(0).LappG
        ' Edge-support meshes continue numbering after the higher of the two joint-mesh counters.
        If numero_pan1 > numero_pan2 Then
            numero_pan2 = numero_pan1
        End If
        For n_pan = 0 To PlanCont.Count - 1

            With PlanCont(n_pan)
                '
                'Appui inférieur d'ancrage de 0 à 1.3s, et supérieur de s à 2.3s
                '`````````````````````````````````````````````````````````````````````````````````````````````````````````````````````
                XB = XA
                '
                '**Si 2 panneaux
                '````````````````
                If PlanCont(n_pan).Prefa_TS_RiveLaterale.LacierY.Count = 2 Then
                    ' A span uses two new numbers when its edge mesh has two widths, otherwise
                    ' one, and the top and bottom edges of that span share them. Example: from
                    ' numero_pan2=3, a two-width span gets 4 and 5, then a single-width span gets
                    ' 6 and 6.
                    numero_pan1 = numero_pan2 + 1
                    numero_pan2 = numero_pan1 + 1
                Else
                    '**Si un seul panneau
                    '`````````````````````
                    numero_pan1 = numero_pan2 + 1
                    numero_pan2 = numero_pan1
                End If
                '
                '--------------------------------
                'Appui inférieur d'ancrage de 0 à 1.3Ls
                '--------------------------------
                '
                YA = OriY + red * (.LappH)
                ' YA is the span's top edge line and YB is the x of the span's right end.
                YB = XB + red * .Lx
                ' This edge's mesh is drawn only when the support there is wider than 0.05.
                If PlanCont(n_pan).LappH > 0.05 Then
                    '
                    len1 = YA - red * .Prefa_TS_RiveLaterale.L13acier
                    ' len1 reaches L13acier outward into the support, and len2 reaches X2acier
                    ' into the span. The panel widths still come from Prefa_TS_joint.LacierY,
                    ' while the two-width test uses Prefa_TS_RiveLaterale.
                    len2 = YA + red * .Prefa_TS_RiveLaterale.X2acier
                    ' Same panel pattern as the joint strips: at least one full panel, then a
                    ' remainder closed at YB.
                    Do
                        g.DrawLine(mypen, XB, len1, XB, len2)
                        g.DrawLine(mypen, CSng(XB + red * .Prefa_TS_joint.LacierY(0)), len1, CSng(XB + red * .Prefa_TS_joint.LacierY(0)), len2)

                        g.DrawLine(mypen, XB, len2, CSng(XB + red * .Prefa_TS_joint.LacierY(0)), len1)
                        XB = XB + red * .Prefa_TS_joint.LacierY(0)

                    Loop While XB + red * .Prefa_TS_joint.LacierY(0) < YB

                    g.DrawLine(mypen, YB, len1, YB, len2)
                    '
                    g.DrawLine(mypen, XB, len2, YB, len1)

                    '
                    g.DrawLine(mypen, XA, len1, YB, len1)
                    g.DrawLine(mypen, XA, len2, YB, len2)


                    'Cercle
                    g.FillEllipse(Brushes.White, CSng(XB - red * .Prefa_TS_joint.LacierY(0) / 2 - 10), CSng(len2 - red * .Prefa_TS_RiveLaterale.X2acier / 2), 20, 20)
                    ' The circle is centred horizontally in the last full panel, with its top at
                    ' the middle of the X2acier band.
                    g.DrawEllipse(mypen, CSng(XB - red * .Prefa_TS_joint.LacierY(0) / 2 - 10), CSng(len2 - red * .Prefa_TS_RiveLaterale.X2acier / 2), 20, 20)

                    'Chiffre
                    s = numero_pan1.ToString("#")
                    x1 = g.MeasureString(s, myFont)
                    ' The +10 is the radius of the 20 px circle, which centres the text inside it.
                    g.DrawString(s, myFont, myBrush, XB - red * .Prefa_TS_joint.LacierY(0) / 2 - x1.Width / 2, len2 - red * .Prefa_TS_RiveLaterale.X2acier / 2 + 10 - x1.Height / 2)

                    If .Prefa_TS_RiveLaterale.LacierY.Count = 2 Then
                        ' The second number's circle is placed 10 px right of the point half a
                        ' joint LacierY(1) back from the span end.
                        XB = YB - red * .Prefa_TS_joint.LacierY(1) / 2
                        'Cercle
                        g.FillEllipse(Brushes.White, CSng(XB + 10), CSng(len2 - red * .Prefa_TS_RiveLaterale.X2acier / 2), 20, 20)
                        g.DrawEllipse(mypen, CSng(XB + 10), CSng(len2 - red * .Prefa_TS_RiveLaterale.X2acier / 2), 20, 20)
                        'Chiffre
                        s = numero_pan2.ToString("#")
                        x1 = g.MeasureString(s, myFont)
                        g.DrawString(s, myFont, myBrush, XB + 20 - x1.Width / 2, len2 - red * .Prefa_TS_RiveLaterale.X2acier / 2 + 10 - x1.Height / 2)
                    End If

                    '
                    YB = XB - 100
                    ' Dimension mark 100 px left of the last label: a vertical line from the edge
                    ' to 20 px past len2, with a 10 px tick at len2. X2acier is printed multiplied
                    ' by 100 and rounded to a whole number.
                    g.DrawLine(mypen, YB - 5, len2, YB + 5, len2)
                    g.DrawLine(mypen, YB, YA, YB, len2 + 20)

                    s = (.Prefa_TS_RiveLaterale.X2acier * 100).ToString("0")
                    x1 = g.MeasureString(s, myFont)
                    g.DrawString(s, myFont, myBrush, YB - x1.Width - 1, len2 + 20 - x1.Height)

                End If

                '--------------------------------
                'Appui supérieur d'ancrage de s à 2.3Ls
                '--------------------------------				
                '
                XB = XA
                ' The bottom edge mirrors the top edge: len1 goes down into the support and len2
                ' goes up into the span.
                YA = OriY + red * (.LappH + .Ly)
                YB = XB + red * .Lx
                '
                If PlanCont(n_pan).LappB > 0.05 Then
                    '
                    len1 = YA + red * .Prefa_TS_RiveLaterale.L13acier
                    len2 = YA - red * .Prefa_TS_RiveLaterale.X2acier
                    '
                    Do

                        g.DrawLine(mypen, XB, len1, XB, len2)
                        g.DrawLine(mypen, CSng(XB + red * .Prefa_TS_joint.LacierY(0)), len1, CSng(XB + red * .Prefa_TS_joint.LacierY(0)), len2)
                        g.DrawLine(mypen, XB, len2, CSng(XB + red * .Prefa_TS_joint.LacierY(0)), len1)
                        XB = XB + red * .Prefa_TS_joint.LacierY(0)

                    Loop While XB + red * .Prefa_TS_joint.LacierY(0) < YB

                    '
                    g.DrawLine(mypen, YB, len1, YB, len2)
                    g.DrawLine(mypen, XB, len2, YB, len1)
                    '
                    g.DrawLine(mypen, XA, len1, YB, len1)
                    g.DrawLine(mypen, XA, len2, YB, len2)


                    'Cercle
                    g.FillEllipse(Brushes.White, CSng(XB - red * .Prefa_TS_joint.LacierY(0) / 2 - 10), CSng(len2 - red * .Prefa_TS_RiveLaterale.X2acier / 2), 20, 20)
                    g.DrawEllipse(mypen, CSng(XB - red * .Prefa_TS_joint.LacierY(0) / 2 - 10), CSng(len2 - red * .Prefa_TS_RiveLaterale.X2acier / 2), 20, 20)

                    'Chiffre
                    s = numero_pan1.ToString("#")
                    x1 = g.MeasureString(s, myFont)
                    g.DrawString(s, myFont, myBrush, XB - red * .Prefa_TS_joint.LacierY(0) / 2 - x1.Width / 2, len2 - red * .Prefa_TS_RiveLaterale.X2acier / 2 + 10 - x1.Height / 2)

                    If .Prefa_TS_RiveLaterale.LacierY.Count = 2 Then
                        XB = YB - red * .Prefa_TS_joint.LacierY(1) / 2
                        'Cercle
                        g.FillEllipse(Brushes.White, CSng(XB + 10), CSng(len2 - red * .Prefa_TS_RiveLaterale.X2acier / 2), 20, 20)
                        g.DrawEllipse(mypen, CSng(XB + 10), CSng(len2 - red * .Prefa_TS_RiveLaterale.X2acier / 2), 20, 20)
                        'Chiffre
                        s = numero_pan2.ToString("#")
                        x1 = g.MeasureString(s, myFont)
                        g.DrawString(s, myFont, myBrush, XB + 20 - x1.Width / 2, len2 - red * .Prefa_TS_RiveLaterale.X2acier / 2 + 10 - x1.Height / 2)
                    End If

                    m = numero_pan1
                    '
                    YB = XB - 100
                    g.DrawLine(mypen, YB - 5, len2, YB + 5, len2)
                    ' Here the dimension line runs upward, ending 20 px beyond len2.
                    g.DrawLine(mypen, YB, YA, YB, len2 - 20)

                    s = (.Prefa_TS_RiveLaterale.X2acier * 100).ToString("0")
                    x1 = g.MeasureString(s, myFont)
                    g.DrawString(s, myFont, myBrush, YB - x1.Width - 1, len2 - 20 - x1.Height)

                End If
                ' Advances to the next span's start, the same way as pass 2.
                XA = XA + red * (.Lx + .LappD)
            End With

        Next
        '
        '4. Dessin Barres Epingles et Chaises
        '`````````````````````````````````````````
        'Adresse  de départ pour premier panneau
        XA = OriX
        ' x restarts at OriX, and each span adds its own LappG before its openings and its Lx
        ' after them. A span's start is therefore the previous start plus the previous Lx plus its
        ' own LappG.
        For Each pan In PlanCont
            With pan
                XA = XA + red * .LappG
                YA = OriY + red * .LappH
                '-------------------------
                'Boucle si pas de Tremies
                '------------------------
                If pan._Tremie.Count = 0 Then GoTo WE
                ' j is 1-based; it is used in the labels and in the pixel offsets that separate
                ' the bars of successive openings.
                For j = 1 To pan._Tremie.Count
                    ' Only openings with _type_chevetre 1 and at least one bar along Lx get
                    ' trimmer bars drawn.
                    If pan._Tremie(j - 1)._HA_Lx.nbar >= 1 And (pan._Tremie(j - 1)._type_chevetre = 1) Then
                        XB = XA + red * pan._Tremie(j - 1)._xA
                        YB = YA + red * pan._Tremie(j - 1)._yA
                        ' (XB, YB) is the opening's corner placed from _xA/_yA inside the span,
                        ' and Len1/Len2 are half its scaled size in pixels.
                        Len1 = (red * pan._Tremie(j - 1)._Lx) / 2
                        Len2 = (red * pan._Tremie(j - 1)._Ly) / 2
                        '
                        For i = 1 To pan._Tremie(j - 1)._HA_Ly.nbar
                            ' Bars along Ly are drawn on the left and right sides, Lacier1 long
                            ' and centred on the opening's mid-height. They sit outward by 3 px
                            ' times j, so the second opening's bars are 6 px out.
                            g.DrawLine(Pen_AX, CSng(XB - j * 3), CSng(YB + Len2 - red * pan._Tremie(j - 1)._HA_Ly.Lacier1 / 2), CSng(XB - j * 3), CSng(YB + Len2 + red * pan._Tremie(j - 1)._HA_Ly.Lacier1 / 2))  '
                            g.DrawLine(Pen_AX, CSng(XB + 2 * Len1 + j * 3), CSng(YB + Len2 - red * pan._Tremie(j - 1)._HA_Ly.Lacier1 / 2), CSng(XB + 2 * Len1 + j * 3), CSng(YB + Len2 + red * pan._Tremie(j - 1)._HA_Ly.Lacier1 / 2))  '
                            '
                            s = "R2_" & (PlanCont.IndexOf(pan) + 1).ToString() & "_" & j.ToString("#")
                            ' The label reads R2_, then the 1-based span index, then the opening
                            ' number.
                            x1 = g.MeasureString(s, myFont)
                            g.DrawString(s, myFont, myBrush, XB + 2 * Len1 + red * pan._Tremie(j - 1)._HA_Lx.L13acier + 1, YB - 3 - x1.Height / 2)

                        Next i
                        '
                        For i = 1 To pan._Tremie(j - 1)._HA_Lx.nbar
                            ' A bar at least as long as the span runs the full span plus L13acier
                            ' anchorage beyond each end. A shorter bar is centred on the opening's
                            ' mid-x with length Lacier1.
                            If pan._Tremie(j - 1)._HA_Lx.Lacier1 >= pan.Lx Then
                                g.DrawLine(Pen_AX, CSng(XA - red * pan._Tremie(j - 1)._HA_Lx.L13acier), CSng(YB - j * 3), CSng(XA + red * (pan.Lx + pan._Tremie(j - 1)._HA_Lx.L13acier)), CSng(YB - j * 3))
                                g.DrawLine(Pen_AX, CSng(XA - red * pan._Tremie(j - 1)._HA_Lx.L13acier), CSng(YB + 2 * Len2 + j * 3), CSng(XA + red * (pan.Lx + pan._Tremie(j - 1)._HA_Lx.L13acier)), CSng(YB + 2 * Len2 + j * 3))
                            Else
                                g.DrawLine(Pen_AX, CSng(XB + Len1 - red * pan._Tremie(j - 1)._HA_Lx.Lacier1 / 2), CSng(YB - j * 3), CSng(XB + Len1 + red * pan._Tremie(j - 1)._HA_Lx.Lacier1 / 2), CSng(YB - j * 3))  '
                                g.DrawLine(Pen_AX, CSng(XB + Len1 - red * pan._Tremie(j - 1)._HA_Lx.Lacier1 / 2), CSng(YB + 2 * Len2 + j * 3), CSng(XB + Len1 + red * pan._Tremie(j - 1)._HA_Lx.Lacier1 / 2), CSng(YB + 2 * Len2 + j * 3))  '
                            End If
                            '
                            '
                            s = "R1_" & (PlanCont.IndexOf(pan) + 1).ToString() & "_" & j.ToString("#")
                            x1 = g.MeasureString(s, myFont)
                            ' The R1 label sits below the opening's lower-left corner, pushed
                            ' further down by the Ly bars' L13acier.
                            g.DrawString(s, myFont, myBrush, XB - 3 - x1.Width - 1, YB + 2 * Len2 + red * pan._Tremie(j - 1)._HA_Ly.L13acier + 1)
                        Next i
                        '
                    End If
                    '
                Next j
                '
WE:
                ' Reached for every span, with or without openings, so XA always advances by the
                ' span length.
                XA = XA + red * .Lx
            End With
        Next

    End Sub

#End Region
'
'
'
#Region "Dessin des ferraillage superieurs"
    '
    Private Sub Ferraillages_superieurs(ByVal g As Graphics, ByVal mypen As Pen, ByVal mypen2 As Pen, ByVal mypen3 As Pen, ByVal myBrush As SolidBrush, ByVal myFont As Font, ByVal red As Double, ByVal OriX As Single, ByVal OriY As Single, ByVal Support As Integer)
        '
        Dim n_pan As Integer
        ' N_Pan1 is the running panel number. The support routines receive it ByRef and advance
        ' it.
        Dim N_Pan1 As Integer
        Dim XA, XB, XC, XD, XE, YA, YB, fl, escal As Single
        Dim s As String = String.Empty
        Dim x1 As SizeF
        '
        '
        '1. Dessin appuis de rive gauche
        '================================
        s = "PLAN DE FERRAILLAGE:  Armatures supérieures"

        myFont = New Font("Times New Roman", 10, FontStyle.Bold)
        ' Support chooses the layout. Case 1 places the title above OriY; cases 2 and 3 place it
        ' at y 20 and 5 px. XD becomes the tick half-length passed to the mesh routines (8, 6 or
        ' 2). Any other value leaves XA and YA at 0.
        Select Case Support
            Case 1
                x1 = g.MeasureString(s, myFont)
                ' adresse de départ XA YA
                XA = OriX
                YA = OriY - x1.Height - 20
                escal = 12
                fl = 30
                XD = 8
            Case 2
                XA = OriX
                YA = 20
                escal = 6
                fl = 15
                XD = 6
            Case 3
                XA = OriX
                YA = 5
                escal = 3
                fl = 10
                XD = 2
        End Select
        '
        g.DrawString(s, myFont, myBrush, XA, YA)
        ' The regular 9-point font replaces the bold title font for all the labels drawn by the
        ' called routines.
        myFont = New Font("Times New Roman", 9, FontStyle.Regular)
        '
        'Appui et reprise Sup ---Appui Intermediaire--- Ancrage--- Appui Intermediaire=== Reprise Sup ---Jonction panneau Sup
        'Si Appui de rive
        '-----------------
        With PlanCont(0)
            ' End-support steel is drawn if the support is wider than 0.05 and the steel is computed:
            ' on a plate always, on a one-way floor under 15 % M0 or partial fixity. Type 1 is welded
            ' mesh and type 2 is bars.
            If .LappG > 0.05 And (Aff.Reprise_M0_1_porteur Or Aff.EncastPartiel_1_porteur Or .modele_calcul = 2) Then
                ' The mesh routine restarts numbering at 1, and at 2 when the mesh has a second
                ' width, so later supports continue from there.
                Select Case .Type_Acier_Appui_Gauche
                    Case 1 ' Treillis soudé
                        'Renforts  sup de part et d'autre de l'appui
                        '--------------------------------------------
                        Tracé_TS_Sup_Appui_Gauche(g, Support, mypen, mypen3, myBrush, myFont, red, OriX, OriY, 0, N_Pan1, XD)

                    Case 2 'HA
                        'Renforts  sup de part et d'autre de l'appui
                        '--------------------------------------------
                        Tracé_HA_Sup_Appui_Gauche(g, Support, mypen, mypen3, myBrush, myFont, red, OriX, OriY, 0, N_Pan1, XD)

                End Select
                ' Start of the second span; the branches below reset XA before they use it.
                XA = OriX + red * (.LappG + .Lx + .LappD)
            End If
        End With
        '
        '2. Dessin appuis intermediaires (M0 Reprise --Ancrage--,
        '2.1 Dessin des appuis intermediaires  dans le cas de plusieurs travées
        '======================================================================
        If PlanCont.Count > 1 Then
            ' Intermediate supports are drawn between consecutive spans, with XA at the start of
            ' span n_pan. After the loop XA holds the start of the last span, which the
            ' right-support routines take as X2.
            XA = OriX + red * PlanCont(0).LappG
            For n_pan = 0 To PlanCont.Count - 2
                Tracé_Sup_Appui_Intermediaire(g, Support, mypen, mypen3, myBrush, myFont, red, XA, OriY, n_pan, N_Pan1)
                XA = XA + red * (PlanCont(n_pan).Lx + PlanCont(n_pan).LappD)
            Next
            '
            'Appui de Rive droit
            '-------------------
            If Aff.Reprise_M0_1_porteur Or Aff.EncastPartiel_1_porteur Or PlanCont(0).modele_calcul = 2 Then
                ' The number is raised here even when LappD is too narrow for anything to be
                ' drawn.
                N_Pan1 = N_Pan1 + 1
                With PlanCont(PlanCont.Count - 1)
                    Select Case .Type_Acier_Appui_Droit
                        Case 1
                            If .LappD > 0.05 Then Tracé_TS_Sup_Appui_Droit(g, mypen, mypen3, myBrush, myFont, red, XA, OriY, PlanCont.Count - 1, N_Pan1, XD)
                        Case 2
                            If .LappD > 0.05 Then Tracé_HA_Sup_Appui_Droit(g, mypen, mypen3, myBrush, myFont, red, XA, OriY, PlanCont.Count - 1, N_Pan1, XD)
                    End Select
                End With
            End If
        Else
            With PlanCont(0)
                If .LappD > 0.05 And (Aff.Reprise_M0_1_porteur Or Aff.EncastPartiel_1_porteur Or .modele_calcul = 2) Then
                    ' With a single span, the right support is measured from that span's start at
                    ' OriX + LappG.
                    N_Pan1 = N_Pan1 + 1
                    XA = OriX + red * .LappG
                    Select Case .Type_Acier_Appui_Droit
                        Case 1
                            Tracé_TS_Sup_Appui_Droit(g, mypen, mypen3, myBrush, myFont, red, XA, OriY, 0, N_Pan1, XD)
                        Case 2
                            Tracé_HA_Sup_Appui_Droit(g, mypen, mypen3, myBrush, myFont, red, XA, OriY, 0, N_Pan1, XD)
                    End Select
                End If
            End With
        End If
        '
        '2 .Dessin des barres Inf et Sup (reprise, lappmax, jonction panneau
        '=======================================================================================================================
        XA = OriX + red * PlanCont(0).LappG
        ' XA and XC track x separately for top-edge and bottom-edge bars. Each advances by LappG +
        ' Lx only when its own edge is drawn.
        XC = OriX + red * PlanCont(0).LappG
        ' All edge reprise bars share this single new number.
        N_Pan1 = N_Pan1 + 1
        For Each pan In PlanCont
            With pan
                ' Unlike the supports, edge bars need partial fixity or modele_calcul 2;
                ' Reprise_M0_1_porteur alone does not trigger them.
                If .LappH > 0.05 And (Aff.EncastPartiel_1_porteur Or .modele_calcul = 2) Then
                    Select Case .Type_Acier_Travée
                        Case 1 'Treillis soudé
                            'Dessin des barres sup de reprise de longueur (.LappH+ Larg. treill.soudé)
                            '------------------------------------------------------------------------
                            Bar_HA_Sup_S_Reprise_haut_TS(g, mypen, mypen2, myBrush, myFont, PlanCont.IndexOf(pan), XA, red, OriY, N_Pan1, XD)
                        Case 2
                            'Dessin des barres sup de reprise de longueur .Lh
                            '------------------------------------------------------------------------
                            Bar_HA_Sup_S_Reprise_haut(g, mypen, mypen2, myBrush, myFont, PlanCont.IndexOf(pan), XA, red, OriY, N_Pan1, XD)
                    End Select
                    'Le numero de panneau est incremente au niveau de la boucle du programme  Cad il est decompte que une seule fois par panneau.
                    '----------------------
                    XA = XA + red * (.LappG + .Lx)
                End If
                '

                If .LappB > 0.05 And (Aff.EncastPartiel_1_porteur Or .modele_calcul = 2) Then

                    Select Case .Type_Acier_Travée
                        Case 1
                            Bar_HA_Sup_S_Reprise_bas_TS(g, mypen, mypen2, myBrush, myFont, PlanCont.IndexOf(pan), XC, red, OriY, N_Pan1, XD)
                        Case 2
                            Bar_HA_Sup_S_Reprise_bas(g, mypen, mypen2, myBrush, myFont, PlanCont.IndexOf(pan), XC, red, OriY, N_Pan1, XD)
                    End Select
                    XC = XC + red * (.LappG + .Lx)
                End If
            End With
        Next
        '

    End Sub
#End Region
    '
#Region "Tracé appuis Sup---des renforts superieurs-------AVEC Treillis soudés"
    ''' <summary>
    ''' Draws the left-support top mesh as a column of panels over the span height, with its panel
    ''' numbers and the X2acier dimension. N_Pan is reset to 1 here. fl is the tick half-length for
    ''' the dimension, which the caller passes as XD.
    ''' </summary>
    Private Sub Tracé_TS_Sup_Appui_Gauche(ByVal g As Graphics, ByVal Support As Integer, ByVal mypen As Pen, ByVal mypen3 As Pen, ByVal myBrush As SolidBrush, ByVal myFont As Font, ByVal red As Double, ByVal OriX As Single, ByVal OriY As Single, ByVal i1 As Integer, ByRef N_Pan As Integer, ByVal fl As Single)
        '
        Dim XA, XB, YA, YB, YC As Single
        Dim s As String = String.Empty
        Dim x1 As SizeF
        Dim lcercle As Single
        '
        '
        With PlanCont(i1)
            N_Pan = 1
            'Numérotation de panneau
            '-----------------------
            s = N_Pan.ToString("#")
            x1 = g.MeasureString(s, myFont)
            ' lcercle is the larger of the label's width and height. Each circle is 1.5 times that
            ' in diameter, so the number always fits inside.
            If x1.Width > x1.Height Then
                lcercle = x1.Width
            Else
                lcercle = x1.Height
            End If
            '
            XA = OriX + red * (.LappG - .TS_AppG(0).L13acier)
            ' The mesh spans x from L13acier left of the span edge (into the support) to X2acier
            ' inside the span. YB holds that right x.
            YB = OriX + red * (.LappG + .TS_AppG(0).X2acier)
            YA = OriY + red * .LappH
            g.DrawLine(mypen, XA, YA, YB, YA)
            '
            Do
                ' Each pass adds one panel row LacierY(0) tall, with a diagonal and both sides.
                ' The body always runs once; it stops when another full row would pass the bottom
                ' edge at LappH + Ly.
                YC = YA
                YA = YA + red * .TS_AppG(0).LacierY(0)
                g.DrawLine(mypen, XA, YA, YB, YA)
                g.DrawLine(mypen, XA, YA, YB, YC)
                g.DrawLine(mypen, XA, YA, XA, YC)
                g.DrawLine(mypen, YB, YA, YB, YC)
            Loop While YA + red * .TS_AppG(0).LacierY(0) < OriY + red * (.LappH + .Ly)
            ' A second width adds exactly one final row LacierY(1) tall.
            If .TS_AppG(0).LacierY.Count = 2 Then
                YC = YA
                YA = YA + red * .TS_AppG(0).LacierY(1)
                g.DrawLine(mypen, XA, YA, YB, YA)
                g.DrawLine(mypen, YB, YC, XA, YA)
                g.DrawLine(mypen, XA, YA, XA, YC)
                g.DrawLine(mypen, YB, YA, YB, YC)
            End If
            '
            'Ronds numéro 1
            '-------------------
            XA = OriX + red * (.LappG + .TS_AppG(0).X2acier) + lcercle * 0.75
            ' The first number sits just right of the mesh, 0.75*lcercle above mid-height.
            YA = OriY + red * (.LappH + .Ly / 2) - lcercle * 0.75
            'Cercle
            '-------
            g.FillEllipse(Brushes.White, XA - lcercle * 0.75F, YA - lcercle * 0.75F, lcercle * 1.5F, lcercle * 1.5F)
            g.DrawEllipse(mypen, XA - lcercle * 0.75F, YA - lcercle * 0.75F, lcercle * 1.5F, lcercle * 1.5F)
            'Chiffre
            g.DrawString(s, myFont, myBrush, XA - x1.Width / 2, YA - x1.Height / 2)
            '
            If .TS_AppG(0).LacierY.Count = 2 Then
                N_Pan = N_Pan + 1
                s = N_Pan.ToString()
                x1 = g.MeasureString(s, myFont)
                If x1.Width > x1.Height Then
                    lcercle = x1.Width
                Else
                    lcercle = x1.Height
                End If
                ' The second number sits above the first by 2*1.5*lcercle, using the lcercle of
                ' its own text.
                YA = OriY + red * (.LappH + .Ly / 2) - 2 * lcercle * 1.5
                'Cercle
                '-------
                g.FillEllipse(Brushes.White, XA - lcercle * 0.75F, YA - lcercle * 0.75F, lcercle * 1.5F, lcercle * 1.5F)
                g.DrawEllipse(mypen, XA - lcercle * 0.75F, YA - lcercle * 0.75F, lcercle * 1.5F, lcercle * 1.5F)
                'Chiffre
                g.DrawString(s, myFont, myBrush, XA - x1.Width / 2, YA - x1.Height / 2)
            End If
            '
            'Dimension 1
            '-----------
            XA = OriX + red * .LappG - 2
            YB = OriX + red * (.LappG + .TS_AppG(0).X2acier)
            ' The dimension line runs above the labels, from 2 px left of the span edge to past
            ' the mesh, with a tick of half-length fl at the mesh edge.
            YA = OriY + red * (.LappH + .Ly / 2) - 3 * lcercle * 0.75
            g.DrawLine(mypen, XA, YA, YB + lcercle * 0.75F, YA)
            g.DrawLine(mypen, YB, YA - fl, YB, YA + fl)
            ' X2acier is printed multiplied by 100 and rounded to a whole number.
            s = (.TS_AppG(0).X2acier * 100).ToString("0")
            x1 = g.MeasureString(s, myFont)
            g.DrawString(s, myFont, myBrush, YB + 1, YA - x1.Height)
        End With
        '
    End Sub
    '
    Private Sub Tracé_TS_Sup_Appui_Droit(ByVal g As Graphics, ByVal mypen As Pen, ByVal mypen3 As Pen, ByVal myBrush As SolidBrush, ByVal myFont As Font, ByVal red As Double, ByVal X2 As Single, ByVal OriY As Single, ByVal i1 As Integer, ByRef N_Pan As Integer, ByVal fl As Single)
        '
        Dim XA, XB, YA, YB, YC As Single
        ' The right-support mesh mirrors the left one. X2 is the last span's start x, and N_Pan is
        ' used as received, because the caller raises it before the call.
        Dim s As String = String.Empty
        Dim x1 As SizeF
        Dim lcercle As Single
        '
        '
        With PlanCont(i1)
            'Numérotation de panneau
            '-----------------------
            s = N_Pan.ToString()
            x1 = g.MeasureString(s, myFont)
            If x1.Width > x1.Height Then
                lcercle = x1.Width
            Else
                lcercle = x1.Height
            End If
            '
            XA = X2 + red * (.Lx + .TS_AppD(0).L23acier)
            ' The mesh runs from X1acier inside the span to L23acier beyond the span's right end.
            XB = X2 + red * .TS_AppD(0).X1acier
            YA = OriY + red * .LappH
            g.DrawLine(mypen, XA, YA, XB, YA)
            '
            Do
                ' Same row loop as the left support: at least one LacierY(0) row, stopping before
                ' the bottom edge, plus one LacierY(1) row when there are two widths.
                YC = YA
                YA = YA + red * .TS_AppD(0).LacierY(0)
                g.DrawLine(mypen, XA, YA, XB, YA)
                g.DrawLine(mypen, XA, YC, XB, YA)
                g.DrawLine(mypen, XA, YA, XA, YC)
                g.DrawLine(mypen, XB, YA, XB, YC)
            Loop While YA + red * .TS_AppD(0).LacierY(0) < OriY + red * (.LappH + .Ly)
            If .TS_AppD(0).LacierY.Count = 2 Then
                YC = YA
                YA = YA + red * .TS_AppD(0).LacierY(1)
                g.DrawLine(mypen, XA, YA, XB, YA)
                g.DrawLine(mypen, XB, YC, XA, YA)
                g.DrawLine(mypen, XA, YA, XA, YC)
                g.DrawLine(mypen, XB, YA, XB, YC)
            End If
            '
            'Ronds numéro 1
            '-------------------
            XA = X2 + red * .TS_AppD(0).X1acier - lcercle * 0.75
            ' The number sits just left of the mesh, 0.75*lcercle below mid-height.
            YA = OriY + red * (.LappH + .Ly / 2) + lcercle * 0.75
            'Cercle
            '-------
            g.FillEllipse(Brushes.White, XA - lcercle * 0.75F, YA - lcercle * 0.75F, lcercle * 1.5F, lcercle * 1.5F)
            g.DrawEllipse(mypen, XA - lcercle * 0.75F, YA - lcercle * 0.75F, lcercle * 1.5F, lcercle * 1.5F)
            'Chiffre
            g.DrawString(s, myFont, myBrush, XA - x1.Width / 2, YA - x1.Height / 2)
            '
            If .TS_AppD(0).LacierY.Count = 2 Then
                ' The second number sits below the first by 2*1.5*lcercle.
                YA = OriY + red * (.LappH + .Ly / 2) + 2 * lcercle * 1.5
                '
                N_Pan = N_Pan + 1
                s = N_Pan.ToString()
                x1 = g.MeasureString(s, myFont)
                If x1.Width > x1.Height Then
                    lcercle = x1.Width
                Else
                    lcercle = x1.Height
                End If

                'Cercle
                '-------
                g.FillEllipse(Brushes.White, XA - lcercle * 0.75F, YA - lcercle * 0.75F, lcercle * 1.5F, lcercle * 1.5F)
                g.DrawEllipse(mypen, XA - lcercle * 0.75F, YA - lcercle * 0.75F, lcercle * 1.5F, lcercle * 1.5F)
                'Chiffre
                g.DrawString(s, myFont, myBrush, XA - x1.Width / 2, YA - x1.Height / 2)
            End If
            '
            'Dimension 1
            '-----------
            XA = X2 + red * .Lx + 2
            XB = X2 + red * .TS_AppD(0).X1acier
            YA = OriY + red * (.LappH + .Ly / 2) - 2 * lcercle * 0.75
            g.DrawLine(mypen, XA, YA, XB - lcercle * 0.75F, YA)
            g.DrawLine(mypen, XB, YA - fl, XB, YA + fl)
            ' The printed length runs from the mesh's inner edge to the span end. Example: Lx=5
            ' and X1acier=4.2 print 80.
            s = ((.Lx - .TS_AppD(0).X1acier) * 100).ToString("0")
            x1 = g.MeasureString(s, myFont)
            g.DrawString(s, myFont, myBrush, XB - 1 - x1.Width, YA - x1.Height)
        End With
        '
    End Sub
#End Region


End Module
