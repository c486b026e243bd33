' Draws the top reinforcement of a slab plan with GDI+: the bars over the left, right and
' intermediate supports, and the mesh and bar bands along the top and bottom edges. Each routine
' reads one Plancher from PlanCont by index. It turns its dimensions into drawing coordinates as
' origin plus red times the dimension, draws bar axes with mypen3 and dimension lines, ticks and
' meshes with mypen, and labels each panel with its number in a white-filled circle sized to the
' measured text. N_Pan is a counter passed ByRef from call to call, so the order of calls sets the
' numbering. Tracé_HA_Sup_Appui_Gauche resets N_Pan to 1, and most of the other routines raise it,
' so the left support must be drawn first for numbers to start at 1.
Imports System.IO.Compression
Imports System.Drawing
Imports System.Drawing.Printing
Imports Section_Acier
Imports System.Math
Imports System.Globalization.CultureInfo


Partial Module Affichage_Coffrage_Ferraillage


#Region "Tracé des Aciers de Superstructures"

    ''' <summary>
    ''' Draws the left-support top bar of slab i1 and resets N_Pan to 1. It draws a horizontal axis
    ''' from L13acier left of the LappG offset to X2acier right of it, just above mid-height. A
    ''' vertical dimension line beside the bar's right end spans from S1 below the top to S2 above
    ''' the bottom, with both offsets written as numbers. The panel circle is centred on the axis's
    ''' height at the same X as the dimension line. fl sets the size of the arrow ticks in pixels.
    ''' </summary>
    Private Sub Tracé_HA_Sup_Appui_Gauche(ByVal g As Graphics, ByVal Support As Integer, ByVal mypen As Pen, ByVal mypen3 As Pen, ByVal myBrush As SolidBrush, ByVal myFont As Font, ByVal red As Double, ByVal OriX As Single, ByVal OriY As Single, ByVal i1 As Integer, ByRef N_Pan As Integer, ByVal fl As Single)

        Dim X, X2, Y, Y2 As Single
        Dim s As String = String.Empty
        Dim lengthS As SizeF
        Dim diam As Single

        Dim myPlancher As Plancher = PlanCont(i1)

        '*****************************************
        '           Appui de gauche
        '*****************************************
        '     Tracé des Axes des Barres
        '*****************************************
        N_Pan = 1

        ' diam is the larger of the label's measured width and height. Labels here are drawn in
        ' circles of diameter 1.5*diam, and offsets such as 0.75*diam and 1.5*diam are built from
        ' it. A "1" measuring 9 by 14 gives diam 14.
        s = N_Pan.ToString
        lengthS = g.MeasureString(s, myFont)
        If lengthS.Width > lengthS.Height Then
            diam = lengthS.Width
        Else
            diam = lengthS.Height
        End If
        '-----
        'Trait Horizontal
        '----
        X = OriX + red * (myPlancher.LappG - myPlancher.LitSupG(0).L13acier)            'Début de L13acier
        ' Lifts the axis 1.5*diam above the slab's mid-height so the circle drawn at this height
        ' does not sit on the centre line.
        Y = OriY + red * (myPlancher.LappH + myPlancher.Ly / 2) - diam * 1.5
        ' Example with OriX 50, red 100, LappG 0.2, L13acier 0.5 and X2acier 1.0: the axis runs
        ' from 50+100*(0.2-0.5)=20 to 50+100*1.2=170.
        X2 = OriX + red * (myPlancher.LappG + myPlancher.LitSupG(0).X2acier)            'Fin de X2acier
        g.DrawLine(mypen3, X, Y, X2, Y)
        '-----
        'Trait Vertical
        '----
        X = OriX + red * (myPlancher.LappG + myPlancher.LitSupG(0).X2acier) + diam * 0.75
        ' The dimension line is offset 0.75*diam right of the bar end, which is the circle's
        ' radius, so it passes through the centre of the panel circle drawn later.
        Y = OriY + red * (myPlancher.LappH + myPlancher.LitSupG(0).S1)
        Y2 = OriY + red * (myPlancher.LappH + myPlancher.Ly - myPlancher.LitSupG(0).S2)
        g.DrawLine(mypen, X, Y, X, Y2)

        ' The two diagonals form an arrowhead pointing up at the top end, and the third stroke is
        ' a flat tick of width 2*fl across it.
        g.DrawLine(mypen, X, Y, X - fl, Y + fl)
        g.DrawLine(mypen, X, Y, X + fl, Y + fl)
        g.DrawLine(mypen, X - fl, Y, X + fl, Y)

        '---
        'Dimension de gauche
        '---
        s = (myPlancher.LitSupG(0).S1 * 100).ToString("#0")
        ' S1 is multiplied by 100 and rounded to a whole number with "#0". The text starts half
        ' its own width to the right of the line, next to the top end.
        lengthS = g.MeasureString(s, myFont)
        g.DrawString(s, myFont, myBrush, X + lengthS.Width / 2, Y)

        '---
        'vertical à droite
        '---
        g.DrawLine(mypen, X, Y2, X - fl, Y2 - fl)
        ' Mirror of the top arrowhead: the diagonals go upward from the bottom end, so the arrow
        ' points down.
        g.DrawLine(mypen, X, Y2, X + fl, Y2 - fl)
        g.DrawLine(mypen, X - fl, Y2, X + fl, Y2)
        '---
        'Dimension de droite
        '---
        s = (myPlancher.LitSupG(0).S2 * 100).ToString("#0")
        lengthS = g.MeasureString(s, myFont)
        ' Shifted up by the text height so the S2 label ends at the bottom end instead of running
        ' past it.
        g.DrawString(s, myFont, myBrush, X + lengthS.Width / 2, Y2 - lengthS.Height)


        '-----
        ' Dessin du numero de panneau
        '----
        s = N_Pan.ToString
        lengthS = g.MeasureString(s, myFont)
        If lengthS.Width > lengthS.Height Then
            diam = lengthS.Width
        Else
            diam = lengthS.Height
        End If

        ' Same centre as the dimension line and the axis height. The fill comes before the outline
        ' and the text, so the circle covers the lines it sits on.
        X = OriX + red * (myPlancher.LappG + myPlancher.LitSupG(0).X2acier) + diam * 0.75
        Y = OriY + red * (myPlancher.LappH + myPlancher.Ly / 2) - diam * 1.5

        ' The ellipse's box is 1.5*diam square and starts 0.75*diam up and left of the centre.
        ' With diam 14 that is a 21-pixel circle starting 10.5 pixels from the centre.
        g.FillEllipse(Brushes.White, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
        g.DrawEllipse(mypen, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
        g.DrawString(s, myFont, myBrush, X - lengthS.Width / 2, Y - lengthS.Height / 2)

        ' Only clears the local reference. The entry in PlanCont is untouched.
        myPlancher = Nothing

    End Sub

    ''' <summary>
    ''' Draws the right-support top bar of slab i1. Here X2 is the drawing X of the slab's left
    ''' edge, so X2+red*Lx is its right edge. The axis runs from X1acier to L23acier past Lx and
    ''' sits 1.5*diam below mid-height, the mirror of the left support's placement. N_Pan is read
    ''' but never changed, so the caller must already have advanced it.
    ''' </summary>
    Private Sub Tracé_HA_Sup_Appui_Droit(ByVal g As Graphics, ByVal mypen As Pen, ByVal mypen3 As Pen, ByVal myBrush As SolidBrush, ByVal myFont As Font, ByVal red As Double, ByVal X2 As Single, ByVal OriY As Single, ByVal i1 As Integer, ByRef N_Pan As Integer, ByVal fl As Single)

        Dim X, X2b, Y, Y2 As Single
        Dim s As String = String.Empty
        Dim lengthS As SizeF
        Dim diam As Single

        Dim myPlancher As Plancher = PlanCont(i1)

        '*****************************************
        '           Appui de droit
        '*****************************************

        '-----
        ' Dessin du numero de panneau
        '----
        s = N_Pan.ToString
        lengthS = g.MeasureString(s, myFont)
        If lengthS.Width > lengthS.Height Then
            diam = lengthS.Width
        Else
            diam = lengthS.Height
        End If

        ' diam is taken from the current N_Pan text before any coordinate is built, because the
        ' vertical offset of the axis depends on it.
        X = X2 + red * (myPlancher.LitSupD(0).X1acier)
        Y = OriY + red * (myPlancher.LappH + myPlancher.Ly / 2) + diam * 1.5
        ' X2b is the far end of the bar, past the slab's right edge by L23acier.
        X2b = X2 + red * (myPlancher.Lx + myPlancher.LitSupD(0).L23acier)

        'Trait Horizontal
        g.DrawLine(mypen3, X, Y, X2b, Y)

        '-----
        'Trait Vertical
        '----
        X = X2 + red * (myPlancher.LitSupD(0).X1acier) - diam * 0.75
        ' The dimension line sits 0.75*diam left of the bar's start, so the panel circle centred
        ' there later straddles it.
        Y = OriY + red * (myPlancher.LappH + myPlancher.LitSupD(0).S1)
        Y2 = OriY + red * (myPlancher.LappH + myPlancher.Ly - myPlancher.LitSupD(0).S2)
        g.DrawLine(mypen, X, Y, X, Y2)

        ' The arrowheads are built as in the left support: two diagonals plus a flat tick at each
        ' end, fl pixels in size.
        g.DrawLine(mypen, X, Y, X - fl, Y + fl)
        g.DrawLine(mypen, X, Y, X + fl, Y + fl)
        g.DrawLine(mypen, X - fl, Y, X + fl, Y)

        '---
        'Dimension de gauche
        '---
        s = (myPlancher.LitSupD(0).S1 * 100).ToString("#0")
        lengthS = g.MeasureString(s, myFont)
        g.DrawString(s, myFont, myBrush, X + lengthS.Width / 2, Y)

        '---
        'vertical à droite
        '---
        g.DrawLine(mypen, X, Y2, X - fl, Y2 - fl)
        g.DrawLine(mypen, X, Y2, X + fl, Y2 - fl)
        g.DrawLine(mypen, X - fl, Y2, X + fl, Y2)
        '---
        'Dimension de droite
        '---
        s = (myPlancher.LitSupD(0).S2 * 100).ToString("#0")
        lengthS = g.MeasureString(s, myFont)
        g.DrawString(s, myFont, myBrush, X + lengthS.Width / 2, Y2 - lengthS.Height)

        ' Restores the axis height and the dimension-line X so the circle is centred where the
        ' axis meets the dimension line.
        X = X2 + red * (myPlancher.LitSupD(0).X1acier) - diam * 0.75
        Y = OriY + red * (myPlancher.LappH + myPlancher.Ly / 2) + diam * 1.5


        s = N_Pan.ToString
        lengthS = g.MeasureString(s, myFont)
        If lengthS.Width > lengthS.Height Then
            diam = lengthS.Width
        Else
            diam = lengthS.Height
        End If


        ' White fill first, so the axis and the dimension line under the circle are hidden before
        ' the outline and the number are drawn.
        g.FillEllipse(Brushes.White, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
        g.DrawEllipse(mypen, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
        g.DrawString(s, myFont, myBrush, X - lengthS.Width / 2, Y - lengthS.Height / 2)

        ' Clears only the local reference.
        myPlancher = Nothing

    End Sub

    ''' <summary>
    ''' Draws the bars over the support on the right of slab i1 toward slab i1+1. Both branches read
    ''' PlanCont(i1+1), so a following slab must exist. Support picks the arrow size fl and the
    ''' label offset p in pixels. With type 1 each TS_AppD item is drawn as a mesh band; with type 2
    ''' a single LitSupD bar is drawn. Each panel label raises N_Pan before it is written.
    ''' </summary>
    Private Sub Tracé_Sup_Appui_Intermediaire(ByVal g As Graphics, ByVal Support As Integer, ByVal mypen As Pen, ByVal mypen3 As Pen, ByVal myBrush As SolidBrush, ByVal myFont As Font, ByVal red As Double, ByVal X2 As Single, ByVal OriY As Single, ByVal i1 As Integer, ByRef N_Pan As Integer)

        Dim X, X2b, Y, Y2, fl As Single
        Dim s As String = String.Empty
        Dim lengthS As SizeF
        Dim diam As Single
        Dim Q As Double
        Dim p As Integer
        Dim Tracer_2_Epingles As Boolean = False

        Dim myPlancher As Plancher = PlanCont(i1)

        ' fl is the tick size in pixels: 8, 6 or 2 for Support 1, 2 or 3. Any other value leaves
        ' fl at 0, so ticks shrink to points.
        Select Case Support
            Case 1
                fl = 8
            Case 2
                fl = 6
            Case 3
                fl = 2
        End Select

        '-----------
        ' Epingle et panneau impair
        '----------
        Q = i1 Mod 2
        ' Q is 1 for odd i1 and 0 for even. Odd slabs therefore get a negative p, putting labels
        ' above mid-height, and even slabs a positive p, putting them below. Neighbouring supports
        ' alternate sides this way. With Support 1 and i1=3, p is -30.
        If Q > 0.3 Then
            Select Case Support
                Case 1
                    p = -30
                Case 2
                    p = -20
                Case 3
                    p = -3
            End Select
        Else
            Select Case Support
                Case 1
                    p = 30
                Case 2
                    p = 20
                Case 3
                    p = 3
            End Select
        End If

        '***********************************************
        Select Case myPlancher.Type_Acier_Appui_Droit

            '*******************************************************************************************************************
            Case 1
                ' One pass for each item of TS_AppD. Index u-1 also reads the same position of the
                ' next slab's TS_AppG, so that list must be at least as long as this one.
                For u = 1 To myPlancher.TS_AppD.Count

                    '------
                    'Tablier
                    'Trait continu haut et bas
                    '------
                    X = X2 + red * myPlancher.TS_AppD(u - 1).X1acier
                    ' The mesh spans from X1acier in this slab to X2acier inside the next slab,
                    ' across the gap of width LappD between them.
                    X2b = X2 + red * (myPlancher.Lx + myPlancher.LappD + PlanCont(i1 + 1).TS_AppG(u - 1).X2acier)
                    Y = OriY + red * myPlancher.LappH
                    g.DrawLine(mypen, X, Y, X2b, Y)

                    ' Steps down from the top edge one panel of height LacierY(0) at a time. Each
                    ' panel is drawn as a rectangle with one diagonal. The loop body runs at least
                    ' once, and it continues only while another full panel still fits above
                    ' LappH+Ly. Example with red 100, Ly 3 and LacierY(0) 1.2: panels are drawn
                    ' from 0 to 120 and from 120 to 240, then it stops because 360 is not below
                    ' 300.
                    Do
                        Y2 = Y
                        Y += red * myPlancher.TS_AppD(u - 1).LacierY(0)
                        g.DrawLine(mypen, X, Y, X2b, Y)
                        g.DrawLine(mypen, X, Y, X2b, Y2)
                        g.DrawLine(mypen, X, Y, X, Y2)
                        g.DrawLine(mypen, X2b, Y, X2b, Y2)
                    Loop While Y + red * myPlancher.TS_AppD(u - 1).LacierY(0) < OriY + red * (myPlancher.LappH + myPlancher.Ly)
                    ' A second LacierY value adds one last, shorter panel after the loop, starting
                    ' at the last drawn edge. Its diagonal runs the same way as the others.
                    If myPlancher.TS_AppD(u - 1).LacierY.Count = 2 Then
                        Y2 = Y
                        Y += red * myPlancher.TS_AppD(u - 1).LacierY(1)
                        g.DrawLine(mypen, X, Y, X2b, Y)
                        g.DrawLine(mypen, X2b, Y2, X, Y)
                        g.DrawLine(mypen, X, Y, X, Y2)
                        g.DrawLine(mypen, X2b, Y, X2b, Y2)
                    End If

                    '*******************************************************
                    'Distance entre l'axe de l'appui et le bord d'épingle
                    Y = OriY + red * (myPlancher.LappH + myPlancher.Ly / 2) + (u * 2 + 1) * p
                    ' This dimension line measures from the mesh start to the slab's right edge.
                    ' Its height is mid plus (2u+1)*p, so each item gets its own row: with p 30,
                    ' u=1 sits 90 pixels below the middle and u=2 sits 150 pixels below.
                    X = X2 + red * myPlancher.TS_AppD(u - 1).X1acier
                    X2b = X2 + red * myPlancher.Lx

                    ' Open arrowheads at both ends point outward. The text is the gap Lx-X1acier
                    ' multiplied by 100 and centred above the line.
                    g.DrawLine(mypen, X, Y, X + fl, Y + fl)
                    g.DrawLine(mypen, X, Y, X + fl, Y - fl)

                    g.DrawLine(mypen, X, Y, X2b, Y)
                    g.DrawLine(mypen, X2b, Y, X2b - fl, Y - fl)
                    g.DrawLine(mypen, X2b, Y, X2b - fl, Y + fl)

                    '----
                    'Ecriture de la distance entre l'axe de l'appui et le bord d'épingle
                    '----
                    s = ((myPlancher.Lx - myPlancher.TS_AppD(u - 1).X1acier) * 100).ToString("#0")
                    lengthS = g.MeasureString(s, myFont)
                    g.DrawString(s, myFont, myBrush, (X + X2b) / 2 - lengthS.Width / 2, Y - lengthS.Height)

                    '-----------
                    'Numero de panneau
                    '----------
                    N_Pan += 1
                    s = N_Pan.ToString
                    lengthS = g.MeasureString(s, myFont)
                    If lengthS.Width > lengthS.Height Then
                        diam = lengthS.Width
                    Else
                        diam = lengthS.Height
                    End If
                    ' From the second item on, X2 is moved right by 2*diam. Because X2 is ByVal
                    ' the move stays inside this call, but it applies to every X built from X2
                    ' afterwards, including the bars of later items.
                    If u = 2 Then
                        X2 = X2 + 2 * diam
                    End If

                    ' The label is placed at 80% of Lx and offset p from mid-height, on the side
                    ' chosen by the parity of i1.
                    X = X2 + red * (myPlancher.Lx * 0.8)
                    Y = OriY + red * (myPlancher.LappH + myPlancher.Ly / 2) + p
                    ' GROSSE COMBINE !!!
                    g.FillEllipse(Brushes.White, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
                    g.DrawEllipse(mypen, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
                    g.DrawString(s, myFont, myBrush, X - lengthS.Width / 2, Y - lengthS.Height / 2)

                    ' A two-height mesh gets a second number. Its circle is stacked 1.5*diam
                    ' beyond the first, further from the middle: p>0 moves it up, p<=0 moves it
                    ' down.
                    If myPlancher.TS_AppD(u - 1).LacierY.Count = 2 Then
                        N_Pan += 1
                        s = N_Pan.ToString
                        lengthS = g.MeasureString(s, myFont)
                        If lengthS.Width > lengthS.Height Then
                            diam = lengthS.Width
                        Else
                            diam = lengthS.Height
                        End If
                        ' Example: p=20 and diam=14 place this circle 20-21 pixels from
                        ' mid-height, which is one circle diameter above the first one.
                        If p > 0 Then
                            Y = OriY + red * (myPlancher.LappH + myPlancher.Ly / 2) + p - diam * 1.5
                        Else
                            Y = OriY + red * (myPlancher.LappH + myPlancher.Ly / 2) + p + diam * 1.5
                        End If

                        g.FillEllipse(Brushes.White, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
                        g.DrawEllipse(mypen, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
                        g.DrawString(s, myFont, myBrush, X - lengthS.Width / 2, Y - lengthS.Height / 2)
                    End If

                Next
                '*******************************************************************************************************************
            Case 2
                ' Type 2 is a single LitSupD bar, and it takes exactly one new panel number.
                N_Pan += 1
                '-----
                ' Dessin du numero de panneau
                '----
                s = N_Pan.ToString
                lengthS = g.MeasureString(s, myFont)
                If lengthS.Width > lengthS.Height Then
                    diam = lengthS.Width
                Else
                    diam = lengthS.Height
                End If

                X = X2 + red * (myPlancher.LitSupD(0).X1acier)
                Y = OriY + red * (myPlancher.LappH + myPlancher.Ly / 2) + p
                ' The axis runs from X1acier in this slab to X2acier of the next slab's LitSupG,
                ' offset p from mid-height like the type 1 labels.
                X2b = X2 + red * (myPlancher.Lx + myPlancher.LappD + PlanCont(i1 + 1).LitSupG(0).X2acier)

                'Trait Horizontal
                g.DrawLine(mypen3, X, Y, X2b, Y)

                '-----
                'Trait Vertical
                '----
                X = X2 + red * (myPlancher.Lx * 0.8)
                ' The vertical dimension line is drawn at 80% of Lx, where the circle is placed
                ' later, and spans the bar's S1 to Ly-S2 extent.
                Y = OriY + red * (myPlancher.LappH + myPlancher.LitSupD(0).S1)
                Y2 = OriY + red * (myPlancher.LappH + myPlancher.Ly - myPlancher.LitSupD(0).S2)
                g.DrawLine(mypen, X, Y, X, Y2)

                g.DrawLine(mypen, X, Y, X - fl, Y + fl)
                g.DrawLine(mypen, X, Y, X + fl, Y + fl)
                g.DrawLine(mypen, X - fl, Y, X + fl, Y)

                '---
                'Dimension de gauche
                '---
                s = (myPlancher.LitSupD(0).S1 * 100).ToString("#0")
                lengthS = g.MeasureString(s, myFont)
                g.DrawString(s, myFont, myBrush, X + lengthS.Width / 2, Y)

                '---
                'vertical à droite
                '---
                g.DrawLine(mypen, X, Y2, X - fl, Y2 - fl)
                g.DrawLine(mypen, X, Y2, X + fl, Y2 - fl)
                g.DrawLine(mypen, X - fl, Y2, X + fl, Y2)
                '---
                'Dimension de droite
                '---
                s = (myPlancher.LitSupD(0).S2 * 100).ToString("#0")
                lengthS = g.MeasureString(s, myFont)
                g.DrawString(s, myFont, myBrush, X + lengthS.Width / 2, Y2 - lengthS.Height)

                '-----------
                'Numero de panneau
                '----------
                s = N_Pan.ToString
                lengthS = g.MeasureString(s, myFont)
                If lengthS.Width > lengthS.Height Then
                    diam = lengthS.Width
                Else
                    diam = lengthS.Height
                End If

                ' Circle centre is recomputed here because X and Y were reused for the dimension
                ' line.
                X = X2 + red * (myPlancher.Lx * 0.8)
                Y = OriY + red * (myPlancher.LappH + myPlancher.Ly / 2) + p

                g.FillEllipse(Brushes.White, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
                g.DrawEllipse(mypen, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
                g.DrawString(s, myFont, myBrush, X - lengthS.Width / 2, Y - lengthS.Height / 2)

                '-------------
                'Tracer une première épingle 
                '-------------

                Select Case myPlancher.Type_Acier_Appui_Droit
                    Case 1
                        If myPlancher.TS_AppG(0).LacierY.Count = 2 Then
                            Tracer_2_Epingles = True
                        End If
                    Case 2

                End Select

                ' When set, a second number is placed 1.5*diam above the first circle, at the same
                ' X.
                If Tracer_2_Epingles Then
                    N_Pan += 1
                    s = N_Pan.ToString
                    lengthS = g.MeasureString(s, myFont)
                    If lengthS.Width > lengthS.Height Then
                        diam = lengthS.Width
                    Else
                        diam = lengthS.Height
                    End If
                    ' The second circle is always placed above the first here, whatever the sign
                    ' of p.
                    Y = OriY + red * (myPlancher.LappH + myPlancher.Ly / 2) + p - diam * 1.5

                    g.FillEllipse(Brushes.White, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
                    g.DrawEllipse(mypen, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
                    g.DrawString(s, myFont, myBrush, X - lengthS.Width / 2, Y - lengthS.Height / 2)
                End If

        End Select

        myPlancher = Nothing

        '************************************************************************

    End Sub

#End Region


#Region "Tracé des Aciers de Superstructure que nous reprenons du caniveau"

    ''' <summary>
    ''' Draws the mesh band along the top edge of slab i from TS_AppH(0). The band runs vertically
    ''' from L13acier above LappH to X2acier below it and is divided into panels of width LacierY(0)
    ''' going right from X2. Then it draws a number circle, a second one for a two-width mesh, and a
    ''' vertical dimension for X2acier. It leaves N_Pan one past the last number it used.
    ''' </summary>
    Private Sub Bar_HA_Sup_S_Reprise_haut_TS(ByVal g As Graphics, ByVal mypen As Pen, ByVal mypen3 As Pen, ByVal myBrush As SolidBrush, ByVal myFont As Font, ByVal i As Integer, ByVal X2 As Single, ByVal red As Double, ByVal OriY As Single, ByRef N_Pan As Integer, ByVal fl As Single)

        Dim X, X2b, Y, Y2, diam As Single
        Dim s As String = String.Empty
        Dim lengthS As SizeF
        Dim myPlancher As Plancher = PlanCont(i)
        'Tracé des Axes des Barres
        'Concernant le n° de panneau

        '-----
        ' Dessin du numero de panneau
        '----
        s = N_Pan.ToString
        lengthS = g.MeasureString(s, myFont)
        If lengthS.Width > lengthS.Height Then
            diam = lengthS.Width
        Else
            diam = lengthS.Height
        End If

        ' Y is the outer edge, L13acier above the LappH line, and Y2 is the inner edge, X2acier
        ' below it. Each panel is a rectangle with a diagonal from the inner-left corner to the
        ' outer-right corner.
        Y2 = OriY + red * (myPlancher.LappH + myPlancher.TS_AppH(0).X2acier)     'Y à partir du Haut
        Y = OriY + red * (myPlancher.LappH - myPlancher.TS_AppH(0).L13acier)     'Y2 à partir du Bas
        X = X2
        X2b = X2 + red * (myPlancher.TS_AppH(0).LacierY(0))
        ' Runs at least once. It keeps drawing while the next panel's right edge would stay left
        ' of X2+red*Lx. Example with X2 0, red 100, Lx 3 and width 1.2: panels are drawn from 0 to
        ' 120 and from 120 to 240, X ends at 240, and the optional second width fills the rest
        ' from there.
        Do
            g.DrawLine(mypen, X, Y, X, Y2)
            g.DrawLine(mypen, X2b, Y, X2b, Y2)
            g.DrawLine(mypen, X, Y, X2b, Y)
            g.DrawLine(mypen, X, Y2, X2b, Y2)
            g.DrawLine(mypen, X, Y2, X2b, Y)
            X = X2b
            X2b = X2b + red * (myPlancher.TS_AppH(0).LacierY(0))
        Loop While X2b < X2 + red * (myPlancher.Lx)
        ' After the loop, X holds the right edge of the last drawn panel. X2b is rebuilt from it
        ' with the second width, so the closing panel joins the last one without a gap.
        If myPlancher.TS_AppH(0).LacierY.Count = 2 Then
            X2b = X
            X2b = X2b + red * (myPlancher.TS_AppH(0).LacierY(1))
            g.DrawLine(mypen, X, Y, X, Y2)
            g.DrawLine(mypen, X2b, Y, X2b, Y2)
            g.DrawLine(mypen, X, Y, X2b, Y)
            g.DrawLine(mypen, X, Y2, X2b, Y2)
            g.DrawLine(mypen, X, Y2, X2b, Y)
        End If
        '-----------
        'Numero de panneau
        '----------

        X = X2 + red * (myPlancher.Lx / 2)
        ' The circle sits at mid-span just below the band's inner edge. Its top touches that edge
        ' because the offset equals the radius.
        Y = OriY + red * (myPlancher.LappH + myPlancher.TS_AppH(0).X2acier) + diam * 0.75
        g.FillEllipse(Brushes.White, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
        g.DrawEllipse(mypen, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
        g.DrawString(s, myFont, myBrush, X - lengthS.Width / 2, Y - lengthS.Height / 2)

        ' The second circle is stacked one circle diameter, 1.5*diam, below the first one.
        If myPlancher.TS_AppH(0).LacierY.Count = 2 Then
            Y = Y + 2 * diam * 0.75

            'Numero de panneau
            N_Pan += 1
            s = N_Pan.ToString
            lengthS = g.MeasureString(s, myFont)
            If lengthS.Width > lengthS.Height Then
                diam = lengthS.Width
            Else
                diam = lengthS.Height
            End If
            g.FillEllipse(Brushes.White, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
            g.DrawEllipse(mypen, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
            g.DrawString(s, myFont, myBrush, X - lengthS.Width / 2, Y - lengthS.Height / 2)
        End If

        'Concernant le L13acier et X2acier
        X = X2 + red * (myPlancher.Lx / 2) - 2 * diam * 0.75
        ' This dimension line sits 1.5*diam left of the circles. It starts 2 pixels above the
        ' LappH line and ends level with the bottom of the first circle. The tick at Y2 marks the
        ' X2acier depth.
        Y = OriY + red * (myPlancher.LappH) - 2
        '-----
        'Trait Vertical
        '----
        Y2 = OriY + red * (myPlancher.LappH + myPlancher.TS_AppH(0).X2acier)
        g.DrawLine(mypen, X - fl, Y2, X + fl, Y2)
        ' If the second circle was drawn, diam here is the one measured for its number, which may
        ' differ from the first.
        g.DrawLine(mypen, X, Y, X, Y2 + 2 * diam * 0.75F)
        '--------
        'cotes vertical
        '-----
        s = (myPlancher.TS_AppH(0).X2acier * 100).ToString("0")
        lengthS = g.MeasureString(s, myFont)
        g.DrawString(s, myFont, myBrush, X - lengthS.Width - 1, Y2 + 2 * diam * 0.75 - lengthS.Height)


        ' Moves past the number just used so the next routine starts on a new one.
        N_Pan += 1
        myPlancher = Nothing
    End Sub

    ''' <summary>
    ''' Draws the single top-edge bar of slab i from LitSupH(0). A vertical axis with mypen3 runs at
    ''' mid-span from L13acier above LappH to X2acier below it. A horizontal dimension line spans S1
    ''' to Lx-S2 just under the bar end and carries both values. A number circle sits on it at
    ''' mid-span. N_Pan is raised by one at the end.
    ''' </summary>
    Private Sub Bar_HA_Sup_S_Reprise_haut(ByVal g As Graphics, ByVal mypen As Pen, ByVal mypen3 As Pen, ByVal myBrush As SolidBrush, ByVal myFont As Font, ByVal i As Integer, ByVal X2 As Single, ByVal red As Double, ByVal OriY As Single, ByRef N_Pan As Integer, ByVal fl As Single)

        Dim X, X2b, Y, Y2, diam As Single
        Dim s As String = String.Empty
        Dim lengthS As SizeF
        Dim myPlancher As Plancher = PlanCont(i)
        'Tracé des Axes des Barres
        'Concernant le n° de panneau
        '-----
        ' Dessin du numero de panneau
        '----
        s = N_Pan.ToString
        lengthS = g.MeasureString(s, myFont)
        If lengthS.Width > lengthS.Height Then
            diam = lengthS.Width
        Else
            diam = lengthS.Height
        End If
        X = X2 + red * (myPlancher.Lx / 2)
        Y2 = OriY + red * (myPlancher.LappH + myPlancher.LitSupH(0).X2acier)     'Y à partir du Haut
        Y = OriY + red * (myPlancher.LappH - myPlancher.LitSupH(0).L13acier)     'Y2 à partir du Bas
        ' The axis shares its X with the later circle, so the circle covers the axis where they
        ' meet.
        g.DrawLine(mypen3, X, Y, X, Y2)
        'Concernant le L13acier et X2acier
        X = X2 + red * (myPlancher.LitSupH(0).S1)
        X2b = X2 + red * (myPlancher.Lx - myPlancher.LitSupH(0).S2)
        ' Placed 0.75*diam, one circle radius, below the bar's inner end, so the circle's top
        ' touches that end.
        Y = OriY + red * (myPlancher.LappH + myPlancher.LitSupH(0).X2acier) + diam * 0.75
        '-----
        'Trait Horizontal
        '----
        g.DrawLine(mypen, X, Y, X2b, Y)
        g.DrawLine(mypen, X, Y, X + fl, Y - fl)
        g.DrawLine(mypen, X, Y, X + fl, Y + fl)
        ' Each end gets two diagonals pointing outward plus a vertical tick of height 2*fl.
        g.DrawLine(mypen, X, Y - fl, X, Y + fl)

        '---
        'Dimension de gauche
        '---
        s = (myPlancher.LitSupH(0).S1 * 100).ToString("#0")
        lengthS = g.MeasureString(s, myFont)
        g.DrawString(s, myFont, myBrush, X + lengthS.Width / 2, Y)

        '---
        'vertical à droite
        '---
        g.DrawLine(mypen, X2b, Y, X2b - fl, Y - fl)
        g.DrawLine(mypen, X2b, Y, X2b - fl, Y + fl)
        g.DrawLine(mypen, X2b, Y - fl, X2b, Y + fl)

        '---
        'Dimension de droite
        '---
        s = (myPlancher.LitSupH(0).S2 * 100).ToString("#0")
        lengthS = g.MeasureString(s, myFont)
        ' The S2 text ends half its width before X2b, so it stays inside the line next to the
        ' right end.
        g.DrawString(s, myFont, myBrush, X2b - lengthS.Width - lengthS.Width / 2, Y)

        'Concernant le n° de panneau
        X = X2 + red * (myPlancher.Lx / 2)
        Y = OriY + red * (myPlancher.LappH + myPlancher.LitSupH(0).X2acier) + diam * 0.75

        s = N_Pan.ToString
        lengthS = g.MeasureString(s, myFont)
        If lengthS.Width > lengthS.Height Then
            diam = lengthS.Width
        Else
            diam = lengthS.Height
        End If

        g.FillEllipse(Brushes.White, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
        g.DrawEllipse(mypen, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
        g.DrawString(s, myFont, myBrush, X - lengthS.Width / 2, Y - lengthS.Height / 2)

        ' Moves past the number just used so the next routine starts on a new one.
        N_Pan += 1
        myPlancher = Nothing
    End Sub

    ''' <summary>
    ''' Mirror of Bar_HA_Sup_S_Reprise_haut_TS for the bottom edge, using TS_AppB(0). The band runs
    ''' from L13acier below the LappH+Ly line to X2acier above it. Circles and the dimension line
    ''' sit above the band, and a second circle is stacked upward. It leaves N_Pan one past the last
    ''' number it used.
    ''' </summary>
    Private Sub Bar_HA_Sup_S_Reprise_bas_TS(ByVal g As Graphics, ByVal mypen As Pen, ByVal mypen3 As Pen, ByVal myBrush As SolidBrush, ByVal myFont As Font, ByVal i As Integer, ByVal X2 As Single, ByVal red As Double, ByVal OriY As Single, ByRef N_Pan As Integer, ByVal fl As Single)

        Dim X, X2b, Y, Y2, diam As Single
        Dim s As String = String.Empty
        Dim lengthS As SizeF
        Dim myPlancher As Plancher = PlanCont(i)
        'Tracé des Axes des Barres
        'Concernant le n° de panneau

        '-----
        ' Dessin du numero de panneau
        '----
        s = N_Pan.ToString
        lengthS = g.MeasureString(s, myFont)
        If lengthS.Width > lengthS.Height Then
            diam = lengthS.Width
        Else
            diam = lengthS.Height
        End If

        ' Here Y is the outer, lower edge and Y2 the inner, upper edge. Every diagonal still runs
        ' from the inner-left corner to the outer-right corner.
        Y2 = OriY + red * (myPlancher.LappH + myPlancher.Ly - myPlancher.TS_AppB(0).X2acier)    'Y à partir du Haut
        Y = OriY + red * (myPlancher.LappH + myPlancher.Ly + myPlancher.TS_AppB(0).L13acier)     'Y2 à partir du Bas
        X = X2
        X2b = X2 + red * (myPlancher.TS_AppB(0).LacierY(0))
        ' Same stepping as the top band: at least one panel, then more while the next right edge
        ' stays below X2+red*Lx.
        Do
            g.DrawLine(mypen, X, Y, X, Y2)
            g.DrawLine(mypen, X2b, Y, X2b, Y2)
            g.DrawLine(mypen, X, Y, X2b, Y)
            g.DrawLine(mypen, X, Y2, X2b, Y2)
            g.DrawLine(mypen, X, Y2, X2b, Y)
            X = X2b
            X2b = X2b + red * (myPlancher.TS_AppB(0).LacierY(0))
        Loop While X2b < X2 + red * (myPlancher.Lx)
        If myPlancher.TS_AppB(0).LacierY.Count = 2 Then
            X2b = X
            X2b = X2b + red * (myPlancher.TS_AppB(0).LacierY(1))
            g.DrawLine(mypen, X, Y, X, Y2)
            g.DrawLine(mypen, X2b, Y, X2b, Y2)
            g.DrawLine(mypen, X, Y, X2b, Y)
            g.DrawLine(mypen, X, Y2, X2b, Y2)
            g.DrawLine(mypen, X, Y2, X2b, Y)
        End If
        '-----------
        'Numero de panneau
        '----------

        X = X2 + red * (myPlancher.Lx / 2)
        ' The circle's bottom touches the band's inner edge. The second circle, when drawn, is one
        ' diameter, 1.5*diam, higher.
        Y = OriY + red * (myPlancher.LappH + myPlancher.Ly - myPlancher.TS_AppB(0).X2acier) - diam * 0.75
        g.FillEllipse(Brushes.White, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
        g.DrawEllipse(mypen, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
        g.DrawString(s, myFont, myBrush, X - lengthS.Width / 2, Y - lengthS.Height / 2)

        If myPlancher.TS_AppB(0).LacierY.Count = 2 Then
            Y = Y - 2 * diam * 0.75

            'Numero de panneau
            N_Pan += 1
            s = N_Pan.ToString
            lengthS = g.MeasureString(s, myFont)
            If lengthS.Width > lengthS.Height Then
                diam = lengthS.Width
            Else
                diam = lengthS.Height
            End If
            g.FillEllipse(Brushes.White, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
            g.DrawEllipse(mypen, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
            g.DrawString(s, myFont, myBrush, X - lengthS.Width / 2, Y - lengthS.Height / 2)
        End If

        'Concernant le L13acier et X2acier
        X = X2 + red * (myPlancher.Lx / 2) - diam * 1.5
        ' The dimension line starts 2 pixels below the bottom line LappH+Ly and rises to the top
        ' of the first circle. Its X is 1.5*diam left of mid-span.
        Y = OriY + red * (myPlancher.LappH + myPlancher.Ly) + 2
        '-----
        'Trait Vertical
        '----
        Y2 = OriY + red * (myPlancher.LappH + myPlancher.Ly - myPlancher.TS_AppB(0).X2acier)
        g.DrawLine(mypen, X - fl, Y2, X + fl, Y2)
        ' The text sits to the left of the line, with its top level with the line's upper end.
        g.DrawLine(mypen, X, Y, X, Y2 - 2 * diam * 0.75F)

        '--------
        'cotes vertical
        '-----
        s = (myPlancher.TS_AppB(0).X2acier * 100).ToString("0")
        lengthS = g.MeasureString(s, myFont)
        g.DrawString(s, myFont, myBrush, X - lengthS.Width - 1, Y2 - 2 * diam * 0.75)

        ' Moves past the number just used so the next routine starts on a new one.
        N_Pan += 1
        myPlancher = Nothing
    End Sub

    ''' <summary>
    ''' Mirror of Bar_HA_Sup_S_Reprise_haut for the bottom edge, using LitSupB(0). The vertical axis
    ''' runs from X2acier above the bottom line to a point L13acier back from the far side of LappB.
    ''' The dimension line and the circle sit 0.75*diam above the bar's inner end. N_Pan is raised
    ''' by one at the end.
    ''' </summary>
    Private Sub Bar_HA_Sup_S_Reprise_bas(ByVal g As Graphics, ByVal mypen As Pen, ByVal mypen3 As Pen, ByVal myBrush As SolidBrush, ByVal myFont As Font, ByVal i As Integer, ByVal X2 As Single, ByVal red As Double, ByVal OriY As Single, ByRef N_Pan As Integer, ByVal fl As Single)

        Dim X, X2b, Y, Y2, diam As Single
        Dim s As String = String.Empty
        Dim lengthS As SizeF
        Dim myPlancher As Plancher = PlanCont(i)
        'Tracé des Axes des Barres
        'Concernant le n° de panneau
        '-----
        ' Dessin du numero de panneau
        '----
        s = N_Pan.ToString
        lengthS = g.MeasureString(s, myFont)
        If lengthS.Width > lengthS.Height Then
            diam = lengthS.Width
        Else
            diam = lengthS.Height
        End If
        X = X2 + red * (myPlancher.Lx / 2)
        Y2 = OriY + red * (myPlancher.LappH + myPlancher.Ly - myPlancher.LitSupB(0).X2acier)    'Y à partir du Haut
        ' Unlike the TS bottom band, this end includes LappB: the bar is measured back from
        ' LappH+Ly+LappB, not from LappH+Ly.
        Y = OriY + red * (myPlancher.LappH + myPlancher.Ly + myPlancher.LappB - myPlancher.LitSupB(0).L13acier)     'Y2 à partir du Bas
        g.DrawLine(mypen3, X, Y, X, Y2)
        'Concernant le L13acier et X2acier
        X = X2 + red * (myPlancher.LitSupB(0).S1)
        X2b = X2 + red * (myPlancher.Lx - myPlancher.LitSupB(0).S2)
        ' One radius above the inner end of the bar, so the circle drawn on this line has its
        ' bottom at that end.
        Y = OriY + red * (myPlancher.LappH + myPlancher.Ly - myPlancher.LitSupB(0).X2acier) - diam * 0.75
        '-----
        'Trait Horizontal
        '----
        g.DrawLine(mypen, X, Y, X2b, Y)
        g.DrawLine(mypen, X, Y, X + fl, Y - fl)
        g.DrawLine(mypen, X, Y, X + fl, Y + fl)
        g.DrawLine(mypen, X, Y - fl, X, Y + fl)

        '---
        'Dimension de gauche
        '---
        s = (myPlancher.LitSupB(0).S1 * 100).ToString("#0")
        lengthS = g.MeasureString(s, myFont)
        g.DrawString(s, myFont, myBrush, X + lengthS.Width / 2, Y)

        '---
        'vertical à droite
        '---
        g.DrawLine(mypen, X2b, Y, X2b - fl, Y - fl)
        g.DrawLine(mypen, X2b, Y, X2b - fl, Y + fl)
        g.DrawLine(mypen, X2b, Y - fl, X2b, Y + fl)
        '---
        'Dimension de droite
        '---
        s = (myPlancher.LitSupB(0).S2 * 100).ToString("#0")
        lengthS = g.MeasureString(s, myFont)
        ' As at the top edge, the S2 text ends half its width before the right end of the line.
        g.DrawString(s, myFont, myBrush, X2b - lengthS.Width - lengthS.Width / 2, Y)

        'Concernant le n° de panneau
        X = X2 + red * (myPlancher.Lx / 2)
        Y = OriY + red * (myPlancher.LappH + myPlancher.Ly - myPlancher.LitSupB(0).X2acier) - diam * 0.75

        s = N_Pan.ToString
        lengthS = g.MeasureString(s, myFont)
        If lengthS.Width > lengthS.Height Then
            diam = lengthS.Width
        Else
            diam = lengthS.Height
        End If

        g.FillEllipse(Brushes.White, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
        g.DrawEllipse(mypen, X - diam * 0.75F, Y - diam * 0.75F, diam * 1.5F, diam * 1.5F)
        g.DrawString(s, myFont, myBrush, X - lengthS.Width / 2, Y - lengthS.Height / 2)

        ' Moves past the number just used so the next routine starts on a new one.
        N_Pan += 1
        myPlancher = Nothing
    End Sub

#End Region

  End Module
