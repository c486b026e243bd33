Partial Module Affichage_Coffrage_Ferraillage

#Region "Croquis des barres de la colonne Forme"
    ''' <summary>
    ''' Straight bar sketched at (X, Y), the centre of a "Forme" cell. L is written under the bar;
    ''' Forme 1 shows three parts La | Lc | Lb with the support faces crossing the bar, Forme 3 and 5
    ''' the same parts over an obstacle of width Lc (support, opening or plank joint), Forme 4 a part
    ''' La in the support (left when Lc = 1, right when Lc = 2) and Lb in the span. Lengths are in
    ''' metres and written in cm; a part of 0 is not written.
    ''' </summary>
    Private Sub Figure8(g As Graphics, Support As Integer, pen As Pen, brush As Brush, font As Font, L As Double, X As Single, Y As Single, Forme As Integer, n As Integer, La As Double, Lb As Double, Lc As Double)
        Dim a, d As Single
        Taille_Figure(Support, a, d)
        g.DrawLine(pen, X - a, Y, X + a, Y)
        Select Case Forme
            Case 1, 3, 5
                ' The end parts take a quarter of the sketch each, the middle part the other half.
                Cote_Figure(g, brush, font, La, X - 3 * a / 4, Y, 0.5, 1)
                Cote_Figure(g, brush, font, Lc, X, Y, 0.5, 1)
                Cote_Figure(g, brush, font, Lb, X + 3 * a / 4, Y, 0.5, 1)
                If Forme = 1 Then
                    If La > 0 Then g.DrawLine(pen, X - a / 2, Y - d / 4, X - a / 2, Y + d / 4)
                    If Lb > 0 Then g.DrawLine(pen, X + a / 2, Y - d / 4, X + a / 2, Y + d / 4)
                Else
                    g.DrawRectangle(pen, X - a / 2, Y, a, d / 2)
                End If
            Case 4
                Dim cote As Single = If(Lc = 2, 1, -1)
                g.DrawLine(pen, X + cote * a / 2, Y - d / 4, X + cote * a / 2, Y + d / 4)
                Cote_Figure(g, brush, font, La, X + cote * 3 * a / 4, Y, 0.5, 1)
                Cote_Figure(g, brush, font, Lb, X - cote * a / 4, Y, 0.5, 1)
        End Select
        Cote_Figure(g, brush, font, L, X, Y + d / 2, 0.5, 0)
    End Sub

    ''' <summary>Bottom bar bent up at its left end: straight part L, return leg L11.</summary>
    Private Sub Figure6(g As Graphics, Support As Integer, pen As Pen, brush As Brush, font As Font, L As Double, X As Single, Y As Single, L11 As Double)
        Figure_Pliee(g, Support, pen, brush, font, L, X, Y, True, L11, False, 0, 1)
    End Sub

    ''' <summary>
    ''' Bottom bar bent up at its right end: straight part L, return leg L21. L13, the part in the
    ''' left support, is marked off at the left.
    ''' </summary>
    Private Sub Figure7(g As Graphics, Support As Integer, pen As Pen, brush As Brush, font As Font, L As Double, X As Single, Y As Single, L13 As Double, L21 As Double)
        Dim a, d As Single
        Taille_Figure(Support, a, d)
        Figure_Pliee(g, Support, pen, brush, font, L, X, Y, False, 0, True, L21, 1)
        If L13 > 0 Then
            g.DrawLine(pen, X - a / 2, Y + d / 4, X - a / 2, Y + 3 * d / 4)
            Cote_Figure(g, brush, font, L13, X - 3 * a / 4, Y + d / 2, 0.5, 1)
        End If
    End Sub

    ''' <summary>Bottom bar bent up at both ends: straight part L, return legs L11 and L21.</summary>
    Private Sub Figure2(g As Graphics, Support As Integer, pen As Pen, brush As Brush, font As Font, L As Double, X As Single, Y As Single, L11 As Double, L21 As Double)
        Figure_Pliee(g, Support, pen, brush, font, L, X, Y, True, L11, True, L21, 1)
    End Sub

    ''' <summary>Top bar bent down at its right end: straight part L, return leg L21.</summary>
    Private Sub Figure9(g As Graphics, Support As Integer, pen As Pen, brush As Brush, font As Font, L As Double, X As Single, Y As Single, L21 As Double)
        Figure_Pliee(g, Support, pen, brush, font, L, X, Y, False, 0, True, L21, -1)
    End Sub

    ''' <summary>Top bar bent down at its left end: straight part L, return leg L11.</summary>
    Private Sub Figure10(g As Graphics, Support As Integer, pen As Pen, brush As Brush, font As Font, L As Double, X As Single, Y As Single, L11 As Double)
        Figure_Pliee(g, Support, pen, brush, font, L, X, Y, True, L11, False, 0, -1)
    End Sub

    ''' <summary>
    ''' Bent bar: straight part L with a return leg at the left end (Lg) and/or the right end (Ld).
    ''' Sens 1 is a bottom bar with its legs up, -1 a top bar with its legs down; L is written on
    ''' the side away from the legs and each leg length beside its leg, inside the sketch.
    ''' </summary>
    Private Sub Figure_Pliee(g As Graphics, Support As Integer, pen As Pen, brush As Brush, font As Font, L As Double, X As Single, Y As Single,
                             Gauche As Boolean, Lg As Double, Droite As Boolean, Ld As Double, Sens As Integer)
        Dim a, d As Single
        Taille_Figure(Support, a, d)
        Dim Yb As Single = Y + Sens * d / 2
        g.DrawLine(pen, X - a, Yb, X + a, Yb)
        If Gauche Then
            g.DrawLine(pen, X - a, Yb, X - a, Yb - Sens * d)
            Cote_Figure(g, brush, font, Lg, X - a + a / 20, Y, 0, 0.5)
        End If
        If Droite Then
            g.DrawLine(pen, X + a, Yb, X + a, Yb - Sens * d)
            Cote_Figure(g, brush, font, Ld, X + a - a / 20, Y, 1, 0.5)
        End If
        Cote_Figure(g, brush, font, L, X, Yb, 0.5, If(Sens = 1, 0, 1))
    End Sub

    ''' <summary>
    ''' Half-width a and height d of a sketch, fitted to the "Forme" cells of the schedules (100 x 50
    ''' on screen, 65 x 40 in the note's pictures, 25 x 10 mm in print).
    ''' </summary>
    Private Sub Taille_Figure(Support As Integer, ByRef a As Single, ByRef d As Single)
        Select Case Support
            Case 1
                a = 40 : d = 16
            Case 2
                a = 27 : d = 12
            Case Else
                a = 8 : d = 3
        End Select
    End Sub

    ''' <summary>
    ''' Writes the length L (m) in cm at (x, y), less the fractions fx, fy of the text's width and
    ''' height (0.5, 1 centres it above the point). Nothing is written for L of 0 or less.
    ''' </summary>
    Private Sub Cote_Figure(g As Graphics, brush As Brush, font As Font, L As Double, x As Single, y As Single, fx As Single, fy As Single)
        If L <= 0 Then Exit Sub
        Dim m_string As String = (L * 100).ToString("#0")
        Dim strSize As SizeF = g.MeasureString(m_string, font)
        g.DrawString(m_string, font, brush, x - fx * strSize.Width, y - fy * strSize.Height)
    End Sub
#End Region

    ''' <summary>
    ''' Steel schedule of the bottom plan (Niveau 1: meshes and bars of each span) or of the top
    ''' plan (Niveau 2: left end support, internal supports, right end support, then the top and
    ''' bottom edges of each span), in the order the plans number them. Frame, header and footnotes
    ''' are those of the precast schedule, right-aligned in largeur.
    ''' </summary>
    Public Sub Affichage_Nomenclature_Acier(g As Graphics, Support As Integer, Niveau As Integer, largeur As Integer, hauteur As Integer)
        Dim mypen As Pen = New Pen(Color.Black, 1)
        Dim myBrush As SolidBrush = New SolidBrush(Color.Black)
        Dim myFont As Font = New Font("Times New Roman", 10, FontStyle.Regular)
        Dim myFont8 As Font = New Font("Times New Roman", 8, FontStyle.Regular)
        Dim myFont10b As Font = New Font("Times New Roman", 10, FontStyle.Bold)
        Dim L_col() As Single
        Dim oriY, H_lig1, H_Lig2, marge As Single
        Select Case Support
            Case 1
                L_col = {20, 250, 100, 60, 40} : oriY = 20 : H_lig1 = 20 : H_Lig2 = 50 : marge = 20
            Case 2
                L_col = {20, 150, 65, 35, 30} : oriY = 20 : H_lig1 = 20 : H_Lig2 = 40 : marge = 20
            Case Else
                L_col = {8, 55, 25, 10, 10} : oriY = 5 : H_lig1 = 8 : H_Lig2 = 10 : marge = 10
                mypen = New Pen(Color.Black, 0.1)
        End Select
        Dim oriX As Single = largeur - L_col.Sum() - marge
        Dim finX As Single = oriX + L_col.Sum()

        'Titre, puis ligne d'en-tête
        Dim m_string As String = "NOMENCLATURE DES ACIERS"
        Dim strSize As SizeF = g.MeasureString(m_string, myFont10b)
        If Support = 1 Then
            g.DrawString(m_string, myFont10b, myBrush, oriX, oriY - strSize.Height - 2)
        Else
            g.DrawString(m_string, myFont10b, myBrush, oriX, oriY)
            oriY += strSize.Height + 1
        End If
        g.DrawLine(mypen, oriX, oriY, finX, oriY)
        g.DrawLine(mypen, oriX, oriY + H_lig1, finX, oriY + H_lig1)
        Dim entetes() As String = {"N°", "Armatures", "Forme", If(Support = 1, "Mandrin", "DM"), If(Support = 1, "Nombre", "Nbre")}
        Dim frmX As Single = oriX
        For k As Integer = 0 To 4
            Dim f As Font = If(k = 4, myFont8, myFont)
            strSize = g.MeasureString(entetes(k), f)
            g.DrawString(entetes(k), f, myBrush, frmX + L_col(k) / 2 - strSize.Width / 2, oriY + H_lig1 / 2 - strSize.Height / 2)
            frmX += L_col(k)
        Next
        If Support <> 1 Then myFont = myFont8

        'Lignes du tableau
        Dim i_tot As Integer = 0
        Dim i_num As Integer = 0
        Select Case Niveau
            Case 1
                For i1 As Integer = 1 To PlanCont.Count
                    Dim Pl As Plancher = PlanCont(i1 - 1)
                    For k As Integer = 1 To Pl.TS_trav.Count
                        Dim ts As Ferraillage_TS = Pl.TS_trav(k - 1)
                        ' The full-width panels, then the closing panel of a second width.
                        For i2 As Integer = 1 To ts.LacierY.Count
                            Nomenclature_Mod_Inf(g, oriX, oriY, L_col(0), L_col(1), L_col(2), L_col(3), L_col(4), H_lig1, H_Lig2, i_tot, Support, mypen, myBrush, myFont, myFont8, i1, k,
                                                 ts.indTS, ts.LacierY(i2 - 1), ts.Lacier1, ts.Lacier2, ts.L11acier, ts.L12acier, ts.L13acier, ts.L21acier, ts.L22acier, ts.L23acier,
                                                 ts.φDM1, ts.φDM2, If(i2 = 1, ts.nbrePanneaux, 1), 1, 0, 0, 0)
                        Next
                    Next
                    Dim k_HA As Integer = 0
                    For Each ha As Ferraillage_HA In Pl.LitInf.Concat(Pl.LitInf_Y)
                        k_HA += 1
                        Nomenclature_Mod_Inf(g, oriX, oriY, L_col(0), L_col(1), L_col(2), L_col(3), L_col(4), H_lig1, H_Lig2, i_tot, Support, mypen, myBrush, myFont, myFont8, i1, k_HA,
                                             0, 0, ha.Lacier1, ha.Lacier2, ha.L11acier, ha.L12acier, ha.L13acier, ha.L21acier, ha.L22acier, ha.L23acier,
                                             ha.φDM1, ha.φDM2, 0, 2, ha.nbar, ha.φHA, ha.Scourant)
                    Next
                Next
            Case 2
                Dim Pg As Plancher = PlanCont(0)
                Dim Pd As Plancher = PlanCont(PlanCont.Count - 1)
                Nomenclature_Sup_Rive(g, oriX, oriY, L_col, H_lig1, H_Lig2, i_tot, i_num, Support, mypen, myBrush, myFont, myFont8, Pg, Pg.TS_AppG, Pg.LitSupG, 1)
                For i1 As Integer = 1 To PlanCont.Count - 1
                    Dim Pl As Plancher = PlanCont(i1 - 1)
                    For i As Integer = 1 To Pl.TS_AppD.Count
                        Dim ts As Ferraillage_TS = Pl.TS_AppD(i - 1)
                        For i2 As Integer = 0 To ts.LacierY.Count - 1
                            Nomenclature_Mod_Sup_Intermediaire(g, oriX, oriY, L_col(0), L_col(1), L_col(2), L_col(3), L_col(4), H_lig1, H_Lig2, i_tot, i_num, Support, mypen, myBrush, myFont, myFont8,
                                                               i, i1, i2, ts.indTS, ts.Lacier1, ts.Lacier2, PlanCont(i1).TS_AppG(i - 1).Lacier2, Pl.LappD, ts.nbrePanneaux, 1, 0, 0, 0, i2 + 1, ts.LacierY.Count)
                        Next
                    Next
                    For i As Integer = 1 To Pl.LitSupD.Count
                        Dim ha As Ferraillage_HA = Pl.LitSupD(i - 1)
                        Nomenclature_Mod_Sup_Intermediaire(g, oriX, oriY, L_col(0), L_col(1), L_col(2), L_col(3), L_col(4), H_lig1, H_Lig2, i_tot, i_num, Support, mypen, myBrush, myFont, myFont8,
                                                           i, i1, 0, 0, ha.Lacier1, 0, 0, Pl.LappD, 0, 2, ha.nbar, ha.φHA, ha.Scourant)
                    Next
                Next
                Nomenclature_Sup_Rive(g, oriX, oriY, L_col, H_lig1, H_Lig2, i_tot, i_num, Support, mypen, myBrush, myFont, myFont8, Pd, Pd.TS_AppD, Pd.LitSupD, 2)
                For Each Pl As Plancher In PlanCont
                    For bord As Integer = 1 To 2
                        For Each ts As Ferraillage_TS In If(bord = 1, Pl.TS_AppH, Pl.TS_AppB)
                            For i2 As Integer = 0 To ts.LacierY.Count - 1
                                Nomenclature_Mod_Sup_HB(g, oriX, oriY, L_col(0), L_col(1), L_col(2), L_col(3), L_col(4), H_lig1, H_Lig2, i_tot, i_num, Support, mypen, myBrush, myFont, myFont8,
                                                        ts.indTS, ts.Lacier1, ts.Lacier2, ts.LacierY(i2), ts.L11acier, ts.L12acier, ts.L13acier, ts.nbrePanneaux, ts.φDM1, 1, 0, 0, 0, i2 + 1, ts.LacierY.Count)
                            Next
                        Next
                        For Each ha As Ferraillage_HA In If(bord = 1, Pl.LitSupH, Pl.LitSupB)
                            Nomenclature_Mod_Sup_HB(g, oriX, oriY, L_col(0), L_col(1), L_col(2), L_col(3), L_col(4), H_lig1, H_Lig2, i_tot, i_num, Support, mypen, myBrush, myFont, myFont8,
                                                    0, ha.Lacier1, ha.Lacier2, 0, ha.L11acier, ha.L12acier, ha.L13acier, 0, ha.φDM1, 2, ha.nbar, ha.φHA, ha.Scourant)
                        Next
                    Next
                Next
        End Select

        'Traits verticaux, trait de fermeture et notes
        Dim frmY As Single = oriY + H_lig1 + i_tot * H_Lig2
        frmX = oriX
        g.DrawLine(mypen, frmX, oriY, frmX, frmY)
        For k As Integer = 0 To 4
            frmX += L_col(k)
            g.DrawLine(mypen, frmX, oriY, frmX, frmY)
        Next
        g.DrawLine(mypen, oriX, frmY, finX, frmY)
        For Each m_string In {"Toutes les côtes sont indiquées en cm.", "Angle de pliage: " & aci.angl_Arma & "°", "Diamètre Ø du mandrin en mm."}
            frmY += g.MeasureString(m_string, myFont).Height
            g.DrawString(m_string, myFont, myBrush, oriX, frmY)
        Next
    End Sub

    ''' <summary>
    ''' Rows of one end support (Appui 1 left, 2 right) of span Pl: its meshes, one row per mesh
    ''' with a second width on a second line, then its bars.
    ''' </summary>
    Private Sub Nomenclature_Sup_Rive(g As Graphics, oriX As Single, oriY As Single, L_col() As Single, H_lig1 As Single, H_Lig2 As Single, ByRef i_tot As Integer, ByRef i_num As Integer,
                                      Support As Integer, mypen As Pen, myBrush As SolidBrush, myFont As Font, myFont8 As Font, Pl As Plancher,
                                      TS_App As List(Of Ferraillage_TS), LitSup As List(Of Ferraillage_HA), Appui As Integer)
        For Each ts As Ferraillage_TS In TS_App
            For i2 As Integer = 0 To ts.LacierY.Count - 1
                Nomenclature_Mod_Sup_About(g, oriX, oriY, L_col(0), L_col(1), L_col(2), L_col(3), L_col(4), H_lig1, H_Lig2, i_tot, i_num, Support, mypen, myBrush, myFont, myFont8,
                                           ts.L11acier, ts.L12acier, ts.L13acier, ts.Lacier1, ts.Lacier2, ts.LacierY(i2), ts.indTS, ts.φDM1, Pl.Lx, ts.X1acier, ts.X2acier, ts.nbrePanneaux,
                                           ts.L21acier, ts.L22acier, ts.L23acier, Appui, 1, 0, 0, 0, i2 + 1, ts.LacierY.Count)
            Next
        Next
        For Each ha As Ferraillage_HA In LitSup
            Nomenclature_Mod_Sup_About(g, oriX, oriY, L_col(0), L_col(1), L_col(2), L_col(3), L_col(4), H_lig1, H_Lig2, i_tot, i_num, Support, mypen, myBrush, myFont, myFont8,
                                       ha.L11acier, ha.L12acier, ha.L13acier, ha.Lacier1, ha.Lacier2, 0, 0, ha.φDM1, Pl.Lx, ha.X1acier, ha.X2acier, 0,
                                       ha.L21acier, ha.L22acier, ha.L23acier, Appui, 2, ha.nbar, ha.φHA, ha.Scourant)
        Next
    End Sub

End Module
