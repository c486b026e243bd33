' Draws the plan of one precast slab panel (prédalle) of a span onto a Graphics surface, scaled to
' fit the given drawing area. Geometry and reinforcement data are read from General.PlanCont for
' the span. It draws the panel outline, its dimensions and the mesh overhangs past each bearing.
' It then draws each mesh as a thick line with a numbered circle, and each opening that starts in
' this panel through Dessin_Tremie_Predalle. Affichage_Nomenclature_Acier_Dans_Predalle then adds
' the bar list. Pens, brushes and fonts are created locally, swapped per layout and disposed at
' the end.
Imports System.Math
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports System.Drawing.Imaging

Partial Module Affichage_Coffrage_Ferraillage

    ''' <summary>
    ''' NumTrav and NumPredal are 1-based. Support picks one of three layouts (1, 2 or 3), which set
    ''' the scale, margins, tick sizes and pen width. Most drawing coordinates are built in L1/L2
    ''' (x) and H1/H2 (y), which are reused from one block to the next, so each block sets the ones
    ''' it needs.
    ''' </summary>
    Sub Predalle(ByVal g As Graphics, ByVal Support As Integer, ByVal largeur As Integer, ByVal Hauteur As Integer, ByVal NumTrav As Integer, ByVal NumPredal As Integer, ByVal Titre As String)

        Dim i As Integer
        Dim j As Integer
        Dim nd As Integer

        Dim L_repose As Integer
        Dim H_repose As Integer
        Dim ecart_axe_Trav As Integer

        Dim ecart_rep_G As Integer
        Dim ecart_rep_D As Integer
        Dim ecart_D As Single
        Dim ecart_G As Single


        Dim nomTS As String
        Dim Lx_evide As Single
        Dim Ly_evide As Single
        Dim Lacier_TS As Single
        Dim Ly_conserv As Double
        Dim Total_trav As Double

        Dim Total_rep As Single


        '------------------------------------------------------
        Dim Lx_min_treillis As Single
        Dim Lx_min_HAx_evide_Lacier As Single

        Dim M1 As Single
        Dim M2 As Single
        Dim M3 As Single
        Dim M4 As Single
        Dim M5 As Single
        '------------------------------------------------------

        Dim Lx As Single
        Dim Ly As Single
        Dim d1 As Single

        Dim L1, L2, H1, H2 As Single

        Const CodeMsg As String = "Voir NOTICE MODULE PLANCHER selon Suppports"


        Dim pn1 As New Pen(Color.Black, 1)
        Dim pn3 As New Pen(Color.Black, 3)
        Dim pn2 As New Pen(Color.Black, 2)
        Dim police As New Font("Times New Roman", 9, FontStyle.Regular)

        Dim rouge As New SolidBrush(Color.Black)
        Dim Msg As String = String.Empty

        Dim Lx_Total As Double
        ' Full drawn length of the span: left bearing overhang plus clear span plus right bearing
        ' overhang. Layouts 1 and 2 fit the horizontal scale to this length.
        Total_trav = General.PlanCont(NumTrav - 1).LappG + General.PlanCont(NumTrav - 1).Lx + General.PlanCont(NumTrav - 1).LappD

        ' Widest panel of the span, used so the vertical scale fits every panel, not only the one
        ' drawn. With no panels it stays 0 and the height cap below never applies.
        Dim Ly_max As Double = 0
        For i = 1 To General.PlanCont(NumTrav - 1).Prefa_nb
            If Ly_max < General.PlanCont(NumTrav - 1).Prefa_Ly(i - 1) Then
                Ly_max = General.PlanCont(NumTrav - 1).Prefa_Ly(i - 1)
            End If
        Next i

        Dim ech, och, och1 As Double

        Dim LargeurAffichageMsg, HauteurAffichageMsg As Single

        Dim Msg2 As String
        Dim sz As SizeF

        Select Case Support
            Case 1

                ' Pixels per length unit, so the span fills 40% of the width. Example: largeur
                ' 1000 and Total_trav 5 give ech = 80.
                ech = (largeur * 0.4) / Total_trav

                ' Caps the scale so the widest panel uses at most 80% of the height. Example:
                ' Ly_max 2.4 and Hauteur 200 give 2.4 × 80 = 192 > 160, so ech becomes 160 / 2.4 ≈
                ' 66.7.
                If Ly_max * ech > 0.8 * Hauteur Then ech = 0.8 * Hauteur / Ly_max

                ' Left x origin of the panel. Example: 0.5 × 1000 − 80 × 5 = 100.
                LargeurAffichageMsg = 0.5 * largeur - ech * Total_trav
                ' Lx_Total is only a temporary here: the height left over after the widest panel,
                ' halved to centre the drawing vertically.
                Lx_Total = Hauteur - ech * Ly_max
                HauteurAffichageMsg = Lx_Total / 2

                ecart_axe_Trav = 20
                ecart_rep_D = 300
                ecart_rep_G = 20

            Case 2
                LargeurAffichageMsg = 15
                HauteurAffichageMsg = 15

                ' Same fitting as layout 1 but with 60% of the width and an origin at 62% of it.
                ' Example: largeur 1000 and Total_trav 5 give ech 120 and origin 620 − 600 = 20.
                ech = (largeur * 0.6) / Total_trav
                If Ly_max * ech > 0.8 * Hauteur Then ech = 0.8 * Hauteur / Ly_max

                LargeurAffichageMsg = 0.62 * largeur - ech * Total_trav
                Lx_Total = Hauteur - ech * Ly_max
                HauteurAffichageMsg = Lx_Total / 2


                ecart_axe_Trav = 20
                ecart_rep_D = 300
                ecart_rep_G = 20

                ' The old pen and brush are disposed before being replaced so their GDI handles
                ' are released.
                pn1.Dispose()
                pn1 = New Pen(Color.Black, 1)
                rouge.Dispose()
                rouge = New SolidBrush(Color.Black)


            Case 3

                ecart_axe_Trav = 30
                ecart_rep_D = 30
                ' Layout 3 places the origin at a fixed inset from the right edge, 30 + 30 from
                ' largeur, and 5 from the top. Its scale is not set in this block.
                LargeurAffichageMsg = largeur - ecart_axe_Trav - ecart_rep_D
                HauteurAffichageMsg = 5

                ecart_rep_G = 8


                pn1.Dispose()
                ' A 0.1-wide pen gives hairlines in this layout.
                pn1 = New Pen(Color.Black, 0.1)
                rouge.Dispose()
                rouge = New SolidBrush(Color.Black)

        End Select

        ' Titre
        nd = 0
        ' The title uses a 16 pt bold font. The 9 pt font is disposed first and recreated after
        ' the title.
        police.Dispose()
        police = New Font("Times New Roman", 16, FontStyle.Bold)
        sz = g.MeasureString(Msg, police)
        L1 = LargeurAffichageMsg
        Select Case Support
            Case 1
                ' In layouts 1 and 2 the title sits 200 above the panel's top edge when there is
                ' room for that, otherwise 30 above it. In both cases it is also raised by the
                ' measured text height.
                If HauteurAffichageMsg > 200 Then
                    H1 = HauteurAffichageMsg - 200 - sz.Height
                Else
                    H1 = HauteurAffichageMsg - sz.Height - 30
                End If
            Case 2
                If HauteurAffichageMsg > 200 Then
                    H1 = HauteurAffichageMsg - 200 - sz.Height
                Else
                    H1 = HauteurAffichageMsg - sz.Height - 30
                End If
            Case 3
                H1 = 30
        End Select
        g.DrawString(Titre, police, rouge, L1, H1)
        police.Dispose()
        police = New Font("Times New Roman", 9, FontStyle.Regular)

        ' The leading-dot members below all refer to the span NumTrav − 1 unless an inner With
        ' changes the target.
        With General.PlanCont(NumTrav - 1)

            Dim nb_pre As Integer = .Prefa_nb
            ' recherche de l'indice de la prédalle à afficher
            For i = 1 To nb_pre
                ' Turns the 1-based NumPredal into a 0-based index in i and leaves the loop.
                ' Example: NumPredal 3 with 5 panels gives i = 2.
                If NumPredal = i Then
                    i = i - 1
                    Exit For
                End If
            Next i
            ' Erreur
            If i = .Prefa_nb + 1 Then
                MessageBox.Show("Erreur lors du calcul de l'indice de la prédalle" & System.Environment.NewLine _
                                & "Affichage avec les caractéristiques de la prédalle n°1", "Affichage géométrie prédalles", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                i = 0
            End If

            ' Longueur
            L1 = LargeurAffichageMsg
            ' Panel outline as a rectangle: the x extent is Prefa_Lx scaled and the y extent is
            ' Prefa_Ly scaled. H2 keeps the bottom edge until the Ly dimension further down.
            L2 = LargeurAffichageMsg + (ech * .Prefa_Lx(i))
            ' Hauteur
            H1 = HauteurAffichageMsg
            H2 = HauteurAffichageMsg + (ech * .Prefa_Ly(i))
            g.DrawLine(pn1, L1, H1, L2, H1)
            g.DrawLine(pn1, L1, H2, L2, H2)
            g.DrawLine(pn1, L1, H1, L1, H2)
            g.DrawLine(pn1, L2, H1, L2, H2)

            ' ecart_G is the distance from the edge to the dimension line and ecart_D is the tick
            ' half-length and line overrun. Both are reset for later blocks.
            Select Case Support
                Case 1
                    ecart_D = 10
                    ecart_G = 20
                Case 2
                    ecart_D = 10
                    ecart_G = 20

                Case 3
                    ecart_D = 5
                    ecart_G = 10

            End Select

            ' Width dimension drawn ecart_G above the top edge. It overruns both ends by ecart_D
            ' and has a vertical tick at each panel end.
            g.DrawLine(pn1, L1 - ecart_D, H1 - ecart_G, L2 + ecart_D, H1 - ecart_G)
            g.DrawLine(pn1, L1, H1 - ecart_G - ecart_D, L1, H1 - ecart_G + ecart_D)
            g.DrawLine(pn1, L2, H1 - ecart_G - ecart_D, L2, H1 - ecart_G + ecart_D)
            ' Lengths are shown × 100 with one decimal. Example: 2.345 → "234.5".
            Msg2 = (.Prefa_Lx(i) * 100).ToString("#0.0")
            sz = g.MeasureString(Msg2, police)
            g.DrawString(Msg2, police, rouge, (L1 + L2) / 2 - sz.Width / 2, H1 - ecart_G - ecart_D - sz.Height)

            ' Left overhang of the first layer past the left bearing: its L13acier minus
            ' Prefa_ReposG. The source is TS_trav(0) for type 1 and LitInf(0) for type 2. Example:
            ' 0.30 − 0.05 = 0.25, drawn as "25.0".
            Select Case .Type_Acier_Travée

                Case 1

                    L2 = ech * (.TS_trav(0).L13acier - .Prefa_ReposG)
                    Msg = ((.TS_trav(0).L13acier - .Prefa_ReposG) * 100).ToString("#0.0")


                Case 2

                    L2 = ech * (.LitInf(0).L13acier - .Prefa_ReposG)
                    Msg = ((.LitInf(0).L13acier - .Prefa_ReposG) * 100).ToString("#0.0")


            End Select

            ' The overhang dimensions go on a row 2 × ecart_G above the panel's top edge, clear of
            ' the width dimension.
            H1 = H1 - 2 * ecart_G

            ' The dimension lies to the left of the panel edge, from L1 − L2 to L1. Its text is
            ' placed just inside the panel.
            g.DrawLine(pn1, L1 - L2 - ecart_D, H1, L1 + ecart_D, H1)
            g.DrawLine(pn1, L1 - L2, H1 - ecart_D, L1 - L2, H1 + ecart_D)
            g.DrawLine(pn1, L1, H1 - ecart_D, L1, H1 + ecart_D)

            sz = g.MeasureString(Msg, police)
            g.DrawString(Msg, police, rouge, L1 + sz.Width, H1 - sz.Height / 2)

            '----------------------------------------------------------------------------------------

            L1 = LargeurAffichageMsg + (ech * .Prefa_Lx(i))
            Select Case .Type_Acier_Travée
                Case 1    ' 1 seul lit d'acier en travée

                    ' With a Portefeuille mesh, the right overhang is taken from that mesh rather
                    ' than from the first layer. Either way it is L23acier minus Prefa_ReposD.
                    If .TS_trav_Portefeuille.Count = 0 Then
                        L2 = ech * (.TS_trav(0).L23acier - .Prefa_ReposD)
                        Msg = ((.TS_trav(0).L23acier - .Prefa_ReposD) * 100).ToString("#0.0")
                    Else
                        L2 = ech * (.TS_trav_Portefeuille(0).L23acier - .Prefa_ReposD)
                        Msg = ((.TS_trav_Portefeuille(0).L23acier - .Prefa_ReposD) * 100).ToString("#0.0")
                    End If

                Case 2    'Lit d'acier supérieur à l'inférieur

                    If .TS_trav_Portefeuille.Count = 0 Then
                        L2 = ech * (.LitInf(0).L23acier - .Prefa_ReposD)
                        Msg = ((.LitInf(0).L23acier - .Prefa_ReposD) * 100).ToString("#0.0")
                    Else
                        L2 = ech * (.TS_trav_Portefeuille(0).L23acier - .Prefa_ReposD)
                        Msg = ((.TS_trav_Portefeuille(0).L23acier - .Prefa_ReposD) * 100).ToString("#0.0")
                    End If

            End Select

            ' Mirrors the left overhang: the line runs right of the panel edge and the text is put
            ' 2 text widths inside the edge.
            g.DrawLine(pn1, L1 - ecart_D, H1, L1 + L2 + ecart_D, H1)
            g.DrawLine(pn1, L1, H1 - ecart_D, L1, H1 + ecart_D)
            g.DrawLine(pn1, L1 + L2, H1 - ecart_D, L1 + L2, H1 + ecart_D)

            sz = g.MeasureString(Msg, police)
            g.DrawString(Msg, police, rouge, L1 - 2 * sz.Width, H1 - sz.Height / 2)


            '-------------------------------------------------------------------------------
            'Treillis soudés  2 lits d'acier 
            ' Lit d'acier pour le TS de répartition
            Select Case .Type_Acier_Travée
                Case 1
                    ' 2 lits d'acier :  TS sup puis inf
                    If .TS_trav.Count = 2 Then
                        ' Inside this inner With the leading dot means the second mesh, so the
                        ' span's fields are reached through General.PlanCont(NumTrav − 1).
                        With .TS_trav(1)
                            ' largeur fabriquée différente de la longueur jusqu'au bord des poutres
                            If .L13acier > 0.001 Then
                                L1 = LargeurAffichageMsg
                                L2 = ech * (.L13acier - General.PlanCont(NumTrav - 1).Prefa_ReposG)
                                ' The second layer's overhang dimensions sit another 3 × ecart_G
                                ' above the first layer's row.
                                H1 = H1 - (3 * ecart_G)
                                g.DrawLine(pn1, L1 - L2 - ecart_D, H1, L1 + ecart_D, H1)
                                g.DrawLine(pn1, L1 - L2, H1 - ecart_D, L1 - L2, H1 + ecart_D)
                                g.DrawLine(pn1, L1, H1 - ecart_D, L1, H1 + ecart_D)
                                Msg = ((.L13acier - General.PlanCont(NumTrav - 1).Prefa_ReposG) * 100).ToString("#0.0")
                                sz = g.MeasureString(Msg, police)
                                g.DrawString(Msg, police, rouge, L1 + sz.Width, H1 - sz.Height / 2)
                            End If

                            If .L23acier > 0.001 Then
                                L1 = LargeurAffichageMsg + ech * General.PlanCont(NumTrav - 1).Prefa_Lx(i)
                                L2 = ech * (.L23acier - General.PlanCont(NumTrav - 1).Prefa_ReposD)
                                g.DrawLine(pn1, L1 - ecart_D, H1, L1 + L2 + ecart_D, H1)
                                g.DrawLine(pn1, L1, H1 - ecart_D, L1, H1 + ecart_D)
                                g.DrawLine(pn1, L1 + L2, H1 - ecart_D, L1 + L2, H1 + ecart_D)
                                Msg = ((.L23acier - General.PlanCont(NumTrav - 1).Prefa_ReposD) * 100).ToString("#0.0")
                                sz = g.MeasureString(Msg, police)
                                g.DrawString(Msg, police, rouge, L1 - 2 * sz.Width, H1 - sz.Height / 2)
                            End If
                        End With
                    End If
                Case 2
                    ' Same second-layer overhang dimensions for type 2, taken from LitInf(1).
                    If .LitInf.Count = 2 Then

                        If .LitInf(1).L13acier > 0.001 Then
                            L1 = LargeurAffichageMsg
                            L2 = ech * (.LitInf(1).L13acier - .Prefa_ReposG)
                            H1 = H1 - (3 * ecart_G)
                            g.DrawLine(pn1, L1 - L2 - ecart_D, H1, L1 + ecart_D, H1)
                            g.DrawLine(pn1, L1 - L2, H1 - ecart_D, L1 - L2, H1 + ecart_D)
                            g.DrawLine(pn1, L1, H1 - ecart_D, L1, H1 + ecart_D)
                            Msg = ((.LitInf(1).L13acier - .Prefa_ReposG) * 100).ToString("#0.0")
                            sz = g.MeasureString(Msg, police)
                            g.DrawString(Msg, police, rouge, L1 + sz.Width, H1 - sz.Height / 2)
                        End If

                        If .LitInf(1).L23acier > 0.001 Then
                            L1 = LargeurAffichageMsg + ech * .Prefa_Lx(i)
                            L2 = ech * (.LitInf(1).L23acier - .Prefa_ReposD)
                            g.DrawLine(pn1, L1 - ecart_D, H1, L1 + L2 + ecart_D, H1)
                            g.DrawLine(pn1, L1, H1 - ecart_D, L1, H1 + ecart_D)
                            g.DrawLine(pn1, L1 + L2, H1 - ecart_D, L1 + L2, H1 + ecart_D)
                            Msg = ((.LitInf(1).L23acier - .Prefa_ReposD) * 100).ToString("#0.0")
                            sz = g.MeasureString(Msg, police)
                            g.DrawString(Msg, police, rouge, L1 - 2 * sz.Width, H1 - sz.Height / 2)
                        End If
                    End If
            End Select


            '-------------------------------------------------------------------------------
            'Ly
            L2 = LargeurAffichageMsg + ech * .Prefa_Lx(i)
            H1 = HauteurAffichageMsg
            g.DrawLine(pn1, L2 + ecart_G, H1, L2 + ecart_G + (2 * ecart_D), H1)
            g.DrawLine(pn1, L2 + ecart_G, H2, L2 + ecart_G + (2 * ecart_D), H2)
            g.DrawLine(pn1, L2 + ecart_G + ecart_D, H1 - ecart_G, L2 + ecart_G + ecart_D, H2 + ecart_G)
            Msg = (.Prefa_Ly(i) * 100).ToString("#0.0")
            sz = g.MeasureString(Msg, police)
            g.DrawString(Msg, police, rouge, L2 + ecart_G + ecart_D + sz.Width / 2, (H1 + H2) / 2 - sz.Height / 2)


            ' Repsoe sur les 4 cotés
            Select Case Support
                Case 1
                    ecart_D = 50
                    ecart_G = 20
                Case 2
                    ecart_D = 50
                    ecart_G = 20
                Case 3
                    ecart_D = 5
                    ecart_G = 3
            End Select

            L1 = LargeurAffichageMsg + ech * .Prefa_Lx(i) - ecart_D
            H1 = HauteurAffichageMsg + ech * .Prefa_Ly(i) - ecart_D
            g.DrawLine(pn2, L1, H1 + ecart_G / 2, L1 + ecart_G, H1 + ecart_G / 2)
            g.DrawLine(pn2, L1 + ecart_G / 2, H1, L1 + ecart_G / 2, H1 + ecart_G)


            Select Case .Type_Acier_Travée
                ' Mesh 1 is drawn as a thick line at mid-height. It starts L13acier − ReposG left
                ' of the panel edge, matching the left overhang dimension above.
                Case 1

                    ' recherche de la longueur de couverture de la prédalle pour l'affichage des cotations
                    L1 = LargeurAffichageMsg + ech * (.Prefa_ReposG - .TS_trav(0).L13acier)
                    H1 = HauteurAffichageMsg + (ech * (.Prefa_Ly(i) / 2))
                    If .TS_trav_Portefeuille.Count >= 1 Then
                        ' With a Portefeuille mesh, mesh 1 stops at its X2acier, measured from the
                        ' left bearing. Otherwise it carries on past the panel's right edge (L2
                        ' from the width dimension) by the right overhang.
                        L2 = LargeurAffichageMsg + (ech * (.Prefa_ReposG + .TS_trav(0).X2acier))
                    Else
                        L2 = L2 + (ech * (-.Prefa_ReposD + .TS_trav(0).L23acier))
                    End If
                Case 2
                    L1 = LargeurAffichageMsg + ech * (.Prefa_ReposG - .LitInf(0).L13acier)
                    H1 = HauteurAffichageMsg + (ech * (.Prefa_Ly(i) / 2))
                    ' Type 2 always runs past the right edge by LitInf(0).L23acier − Prefa_ReposD,
                    ' with no Portefeuille check.
                    L2 = L2 + ech * (-.Prefa_ReposD + .LitInf(0).L23acier)
            End Select
            g.DrawLine(pn3, L1, H1, L2, H1)

            ' Axes de la travée
            L1 = LargeurAffichageMsg + (ech * (.Lx / 3))
            H1 = HauteurAffichageMsg
            H2 = HauteurAffichageMsg + (ech * .Prefa_Ly(i))

            g.DrawLine(pn1, L1, H1, L1, H2)

            ' n numéro du TS
            H1 = HauteurAffichageMsg + (ech * (.Prefa_Ly(i) / 2))
            Msg = "1"
            sz = g.MeasureString(Msg, police)
            sz = g.MeasureString(Msg, police)
            Dim d, r As Single
            ' The circle diameter is the larger of the label's width and height, so a single digit
            ' fits inside.
            If sz.Width > sz.Height Then r = sz.Width Else r = sz.Height
            ' The circle is filled white before its outline is drawn, which hides the thick mesh
            ' line under the label.
            g.FillEllipse(Brushes.White, L1 - r / 2, H1 - r / 2, r, r)
            g.DrawEllipse(pn1, L1 - r / 2, H1 - r / 2, r, r)
            g.DrawString(Msg, police, rouge, L1 - r / 4, H1 - r / 2)

            '------------------------------------------------

            nd = 1

            ' nd numbers the meshes: 1, then 2 if a second layer exists, then one more for a
            ' Portefeuille mesh.
            Select Case .Type_Acier_Travée
                Case 1 ' 2 lits d'acier en travée
                    If .TS_trav.Count = 2 Then
                        nd = 2

                        ' By default the second layer spans from the left bearing to the panel's
                        ' right edge.
                        L1 = LargeurAffichageMsg + ech * .Prefa_ReposG
                        L2 = LargeurAffichageMsg + ech * .Prefa_Lx(i)

                        ' With the imposed coverage, the line extends past an edge only when that
                        ' layer's overhang exceeds the bearing; otherwise the default end is kept.
                        If .Lit2CouvertureTravee Then
                            ' couverture imposée sur les 2 lits
                            If .TS_trav(1).L13acier > .Prefa_ReposG Then
                                L1 = LargeurAffichageMsg + (ech * (.Prefa_ReposG - .TS_trav(1).L13acier))
                            End If
                            If .TS_trav(1).L23acier > .Prefa_ReposD Then
                                L2 = LargeurAffichageMsg + (ech * (.Prefa_Lx(i) - .Prefa_ReposD + .TS_trav(1).L23acier))
                            End If
                        Else
                            ' couverture variable possible sur les 2 lits acier
                            If .TS_trav(1).L13acier > .Prefa_ReposG Then
                                ' With variable coverage, an overhang longer than the bearing
                                ' extends past the edge; a shorter one starts inside the panel at
                                ' ReposG + X1acier. Example: ReposG 0.05 and L13acier 0.30 start
                                ' 0.25 left of the edge.
                                L1 = LargeurAffichageMsg + (ech * (.Prefa_ReposG - .TS_trav(1).L13acier))
                            Else
                                L1 = LargeurAffichageMsg + (ech * (.Prefa_ReposG + .TS_trav(1).X1acier))
                            End If
                            If .TS_trav(1).L23acier > .Prefa_ReposD Then
                                L2 = LargeurAffichageMsg + (ech * (.Prefa_Lx(i) - .Prefa_ReposD + .TS_trav(1).L23acier))
                            Else
                                L2 = LargeurAffichageMsg + (ech * (.Prefa_ReposG + .TS_trav(1).X2acier))
                            End If

                        End If

                    End If

                Case 2    ' Lit d'acier supérieur à l'inférieur
                    If .LitInf.Count = 2 Then
                        nd = 2
                        L1 = LargeurAffichageMsg + ech * .Prefa_ReposG
                        L2 = LargeurAffichageMsg + ech * .Prefa_Lx(i)

                        If .Lit2CouvertureTravee Then
                            ' couverture imposée sur les 2 lits
                            If .LitInf(1).L13acier > .Prefa_ReposG Then
                                L1 = LargeurAffichageMsg + (ech * (.Prefa_ReposG - .LitInf(1).L13acier))
                            End If
                            If .LitInf(1).L23acier > .Prefa_ReposD Then
                                L2 = LargeurAffichageMsg + (ech * (.Prefa_Lx(i) - .Prefa_ReposD + .LitInf(1).L23acier))
                            End If
                        Else
                            ' couverture variable possible sur les 2 lits acier
                            If .LitInf(1).L13acier > .Prefa_ReposG Then
                                L1 = LargeurAffichageMsg + (ech * (.Prefa_ReposG - .LitInf(1).L13acier))
                            Else
                                L1 = LargeurAffichageMsg + (ech * (.Prefa_ReposG + .LitInf(1).X1acier))
                            End If
                            If .LitInf(1).L23acier > .Prefa_ReposD Then
                                L2 = LargeurAffichageMsg + (ech * (.Prefa_Lx(i) - .Prefa_ReposD + .LitInf(1).L23acier))
                            Else
                                L2 = LargeurAffichageMsg + (ech * (.Prefa_ReposG + .LitInf(1).X2acier))
                            End If
                        End If
                    End If
            End Select

            ' The second layer is drawn at three quarters of the panel height. Its marker is
            ' circle "2" on an axis at half the clear span.
            If nd = 2 Then
                H1 = HauteurAffichageMsg + (ech * (3 * .Prefa_Ly(i) / 4))
                g.DrawLine(pn3, L1, H1, L2, H1)
                L1 = LargeurAffichageMsg + (ech * (.Lx / 2))
                H1 = HauteurAffichageMsg
                H2 = HauteurAffichageMsg + (ech * .Prefa_Ly(i))

                g.DrawLine(pn1, L1, H1, L1, H2)
                H1 = HauteurAffichageMsg + (ech * (3 * .Prefa_Ly(i) / 4))
                ' H2 is reused here as the small vertical offset of the dimension below the
                ' second-layer line.
                Select Case Support
                    Case 1
                        H2 = 10
                    Case 2
                        H2 = 10

                    Case 3
                        H2 = 5
                End Select

                Msg = "2"
                sz = g.MeasureString(Msg, police)


                sz = g.MeasureString(Msg, police)
                If sz.Width > sz.Height Then r = sz.Width Else r = sz.Height
                g.FillEllipse(Brushes.White, L1 - r / 2, H1 - r / 2, r, r)
                g.DrawEllipse(pn1, L1 - r / 2, H1 - r / 2, r, r)
                g.DrawString(Msg, police, rouge, L1 - r / 4, H1 - r / 2)

                ' The dimension starts Prefa_ReposG left of the panel edge.
                L1 = LargeurAffichageMsg - (ech * .Prefa_ReposG)
                H1 = HauteurAffichageMsg + (ech * (2 * .Prefa_Ly(i) / 3))
                Msg = String.Empty
                ' Msg is emptied just before, so this dimension appears only when one of the cases
                ' below sets it.
                Select Case .Type_Acier_Travée
                    Case 1
                        ' A dimension to the inset start X1acier is shown only when the overhang
                        ' is under 0.02 and the inset is over 0.010.
                        If .TS_trav(1).L13acier < 0.02 And .TS_trav(1).X1acier > 0.010 Then
                            ' test si longueur réduite car longueur < 2cm
                            L2 = LargeurAffichageMsg + (ech * (.Prefa_ReposG + .TS_trav(1).X1acier))
                            ' "#" drops decimals. Example: X1acier 0.15 → "15".
                            Msg = (.TS_trav(1).X1acier * 100).ToString("#")
                        End If
                    Case 2
                        If .LitInf(1).L13acier < 0.02 And .LitInf(1).X1acier > 0.010 Then
                            ' test si longueur réduite car longueur < 2cm
                            L2 = LargeurAffichageMsg + (ech * (.Prefa_ReposG + .LitInf(1).X1acier))
                            Msg = (.LitInf(1).X1acier * 100).ToString("#")
                        End If
                End Select
                If Msg <> String.Empty Then
                    g.DrawLine(pn1, L1, H1 + H2, L2, H1 + H2)
                    g.DrawLine(pn1, L2, H1 + H2 + (H2 / 2), L2, H1 + H2 - (H2 / 2))
                    sz = g.MeasureString(Msg, police)
                    g.DrawString(Msg, police, rouge, (L1 + L2) / 2 - sz.Width / 2, H1 + H2 - sz.Height - 1)
                End If
            End If

            '---------------------------------

            'TS de répartition : Longueur

            If .TS_trav_Portefeuille.Count >= 1 Then

                ' The Portefeuille mesh block uses its own, smaller offsets per layout.
                Select Case Support
                    Case 1
                        ecart_D = 5
                        ecart_G = 10
                    Case 2
                        ecart_D = 3
                        ecart_G = 6

                    Case 3
                        ecart_D = 1
                        ecart_G = 3
                End Select
                ' Its line runs ecart_G below mid-height so it stays apart from the mesh 1 line.
                H1 = HauteurAffichageMsg + ech * (.Prefa_Ly(i) / 2) + ecart_G
                ' It starts at its X1acier, measured from the left bearing.
                L1 = LargeurAffichageMsg + ech * (.Prefa_ReposG + .TS_trav_Portefeuille(0).X1acier)
                ' Its end is Lx plus its right anchorage, measured from the left bearing.
                L2 = LargeurAffichageMsg + ech * (.Prefa_ReposG + .Lx + .TS_trav_Portefeuille(0).L23acier)

                g.DrawLine(pn3, L1, H1, L2, H1)
                ' The Portefeuille marker axis sits 3 × ecart_G left of the scaled clear-span end.
                L1 = LargeurAffichageMsg + ech * .Lx - 3 * ecart_G
                H1 = HauteurAffichageMsg
                H2 = HauteurAffichageMsg + (ech * .Prefa_Ly(i))
                g.DrawLine(pn1, L1, H1, L1, H2)

                H1 = HauteurAffichageMsg + ech * (.Prefa_Ly(i) / 2) + ecart_G

                ' The Portefeuille mesh takes the next number: 2 after a single layer, 3 after two
                ' layers.
                nd = nd + 1

                Msg = nd.ToString
                sz = g.MeasureString(Msg, police)
                If sz.Width > sz.Height Then r = sz.Width Else r = sz.Height
                g.FillEllipse(Brushes.White, L1 - r / 2, H1 - r / 2, r, r)
                g.DrawEllipse(pn1, L1 - r / 2, H1 - r / 2, r, r)
                g.DrawString(Msg, police, rouge, L1 - r / 4, H1 - r / 2)


                Select Case Support
                    Case 1
                        ecart_D = 5
                        ecart_G = 20
                    Case 2
                        ecart_D = 4
                        ecart_G = 6

                    Case 3
                        ecart_D = 2
                        ecart_G = 3
                End Select

                ' The lap dimension is drawn ecart_G above mid-height. It spans from the
                ' Portefeuille start (its X1acier) to the end of mesh 1 (TS_trav(0).X2acier).
                H1 = HauteurAffichageMsg + ech * (.Prefa_Ly(i) / 2) - ecart_G
                L1 = LargeurAffichageMsg + ech * (.Prefa_ReposG + .TS_trav_Portefeuille(0).X1acier)
                L2 = LargeurAffichageMsg + ech * (.Prefa_ReposG + .TS_trav(0).X2acier)


                g.DrawLine(pn1, L1, H1, L2, H1)
                g.DrawLine(pn1, L1, H1 + ecart_D, L1, H1 - ecart_D)
                g.DrawLine(pn1, L2, H1 + ecart_D, L2, H1 - ecart_D)

                ' The label comes from Code_Eurocode.Recouvrement_Long_TS for mesh 1's indTS, not
                ' from the drawn gap, so the two are computed separately.
                Msg = (Code_Eurocode.Recouvrement_Long_TS(.TS_trav(0).indTS, 1) * 100).ToString("#0")
                sz = g.MeasureString(Msg, police)
                g.DrawString(Msg, police, rouge, (L1 + L2) / 2 - sz.Width / 2, H1 - sz.Height - 1)

            End If

            '----------------------------------------------------------------------------
            If ._Tremie.Count >= 1 Then
                ' Ly_prec accumulates the y position where this panel starts: the widths of all
                ' earlier panels plus one Prefa_esp gap after each. Example: i = 2, Ly 2.4 each
                ' and esp 0.01 give 4.82.
                Dim Ly_prec As Double = 0

                For j = 1 To i
                    Ly_prec = Ly_prec + .Prefa_Ly(j - 1) + .Prefa_esp
                Next j

                ' Trèmie de la travée
                For j = 1 To ._Tremie.Count

                    ' Only openings whose start yA lies within this panel's width, its start edge
                    ' included, are drawn here. An opening starting in an earlier panel is not
                    ' drawn on this one.
                    If ._Tremie(j - 1)._yA >= Ly_prec And ._Tremie(j - 1)._yA < Ly_prec + .Prefa_Ly(i) Then

                        ' Ly_conserv first holds the width from the opening's start to the far
                        ' edge of the panel. Example: yA 5.0 gives 4.82 + 2.4 − 5.0 = 2.22.
                        Ly_conserv = Ly_prec + .Prefa_Ly(i) - ._Tremie(j - 1)._yA ' Ly_conserv = Ly de la prédalle - Longueur évidée
                        ' It then becomes the opening's start offset inside the panel, yA −
                        ' Ly_prec. Example: 2.4 − 2.22 = 0.18.
                        Ly_conserv = .Prefa_Ly(i) - Ly_conserv


                        ' The call passes the scale, origin, opening position and size, panel
                        ' size, left bearing, trimmer type, and the bar count and lengths in both
                        ' directions.
                        Dessin_Tremie_Predalle(g, Support, pn1, rouge, police, ech, LargeurAffichageMsg, HauteurAffichageMsg, _
                                               NumTrav, j, ._Tremie(j - 1)._xA, Ly_conserv, ._Tremie(j - 1)._Lx, ._Tremie(j - 1)._Ly, _
                                               .Prefa_Lx(i), .Prefa_Ly(i), .Prefa_ReposG, ._Tremie(j - 1)._type_chevetre, _
                                               ._Tremie(j - 1)._HA_Lx.nbar, ._Tremie(j - 1)._HA_Lx.L13acier, ._Tremie(j - 1)._HA_Lx.Lacier1, _
                                               ._Tremie(j - 1)._HA_Ly.nbar, ._Tremie(j - 1)._HA_Ly.L13acier, ._Tremie(j - 1)._HA_Ly.Lacier1)
                    End If
                Next
            End If

            ' i + 1 turns the 0-based index back into the panel number used by the bar list.
            Affichage_Nomenclature_Acier_Dans_Predalle(g, Support, largeur, Hauteur, NumTrav, i + 1)
        End With

        ' Only the locally created objects are disposed. Brushes.White is a shared system brush
        ' and is left alone.
        pn1.Dispose()
        pn2.Dispose()
        pn3.Dispose()
        police.Dispose()
        rouge.Dispose()

    End Sub

End Module
