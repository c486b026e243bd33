' Draws parts of precast slab (prédalle) drawings onto a GDI+ Graphics surface.
' Dessin_Tremie_Predalle draws one opening (trémie) with its dimension lines. For a trimmer of
' type 2 it also draws the bar bundles around the opening, labelled R1/R2.
' Affichage_Nomenclature_Acier_Dans_Predalle reads one span from PlanCont and one panel number.
' From them it draws the steel schedule table, then the rest lengths, the concrete volume and the
' steel and panel masses below it. Both routines take Support 1, 2 or 3 to pick pixel sizes; 3
' gives the smallest ones. Bar shapes in the table are drawn through Figure8, and mesh names and
' weights come from aci.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Math
Imports System.Drawing.Drawing2D
Imports To_Rtf.Word

Partial Module Affichage_Coffrage_Ferraillage

    ''' <summary>
    ''' Model lengths are in metres and become pixels as OriX + red × (reposG + x) and OriY + red ×
    ''' y, so reposG shifts every x past the left rest. Labels are in centimetres (value × 100,
    ''' format "#"). The "#" format prints an empty string for zero, so a zero dimension shows no
    ''' number. The routine exits after the dimension lines unless type_chevêtre is 2 and HA_Lx_nbar
    ''' is at least 1.
    ''' </summary>
    Private Sub Dessin_Tremie_Predalle(ByVal g As Graphics, ByVal Support As Integer, ByVal mypen As Pen, ByVal myBrush As SolidBrush, ByVal myFont As Font, _
                                       ByVal red As Double, ByVal OriX As Single, ByVal OriY As Single, ByVal trav As Integer, ByVal i_tremie As Integer, _
                                       ByVal trem_xA As Double, ByVal Trem_Ya As Double, ByVal trem_Lx As Double, ByVal Trem_Ly As Double, _
                                       ByVal Prefa_Lx As Double, ByVal Prefa_Ly As Double, ByVal reposG As Double, ByVal type_chevêtre As Integer, _
                                       ByVal HA_Lx_nbar As Integer, ByVal HA_Lx_L13acier As Double, ByVal HA_Lx_Lacier1 As Double, _
                                       ByVal HA_Ly_nbar As Integer, ByVal HA_Ly_L13acier As Double, ByVal HA_Ly_Lacier1 As Double)

        Dim X, Y As Single
        Dim Xa, Ya, Xb, Yb, Xc, Yc, Xd, Yd As Single
        Dim Dec, Dist As Single
        Dim texte As String
        Dim txtsize As SizeF
        Dim Lx, Ly As Single
        Dim Dim_Ancrage As Single
        Dim i_barre As Integer
        ' Thicker pen used only for the individual bar strokes, so they stand out from the thin
        ' dimension and leader lines drawn with mypen.
        Dim Pen8 As Pen = New Pen(Color.Black, 2)

        ' Dim_Ancrage here is the pixel offset of the dimension lines from the panel edges: 50 for
        ' Support 1 and 2, 10 for Support 3. Any other value leaves it at 0, so the dimension
        ' lines fall on the panel edge.
        Select Case Support
            Case 1
                Dim_Ancrage = 50
            Case 2
                Dim_Ancrage = 50
            Case 3
                Dim_Ancrage = 10
        End Select

        'Affichage tremie
        g.DrawLine(mypen, CSng(OriX + red * (reposG + trem_xA)), CSng(OriY + red * (Trem_Ya + Trem_Ly)), CSng(OriX + red * (reposG + trem_xA + trem_Lx)), CSng(OriY + red * (Trem_Ya + Trem_Ly)))
        g.DrawLine(mypen, CSng(OriX + red * (reposG + trem_xA)), CSng(OriY + red * (Trem_Ya)), CSng(OriX + red * (reposG + trem_xA + trem_Lx)), CSng(OriY + red * (Trem_Ya)))
        g.DrawLine(mypen, CSng(OriX + red * (reposG + trem_xA + trem_Lx)), CSng(OriY + red * (Trem_Ya)), CSng(OriX + red * (reposG + trem_xA + trem_Lx)), CSng(OriY + red * (Trem_Ya + Trem_Ly)))
        g.DrawLine(mypen, CSng(OriX + red * (reposG + trem_xA)), CSng(OriY + red * (Trem_Ya)), CSng(OriX + red * (reposG + trem_xA)), CSng(OriY + red * (Trem_Ya + Trem_Ly)))

        ' Corners: a is top-left, b is top-right, d is bottom-left, and c is inside the opening a
        ' third of the way along both sides. The filled a-b-c-d-a polygon is the mark of the void.
        ' For example, trem_Lx = 0.9 and Trem_Ly = 0.6 with red = 100 place c 30 px right and 20
        ' px down from a.
        Xa = CSng(OriX + red * (reposG + trem_xA))
        Ya = CSng(OriY + red * (Trem_Ya))
        Xb = CSng(Xa + red * (trem_Lx))
        Yb = Ya
        Xc = Xa + CSng(red * trem_Lx / 3)
        Yc = Ya + CSng(red * Trem_Ly / 3)
        Xd = Xa
        Yd = CSng(OriY + red * (Trem_Ya + Trem_Ly))

        ' Point takes integers, so the corners are rounded to whole pixels with CInt before the
        ' path is built.
        Dim pta As New Point(CInt(Xa), CInt(Ya))
        Dim ptb As New Point(CInt(Xb), CInt(Yb))
        Dim ptc As New Point(CInt(Xc), CInt(Yc))
        Dim ptd As New Point(CInt(Xd), CInt(Yd))
        Dim pt() As Point = {pta, ptb, ptc, ptd, pta}
        Dim path As New Drawing2D.GraphicsPath
        pt = {pta, ptb, ptc, ptd, pta}
        path.AddPolygon(pt)
        g.FillPath(myBrush, path)

        'Dimension longueur prédalle
        Dist = CSng(OriY - Dim_Ancrage)
        ' Horizontal dimension line Dim_Ancrage px above the panel, from the opening's start to
        ' the panel end. The end sits at red × Prefa_Lx without reposG, so Prefa_Lx is measured
        ' from OriX itself. Ticks mark the opening start, the opening end and the panel end.
        g.DrawLine(mypen, CSng(OriX + red * (reposG + trem_xA)), Dist, CSng(OriX + red * (Prefa_Lx)), Dist)
        g.DrawLine(mypen, CSng(OriX + red * (reposG + trem_xA)), Dist - 5, CSng(OriX + red * (reposG + trem_xA)), Dist + 5)
        g.DrawLine(mypen, CSng(OriX + red * (reposG + trem_xA + trem_Lx)), Dist - 5, CSng(OriX + red * (reposG + trem_xA + trem_Lx)), Dist + 5)
        g.DrawLine(mypen, CSng(OriX + red * (Prefa_Lx)), Dist - 5, CSng(OriX + red * (Prefa_Lx)), Dist + 5)

        'Affiche Lx_chevetre
        texte = (trem_Lx * 100).ToString("#")
        txtsize = g.MeasureString(texte, myFont)
        ' The width label is centred over the opening by subtracting half its measured width, and
        ' sits 1 px above the dimension line.
        X = CSng(OriX + red * (reposG + trem_xA + trem_Lx / 2) - txtsize.Width / 2)
        g.DrawString(texte, myFont, myBrush, X, CSng(Dist - txtsize.Height - 1))

        'Affiche la distance entre la tremie et la fin de la prédalle
        Dec = CSng(Prefa_Lx - trem_Lx - trem_xA - reposG)
        ' Dec is the remaining length from the opening's far edge to the panel end. With Prefa_Lx
        ' 4.0, reposG 0.05, trem_xA 1.0 and trem_Lx 0.9, Dec = 2.05 and the label reads "205". It
        ' is centred at 1.95 + 1.025 = 2.975 m from OriX.
        texte = (Dec * 100).ToString("#")
        txtsize = g.MeasureString(texte, myFont)
        X = CSng(OriX + red * (reposG + trem_xA + trem_Lx + Dec / 2) - txtsize.Width / 2)
        g.DrawString(texte, myFont, myBrush, X, CSng(Dist - txtsize.Height - 1))

        '-> Dimensions suivants Y
        Dist = CSng(OriX + red * Prefa_Lx + Dim_Ancrage)
        ' Vertical dimension line Dim_Ancrage px right of the panel end. It runs from OriY down to
        ' the opening's far edge, with ticks at 0, at Trem_Ya and at Trem_Ya + Trem_Ly.
        g.DrawLine(mypen, Dist, OriY, Dist, CSng(OriY + red * (Trem_Ya + Trem_Ly)))
        g.DrawLine(mypen, Dist - 5, OriY, Dist + 5, OriY)
        g.DrawLine(mypen, Dist - 5, CSng(OriY + red * (Trem_Ya)), Dist + 5, CSng(OriY + red * Trem_Ya))
        g.DrawLine(mypen, Dist - 5, CSng(OriY + red * (Trem_Ya + Trem_Ly)), Dist + 5, CSng(OriY + red * (Trem_Ya + Trem_Ly)))

        'Affiche TremY1
        texte = (Trem_Ya * 100).ToString("#")
        txtsize = g.MeasureString(texte, myFont)
        ' The label is right-aligned so that it ends 2 px past the vertical line. The Trem_Ly
        ' label below reuses this X, so both labels start at the same left edge.
        X = CSng(Dist + 2 - txtsize.Width)
        g.DrawString(texte, myFont, myBrush, X, CSng(OriY + red * Trem_Ya / 2 - txtsize.Height / 2))

        'Affiche Trem_Ly
        texte = (Trem_Ly * 100).ToString("#")
        txtsize = g.MeasureString(texte, myFont)
        g.DrawString(texte, myFont, myBrush, X, CSng(OriY + red * (Trem_Ya + Trem_Ly / 2) - txtsize.Height / 2))

        'Ancrage des HA de rives 1 et 2 pour un chevetre-----------------------------------------------------------------
        If HA_Lx_nbar < 1 Or type_chevêtre <> 2 Then Exit Sub

        'Coordonnees de bases
        Xa = CSng(OriX + red * (reposG + trem_xA))
        ' Reached only for a type-2 trimmer with at least one Lx bar. HA_Ly_nbar is not checked,
        ' so with zero Ly bars the first bar loop draws nothing while its leader and label are
        ' still drawn.
        Ya = CSng(OriY + red * (Trem_Ya))
        Xb = CSng(OriX + red * (reposG + trem_xA + trem_Lx))
        ' Lx and Ly are half the opening's width and height in pixels. The bundles are centred on
        ' the opening's mid-axes with them.
        Lx = CSng(red * trem_Lx / 2)
        Ly = CSng(red * Trem_Ly / 2)

        ' Dec becomes the 3 px step between successive bars for each known Support. For any other
        ' Support it keeps the metre distance computed above.
        Select Case Support
            Case 1
                Dec = 3
                Dim_Ancrage = 4
            Case 2
                Dec = 3
                Dim_Ancrage = 4
            Case 3
                Dec = 3
                Dim_Ancrage = 4
        End Select

        'Affichage fleches de coupe
        For i_barre = 1 To HA_Ly_nbar
            ' Each Ly bar is a vertical stroke red × HA_Ly_Lacier1 long, centred on the opening's
            ' mid-height. There is one stroke i × Dec px left of the left edge and its twin the
            ' same distance right of the right edge. Three bars sit at 3, 6 and 9 px outside each
            ' edge.
            g.DrawLine(Pen8, CSng(Xa - i_barre * Dec), CSng(Ya + Ly - red * HA_Ly_Lacier1 / 2), CSng(Xa - i_barre * Dec), CSng(Ya + Ly + red * HA_Ly_Lacier1 / 2))
            g.DrawLine(Pen8, CSng(Xb + i_barre * Dec), CSng(Ya + Ly - red * HA_Ly_Lacier1 / 2), CSng(Xb + i_barre * Dec), CSng(Ya + Ly + red * HA_Ly_Lacier1 / 2))
        Next
        ' After the For loop, i_barre holds HA_Ly_nbar + 1. The leader lines below use it to reach
        ' just beyond the outermost bar; with 2 bars it is 3.
        texte = "R2." & (trav).ToString("#0") & "." & (i_tremie).ToString("#0")
        txtsize = g.MeasureString(texte, myFont)
        ' The leader runs Dec px below the top end of the bars. It crosses both bundles and
        ' extends past the label width on the right. Two short diagonal strokes mark the bundles,
        ' and the label sits on the leader at the right end.
        Dist = CSng(Ya + Ly - red * HA_Ly_Lacier1 / 2) + Dec
        g.DrawLine(mypen, CSng(Xa - i_barre * Dec), Dist, CSng(Xb + (i_barre + 1) * Dec + txtsize.Width), Dist)
        g.DrawLine(mypen, CSng(Xa - (i_barre + 1) * Dec), Dist + Dec, CSng(Xa + Dec), Dist - Dec)
        g.DrawLine(mypen, CSng(Xb - Dec), Dist + Dec, CSng(Xb + (i_barre + 1) * Dec), Dist - Dec)
        g.DrawString(texte, myFont, myBrush, CSng(Xb + (i_barre + 1) * Dec), CSng(Dist - txtsize.Height))

        'Ancrage des HA de rives 3 et 4 pour un chevetre-----------------------------------------------------------------

        'Coordonnees de bases
        Ly = CSng(red * (Trem_Ly))

        'Affichage fleches de coupe
        For i_barre = 1 To HA_Lx_nbar
            ' Lx bars are horizontal strokes centred on the opening's mid-width. They are drawn i
            ' × Dec px above the top edge and below the bottom edge, and Ly now holds the full
            ' opening height for that.
            g.DrawLine(Pen8, CSng(Xa + Lx - red * HA_Lx_Lacier1 / 2), CSng(Ya - i_barre * Dec), CSng(Xa + Lx + red * HA_Lx_Lacier1 / 2), CSng(Ya - i_barre * Dec))
            g.DrawLine(Pen8, CSng(Xa + Lx - red * HA_Lx_Lacier1 / 2), CSng(Ya + Ly + i_barre * Dec), CSng(Xa + Lx + red * HA_Lx_Lacier1 / 2), CSng(Ya + Ly + i_barre * Dec))
        Next
        ' i_barre is again one past the last bar, now HA_Lx_nbar + 1, and sizes this leader.
        texte = "R1." & (trav).ToString("#0") & "." & (i_tremie).ToString("#0")
        txtsize = g.MeasureString(texte, myFont)
        Dist = CSng(Ya + Ly / 2)
        ' Xa is moved to one step left of the bars' right end. From here on it no longer marks the
        ' opening corner. The vertical leader crosses both bundles, the horizontal one at
        ' mid-height carries the label, and the diagonals mark each bundle.
        Xa = CSng(Xa + Lx + red * HA_Lx_Lacier1 / 2) - Dec
        g.DrawLine(mypen, CSng(Xa - i_barre * Dec), Dist, Xa + i_barre * Dec + txtsize.Width, Dist)
        g.DrawLine(mypen, Xa, CSng(Ya - i_barre * Dec), Xa, CSng(Ya + Ly + (i_barre * Dec)))
        g.DrawLine(mypen, CSng(Xa - Dec), CSng(Ya + Dec), CSng(Xa + Dec), CSng(Ya - (i_barre * Dec)))
        g.DrawLine(mypen, CSng(Xa - Dec), CSng(Ya + Ly + (i_barre * Dec)), CSng(Xa + Dec), CSng(Ya + Ly - Dec))
        g.DrawString(texte, myFont, myBrush, CSng(Xa + (i_barre * Dec)), CSng(Dist - txtsize.Height))

    End Sub

    ''' <summary>
    ''' Draws the steel schedule for panel NumPredal of span numtrav. Rows are numbered in one
    ''' running sequence: main steel rows, then portefeuille mesh rows, then two rows for each
    ''' type-2 opening in the panel. The table borders are closed at the last row's bottom, and text
    ''' lines below give the rest lengths, the concrete volume and the masses.
    ''' </summary>
    Private Sub Affichage_Nomenclature_Acier_Dans_Predalle(ByVal g As Graphics, ByVal Support As Integer, ByVal largeur As Integer, ByVal Hauteur As Integer, _
                                                           ByVal numtrav As Integer, ByVal NumPredal As Integer)

        Dim Pen6 As Pen = New Pen(Color.Black, 1)
        Dim myBrush As SolidBrush = New SolidBrush(Color.Black)
        Dim myFont As Font
        Dim txt As String
        Dim X, Y As Single
        Dim position, largeur_tableau, Haut_first As Single
        Dim largeur_c1 As Single
        Dim largeur_c2 As Single
        Dim largeur_c3 As Single
        Dim largeur_c4 As Single
        Dim largeur_c5 As Single
        Dim ecart As Single
        Dim Txtsize As SizeF
        Dim nbr_acier As Integer
        Dim recherche_ref As Integer
        Dim i_portefeuille As Integer
        Dim Lac As Double
        Dim Lbarre As Double
        Dim rs As Double

        ' Column widths follow Support. largeur_c1 is not a column but the table's left x: largeur
        ' minus the four columns minus 20. For Support 1 with largeur 800 that is 800 − 20 − 270 −
        ' 100 − 40 − 20 = 350. Any other Support leaves every size at 0.
        Select Case Support
            Case 1
                'Taille des colonnes
                largeur_c2 = 20
                largeur_c3 = 270
                largeur_c4 = 100
                largeur_c5 = 40
                largeur_c1 = largeur - largeur_c2 - largeur_c3 - largeur_c4 - largeur_c5 - 20

                'Reste des dimensions
                position = 20
                Haut_first = 20
                ecart = 50

            Case 2
                'Taille des colonnes
                largeur_c2 = 20
                largeur_c3 = 255
                largeur_c4 = 75
                largeur_c5 = 35
                largeur_c1 = largeur - largeur_c2 - largeur_c3 - largeur_c4 - largeur_c5 - 20

                'Reste des dimensions
                position = 35
                Haut_first = 20
                ecart = 50

            Case 3
                'Taille des colonnes
                largeur_c2 = 4
                largeur_c3 = 53
                largeur_c4 = 18
                largeur_c5 = 8
                largeur_c1 = largeur - largeur_c2 - largeur_c3 - largeur_c4 - largeur_c5 - 20

                'Reste des dimensions
                position = 10
                Haut_first = 4
                ecart = 10
        End Select

        'Titre des dimensions
        txt = "NOMENCLATURE DES ACIERS"
        myFont = New Font("Times New Roman", 8, FontStyle.Regular)
        myFont = New Font("Times New Roman", 10, FontStyle.Bold)
        ' The bold title sits left-aligned at the table's left x, 2 px above its top line.
        Txtsize = g.MeasureString(txt, myFont)
        X = largeur_c1
        Y = CSng(position - Txtsize.Height - 2)
        g.DrawString(txt, myFont, myBrush, X, Y)
        ' Regular 10-point font used for headers, cells and the text below the table.
        myFont = New Font("Times New Roman", 10, FontStyle.Regular)

        'Ligne
        Dim Xfin As Single = CSng(largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 + largeur_c5)
        ' Top and bottom lines of the header band, which is Haut_first px tall.
        g.DrawLine(Pen6, largeur_c1, position, Xfin, position)
        g.DrawLine(Pen6, largeur_c1, CSng(position + Haut_first), Xfin, CSng(position + Haut_first))

        'Traits verticaux premiere ligne
        X = largeur_c1
        Y = CSng(position + Haut_first)
        ' These verticals cover the header band only. The full-height verticals are drawn at the
        ' end, once the last row's Y is known.
        g.DrawLine(Pen6, X, position, X, Y)
        X = CSng(largeur_c1 + largeur_c2)
        g.DrawLine(Pen6, X, position, X, Y)
        X = CSng(largeur_c1 + largeur_c2 + largeur_c3)
        g.DrawLine(Pen6, X, position, X, Y)
        X = CSng(largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4)
        g.DrawLine(Pen6, X, position, X, Y)
        X = CSng(largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 + largeur_c5)
        g.DrawLine(Pen6, X, position, X, Y)

        'Colonne - 1
        txt = "N°"
        Txtsize = g.MeasureString(txt, myFont)
        ' Each header is centred horizontally in its column and vertically in the band.
        X = CSng(largeur_c1 + largeur_c2 / 2 - Txtsize.Width / 2)
        Y = CSng(position + Haut_first / 2 - Txtsize.Height / 2)
        g.DrawString(txt, myFont, myBrush, X, Y)

        'Colonne - 2 - entetes
        txt = "Armatures"
        Txtsize = g.MeasureString(txt, myFont)
        X = CSng(largeur_c1 + largeur_c2 + largeur_c3 / 2 - Txtsize.Width / 2)
        Y = CSng(position + Haut_first / 2 - Txtsize.Height / 2)
        g.DrawString(txt, myFont, myBrush, X, Y)

        'Colonne - 3 - entetes
        txt = "Forme"
        Txtsize = g.MeasureString(txt, myFont)
        X = CSng(largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 / 2 - Txtsize.Width / 2)
        Y = CSng(position + Haut_first / 2 - Txtsize.Height / 2)
        g.DrawString(txt, myFont, myBrush, X, Y)

        'Colonne - 4 - entetes
        txt = "Nbre"
        Txtsize = g.MeasureString(txt, myFont)
        X = CSng(largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 + largeur_c5 / 2 - Txtsize.Width / 2)
        Y = CSng(position + Haut_first / 2 - Txtsize.Height / 2)
        g.DrawString(txt, myFont, myBrush, X, Y)


        ' PlanCont is indexed from 0, so numtrav is 1-based. All span data below is read through
        ' this With block.
        With PlanCont(numtrav - 1)
            'Nombre d'aciers
            Select Case .Type_Acier_Travée
                Case 1
                    nbr_acier = .TS_trav.Count
                Case 2
                    nbr_acier = .LitInf.Count
            End Select

            For recherche_ref = 1 To nbr_acier

                'Colonne - 1  -valeurs
                txt = (recherche_ref).ToString("#")
                ' Row k is centred at position + Haut_first + (k − 1) × ecart + ecart / 2. For
                ' Support 1 and k = 2 that is 20 + 20 + 50 + 25 = 115 px, and the text is raised
                ' by half its height.
                Y = CSng(position + Haut_first + (recherche_ref - 1) * ecart + ecart / 2)
                Txtsize = g.MeasureString(txt, myFont)
                X = CSng(largeur_c1 + largeur_c2 / 2 - Txtsize.Width / 2)
                Y = CSng(Y - Txtsize.Height / 2)
                g.DrawString(txt, myFont, myBrush, X, Y)

                'Colonne - 2 - Valeurs
                Select Case .Type_Acier_Travée
                    Case 1
                        ' Mesh rows show the mesh name looked up in aci.nomTS, the width for this
                        ' panel taken from LacierY(NumPredal − 1), and the length Lacier2, in cm
                        ' to one decimal. Bar rows show the diameter φHA × 1000 (metres to mm) and
                        ' the length in cm.
                        txt = " TS " & aci.nomTS(.TS_trav(recherche_ref - 1).indTS) & " - Largeur: " & (.TS_trav(recherche_ref - 1).LacierY(NumPredal - 1) * 100).ToString("#0.0") & " - Longueur: " & (.TS_trav(recherche_ref - 1).Lacier2 * 100).ToString("#0.0")

                    Case 2
                        txt = " HA " & (.LitInf(recherche_ref - 1).φHA * 1000).ToString("#") & " - Longueur: " & (.LitInf(recherche_ref - 1).Lacier1 * 100).ToString("#0.0")
                End Select
                Y = CSng(position + Haut_first + (recherche_ref - 1) * ecart + ecart / 2)
                Txtsize = g.MeasureString(txt, myFont)
                X = CSng(largeur_c1 + largeur_c2 + 2)
                Y = CSng(Y - Txtsize.Height / 2)
                g.DrawString(txt, myFont, myBrush, X, Y)

                'Colonne - 3 - Valeurs
                X = CSng(largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 / 2)
                Y = CSng(position + Haut_first + (recherche_ref - 1) * ecart + ecart / 2)
                Select Case .Type_Acier_Travée
                    Case 1
                        ' Lac is the length between the two anchorage parts. The sides passed to
                        ' Figure8 are L13acier − Prefa_ReposG and L23acier − Prefa_ReposD, so side
                        ' + side + Lac = Lacier2. With Lacier2 4.0, L13 and L23 0.3 and both rests
                        ' 0.05, the sides are 0.25 and Lac is 3.5. Type 2 draws no shape.
                        Lac = .TS_trav(recherche_ref - 1).Lacier2 - .TS_trav(recherche_ref - 1).L13acier + .Prefa_ReposG - .TS_trav(recherche_ref - 1).L23acier + .Prefa_ReposD
                        Figure8(g, Support, Pen6, myBrush, myFont, .TS_trav(recherche_ref - 1).Lacier2, X, Y, 1, 1, .TS_trav(recherche_ref - 1).L13acier - .Prefa_ReposG, _
                                .TS_trav(recherche_ref - 1).L23acier - .Prefa_ReposD, Lac)
                    Case 2
                End Select

                'Colonne - 4 - valeurs
                txt = If(.Type_Acier_Travée = 1, .TS_trav(recherche_ref - 1).nbrePanneaux, Math.Ceiling(.Prefa_Ly(NumPredal - 1) / .LitInf(recherche_ref - 1).Scourant)).ToString
                ' For mesh the count is nbrePanneaux. For bars it is the panel width over the
                ' spacing, rounded up: 1.20 / 0.15 gives 8.
                Txtsize = g.MeasureString(txt, myFont)
                X = CSng(largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 + largeur_c5 / 2 - Txtsize.Width / 2)
                g.DrawString(txt, myFont, myBrush, X, CSng(Y - Txtsize.Height / 2))

                'Ligne horizontale
                Y = CSng(position + Haut_first + recherche_ref * ecart)
                ' Bottom border of row k at position + Haut_first + k × ecart.
                g.DrawLine(Pen6, largeur_c1, Y, largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 + largeur_c5, Y)

            Next recherche_ref


            'Récapitulatif des treillis soudes portefeuilles
            recherche_ref -= 1
            ' The main loop leaves recherche_ref at nbr_acier + 1, and the decrement above brings
            ' it back to nbr_acier. Portefeuille row i then lands at row nbr_acier + i: with 2
            ' main rows, the first portefeuille row is row 3.
            For i_portefeuille = 1 To .TS_trav_Portefeuille.Count

                'Colonne - 1  -valeurs
                txt = (nbr_acier + i_portefeuille).ToString("#")
                Y = CSng(position + Haut_first + (recherche_ref + i_portefeuille - 1) * ecart + ecart / 2)
                Txtsize = g.MeasureString(txt, myFont)
                X = CSng(largeur_c1 + largeur_c2 / 2 - Txtsize.Width / 2)
                Y = CSng(Y - Txtsize.Height / 2)
                g.DrawString(txt, myFont, myBrush, X, Y)

                'Colonne - 2 - Valeurs
                Select Case .Type_Acier_Travée
                    Case 1
                        txt = " TS " & aci.nomTS(.TS_trav_Portefeuille(i_portefeuille - 1).indTS) & " - Largeur: " & (.TS_trav_Portefeuille(i_portefeuille - 1).LacierY(NumPredal - 1) * 100).ToString("#0.0") & " - Longueur: " & (.TS_trav_Portefeuille(i_portefeuille - 1).Lacier2 * 100).ToString("#0.0")
                    Case 2
                End Select
                Y = CSng(position + Haut_first + (recherche_ref + i_portefeuille - 1) * ecart + ecart / 2)
                Txtsize = g.MeasureString(txt, myFont)
                X = CSng(largeur_c1 + largeur_c2 + 2)
                Y = CSng(Y - Txtsize.Height / 2)
                g.DrawString(txt, myFont, myBrush, X, Y)

                'Colonne - 3 - Valeurs
                X = CSng(largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 / 2)
                Y = CSng(position + Haut_first + (recherche_ref + i_portefeuille - 1) * ecart + ecart / 2)
                Select Case .Type_Acier_Travée
                    Case 1
                        Lac = .TS_trav_Portefeuille(i_portefeuille - 1).Lacier2 - .TS_trav_Portefeuille(i_portefeuille - 1).L13acier + .Prefa_ReposG - .TS_trav_Portefeuille(i_portefeuille - 1).L23acier + .Prefa_ReposD
                        Figure8(g, Support, Pen6, myBrush, myFont, .TS_trav_Portefeuille(i_portefeuille - 1).Lacier2, X, Y, 1, 1, .TS_trav_Portefeuille(i_portefeuille - 1).L13acier - .Prefa_ReposG, _
                                .TS_trav_Portefeuille(i_portefeuille - 1).L23acier - .Prefa_ReposD, Lac)
                    Case 2
                End Select

                'Colonne - 4 - valeurs
                txt = .TS_trav_Portefeuille(i_portefeuille - 1).nbrePanneaux.ToString
                ' The portefeuille count column always shows nbrePanneaux, whatever the span's
                ' steel type.
                Txtsize = g.MeasureString(txt, myFont)
                X = CSng(largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 + largeur_c5 / 2 - Txtsize.Width / 2)
                g.DrawString(txt, myFont, myBrush, X, CSng(Y - Txtsize.Height / 2))

                'Ligne horizontale
                Y = CSng(position + Haut_first + (recherche_ref + i_portefeuille) * ecart)
                g.DrawLine(Pen6, largeur_c1, Y, largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 + largeur_c5, Y)
            Next

            'Fermeture des couleones
            recherche_ref = nbr_acier + .TS_trav_Portefeuille.Count

            'Affichage des tremies
            '--------------------------------------------------
            If ._Tremie.Count >= 1 Then

                'Determination de la distance de la fin des prédalles precedent NumPredal
                Dim distprec As Double = 0.0
                ' recherche_ref now equals the number of rows already drawn. distprec adds each
                ' earlier panel's width plus the joint Prefa_esp. With panels 1.2 wide, Prefa_esp
                ' 0.02 and NumPredal 3, it is 2 × 1.22 = 2.44 m.
                For j As Integer = 1 To NumPredal - 1
                    distprec = distprec + .Prefa_Ly(j - 1) + .Prefa_esp
                Next

                'Affiche des tremies
                For i_tremie As Integer = 1 To ._Tremie.Count
                    ' An opening belongs to this panel only if its _yA lies within the panel's
                    ' width, its start edge included. recherche_ref still holds the last used row,
                    ' and each row below increments it before drawing.
                    If ._Tremie(i_tremie - 1)._yA >= distprec And ._Tremie(i_tremie - 1)._yA < distprec + .Prefa_Ly(NumPredal - 1) And ._Tremie(i_tremie - 1)._type_chevetre = 2 Then

                        'Prépartion du portefeuille
                        recherche_ref += 1

                        'Colonne - 1  -valeurs
                        txt = (recherche_ref).ToString("#")
                        ' Each matching opening adds two rows: R1 for its Lx bars and R2 for its
                        ' Ly bars, numbered on from the previous rows.
                        Y = CSng(position + Haut_first + (recherche_ref - 1) * ecart + ecart / 2)
                        Txtsize = g.MeasureString(txt, myFont)
                        X = CSng(largeur_c1 + largeur_c2 / 2 - Txtsize.Width / 2)
                        Y = CSng(Y - Txtsize.Height / 2)
                        g.DrawString(txt, myFont, myBrush, X, Y)

                        'colonne 2 - Barres principales
                        Y = CSng(position + Haut_first + (recherche_ref - 1) * ecart + ecart / 2)
                        ' Label format: "R1.span.opening: count HA diameter(mm) x length". Here
                        ' the length is printed in metres to two decimals, unlike the cm used
                        ' elsewhere in the table.
                        txt = "R1." & numtrav.ToString & "." & (i_tremie).ToString("#") & ": " & _
                               ._Tremie(i_tremie - 1)._HA_Lx.nbar.ToString("#") & "HA " & _
                               (._Tremie(i_tremie - 1)._HA_Lx.φHA * 1000).ToString("#") & " x " & _
                               ._Tremie(i_tremie - 1)._HA_Lx.Lacier1.ToString("#0.00")
                        Txtsize = g.MeasureString(txt, myFont)
                        X = CSng(largeur_c1 + largeur_c2 + 2)
                        Y = CSng(Y - Txtsize.Height / 2)
                        g.DrawString(txt, myFont, myBrush, X, Y)

                        'colonne 3 - Cadres
                        X = CSng(largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 / 2)
                        Y = CSng(position + Haut_first + (recherche_ref - 1) * ecart + ecart / 2)
                        ' The shape is split into equal side parts rs = (Lacier1 − _Lx) / 2 around
                        ' the opening width _Lx, so the parts add up to Lacier1. Lacier1 1.5 with
                        ' _Lx 0.9 gives rs = 0.3.
                        Lbarre = ._Tremie(i_tremie - 1)._HA_Lx.Lacier1
                        rs = (._Tremie(i_tremie - 1)._HA_Lx.Lacier1 - ._Tremie(i_tremie - 1)._Lx) / 2
                        Figure8(g, Support, Pen6, myBrush, myFont, Lbarre, X, Y, 1, 1, rs, rs, ._Tremie(i_tremie - 1)._Lx)


                        'colonne 4 - Nombre de panneaux
                        txt = "2"
                        ' The count is fixed at 2: one bundle on each of the two opposite sides of
                        ' the opening, as drawn by Dessin_Tremie_Predalle.
                        Txtsize = g.MeasureString(txt, myFont)
                        X = CSng(largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 + largeur_c5 / 2 - Txtsize.Width / 2)
                        g.DrawString(txt, myFont, myBrush, X, CSng(Y - Txtsize.Height / 2))

                        'Ligne horizontale
                        Y = CSng(position + Haut_first + recherche_ref * ecart)
                        ' Closes the R1 row before the counter moves on to the R2 row of the same
                        ' opening.
                        g.DrawLine(Pen6, largeur_c1, Y, largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 + largeur_c5, Y)

                        'Prépartion du portefeuille
                        recherche_ref += 1

                        'Colonne - 1  -valeurs
                        txt = (recherche_ref).ToString("#")
                        Y = CSng(position + Haut_first + (recherche_ref - 1) * ecart + ecart / 2)
                        Txtsize = g.MeasureString(txt, myFont)
                        X = CSng(largeur_c1 + largeur_c2 / 2 - Txtsize.Width / 2)
                        Y = CSng(Y - Txtsize.Height / 2)
                        g.DrawString(txt, myFont, myBrush, X, Y)

                        'colonne 2 - Barres principales
                        txt = "R2." & numtrav.ToString & "." & (i_tremie).ToString("#") & ": " & _
                               ._Tremie(i_tremie - 1)._HA_Ly.nbar.ToString("#") & "HA " & _
                               (._Tremie(i_tremie - 1)._HA_Ly.φHA * 1000).ToString("#") & " x " & _
                               ._Tremie(i_tremie - 1)._HA_Ly.Lacier1.ToString("#0.00")
                        Y = CSng(position + Haut_first + (recherche_ref - 1) * ecart + ecart / 2)
                        Txtsize = g.MeasureString(txt, myFont)
                        X = CSng(largeur_c1 + largeur_c2 + 2)
                        Y = CSng(Y - Txtsize.Height / 2)
                        g.DrawString(txt, myFont, myBrush, X, Y)

                        'colonne 3 - Cadres
                        X = CSng(largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 / 2)
                        Y = CSng(position + Haut_first + (recherche_ref - 1) * ecart + ecart / 2)
                        ' Same split for the Ly bars: equal sides rs around the opening height
                        ' _Ly.
                        Lbarre = ._Tremie(i_tremie - 1)._HA_Ly.Lacier1
                        rs = (._Tremie(i_tremie - 1)._HA_Ly.Lacier1 - ._Tremie(i_tremie - 1)._Ly) / 2
                        Figure8(g, Support, Pen6, myBrush, myFont, Lbarre, X, Y, 1, 1, rs, rs, ._Tremie(i_tremie - 1)._Ly)

                        'colonne 4 - Nombre de panneaux
                        txt = "2"
                        Txtsize = g.MeasureString(txt, myFont)
                        Y = CSng(position + Haut_first + (recherche_ref - 1) * ecart + ecart / 2)
                        X = CSng(largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 + largeur_c5 / 2 - Txtsize.Width / 2)
                        g.DrawString(txt, myFont, myBrush, X, CSng(Y - Txtsize.Height / 2))

                        'Ligne horizontale
                        Y = CSng(position + Haut_first + recherche_ref * ecart)
                        g.DrawLine(Pen6, largeur_c1, Y, largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 + largeur_c5, Y)

                    End If
                Next i_tremie

            End If

            'Fermeture des lignes verticales
            X = largeur_c1
            ' Y still holds the bottom border of the last row drawn, so these verticals span the
            ' header and every row.
            g.DrawLine(Pen6, X, position, X, Y)
            X = CSng(largeur_c1 + largeur_c2)
            g.DrawLine(Pen6, X, position, X, Y)
            X = CSng(largeur_c1 + largeur_c2 + largeur_c3)
            g.DrawLine(Pen6, X, position, X, Y)
            X = CSng(largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4)
            g.DrawLine(Pen6, X, position, X, Y)
            X = CSng(largeur_c1 + largeur_c2 + largeur_c3 + largeur_c4 + largeur_c5)
            g.DrawLine(Pen6, X, position, X, Y)

            'Affichage des deux dimensions de repos des prédalles suivant Lprefa
            X = largeur_c1
            ' The gap below the table depends on Support (20, 10 or 5 px). Any other value adds no
            ' gap.
            Select Case Support
                Case 1
                    Y += 20
                Case 2
                    Y += 10
                Case 3
                    Y += 5
            End Select
            Txt = "Repos prédalle sur appui gauche: " & (.Prefa_ReposG * 100).ToString("#0.0") & " cm."
            Txtsize = g.MeasureString(Txt, myFont)
            g.DrawString(Txt, myFont, myBrush, X, Y)
            ' Text lines stack by advancing Y by their measured height. A double step leaves a
            ' blank line between groups.
            Y += 1 * Txtsize.Height
            Txt = "Repos prédalle sur appui droit: " & (.Prefa_ReposD * 100).ToString("#0.0") & " cm."
            Txtsize = g.MeasureString(Txt, myFont)
            g.DrawString(Txt, myFont, myBrush, X, Y)
            Y += 2 * Txtsize.Height

            'Affichage des quantitatifs avec aciers minimum
            Txt = "Quantitatifs: "
            Txtsize = g.MeasureString(Txt, myFont)
            g.DrawString(Txt, myFont, myBrush, X, Y)
            Y += 2 * Txtsize.Height

            ' Concrete volume of this panel in m³ is thickness × length × width: 0.05 × 4.0 × 1.2
            ' = 0.240.
            Dim MtBet As Double = (.Prefa_h * .Prefa_Lx(NumPredal - 1) * .Prefa_Ly(NumPredal - 1))
            Txt = " - Béton prédalle: " & MtBet.ToString("#0.000") & " m3."
            Txtsize = g.MeasureString(Txt, myFont)
            g.DrawString(Txt, myFont, myBrush, X, Y)
            Y += 1 * Txtsize.Height

            'Affichage des aciers complementaires principaux
            Dim acier_tot As Double
            ' For mesh, the mass is aci.Poids_TS × panel width × Lacier2 for the first entry, plus
            ' the second entry only when there are exactly two; TS_trav must hold at least one
            ' entry. For bars, each layer adds count × length × πφ²/4 × 7850 kg/m³. Eight bars φ
            ' 0.010 of 4.0 m weigh about 19.7 kg.
            Select Case .Type_Acier_Travée
                Case 1
                    acier_tot = aci.Poids_TS(.TS_trav(0).indTS) * .Prefa_Ly(NumPredal - 1) * .TS_trav(0).Lacier2
                    If .TS_trav.Count = 2 Then acier_tot += aci.Poids_TS(.TS_trav(1).indTS) * .Prefa_Ly(NumPredal - 1) * .TS_trav(1).Lacier2
                Case 2
                    acier_tot = .LitInf.Sum(Function(l) Math.Ceiling(.Prefa_Ly(NumPredal - 1) / l.Scourant) * l.Lacier1 * Math.PI * l.φHA ^ 2 / 4 * 7850)
            End Select

            ' The "#,##0.0" format groups thousands with the current culture's separator.
            Txt = " - Acier: " & acier_tot.ToString("#,##0.0") & " kg."
            Txtsize = g.MeasureString(Txt, myFont)
            g.DrawString(Txt, myFont, myBrush, X, Y)
            Y += 1 * Txtsize.Height

            ' Panel mass is the concrete volume × 2100 kg/m³ plus the steel. The example values
            ' give 0.240 × 2100 + 19.7 = 523.7 kg.
            Txt = " - Predalle: " & (MtBet * 2100 + acier_tot).ToString("#,##0.0") & " kg (Masse unitaire d'une prédalle)"
            Txtsize = g.MeasureString(Txt, myFont)
            g.DrawString(Txt, myFont, myBrush, X, Y)

        End With
    End Sub

End Module
