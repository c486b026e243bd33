' Draws one entry of a steel schedule table onto a Graphics surface: the item number in column 1,
' a description in column 2, a shape sketch in column 3, a diameter or "S.O." in column 4 and, for
' Type_Acier 1, the panel count in column 5, then the rule closing the row. The row's position
' comes from i_tot and the item number from i_num. Both are passed by reference and advanced here,
' so successive calls fill successive rows. With Nb_Model = 2, a call with branchement 1 followed
' by one with branchement 2 share a single row, using its upper and lower quarters. Support
' chooses the fonts and the label wording.
Partial Module Affichage_Coffrage_Ferraillage
    ''' <summary>
    ''' Type_Acier 1 writes a TS line built from aci.nomTS(IndTS), the width LacierY and the length
    ''' Lacier1; Type_Acier 2 writes a bar line. Support 1 uses myFont and long labels. Supports 2
    ''' and 3 use myFont8 for the description. Any Support other than 1 gets abbreviated labels, and
    ''' values outside 1 to 3 draw no description.
    ''' </summary>
    Private Sub Nomenclature_Mod_Sup_HB(g As Graphics, oriX As Single, oriY As Single, L_col1 As Single, L_col2 As Single, L_col3 As Single, L_col4 As Single, L_col5 As Single, H_lig1 As Single, H_Lig2 As Single, ByRef i_tot As Integer, ByRef i_num As Integer, Support As Integer, mypen As Pen, myBrush As SolidBrush, myFont As Font, myFont8 As Font, IndTS As Integer, Lacier1 As Double, Lacier2 As Double, LacierY As Double, L11Acier As Double, L12Acier As Double, L13acier As Double, nbrePanneaux As Integer, φDM1 As Double, Type_Acier As Integer, nbar As Integer, φHA As Double, Scourant As Double, Optional branchement As Integer = 1, Optional Nb_Model As Integer = 1)

        ' declaration des variables locales
        Dim txt As String = String.Empty
        Dim txtX As Single
        Dim txtY As Single

        ' branchement 2 is the second entry of a shared row, so the row counter stays where it is.
        ' i_num still advances, so each entry gets its own number.
        If branchement = 2 Then
            i_tot = i_tot
        Else
            i_tot = i_tot + 1
        End If
        i_num += 1

        ' This width, measured with myFont, centres the number in column 1 in every branch below.
        txt = i_num.ToString("#0")
        Dim mysize As SizeF
        mysize = g.MeasureString(txt, myFont)


        Select Case Type_Acier
            Case 1
                Select Case Support
                    Case 1
                        Select Case Nb_Model
                            Case 1
                                ' Row centre: with oriY=100, H_lig1=30, H_Lig2=20 and i_tot=3 this
                                ' gives 100+30+40+10=180. Subtracting half the text height then
                                ' centres the string vertically.
                                txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                                txtX = oriX + L_col1 / 2 - mysize.Width / 2
                                txtY = txtY - mysize.Height / 2
                                g.DrawString(txt, myFont, myBrush, txtX, txtY)

                                txt = "TS " + aci.nomTS(IndTS) + " - Largeur: " + LacierY.ToString("#0.00") + " - Longueur : " + Lacier1.ToString("#0.00")
                                mysize = g.MeasureString(txt, myFont)
                                ' Reset to the bare centre line, because the Support block below
                                ' subtracts half the description's height, measured with the font
                                ' it actually draws with.
                                txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2

                            Case 2
                                If branchement = 1 Then
                                    ' First of two entries in a shared row, centred on the upper
                                    ' quarter: 175 with the numbers above.
                                    txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 4
                                    txtX = oriX + L_col1 / 2 - mysize.Width / 2
                                    txtY = txtY - mysize.Height / 2
                                    g.DrawString(txt, myFont, myBrush, txtX, txtY)

                                    txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 4

                                    txt = "TS " + aci.nomTS(IndTS) + " - Largeur: " + LacierY.ToString("#0.00") + " - Longueur : " + Lacier1.ToString("#0.00")
                                    mysize = g.MeasureString(txt, myFont)
                                Else
                                    ' Second entry, centred on the lower quarter: 185 with the
                                    ' same numbers.
                                    txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + 3 * H_Lig2 / 4
                                    txtX = oriX + L_col1 / 2 - mysize.Width / 2
                                    txtY = txtY - mysize.Height / 2
                                    g.DrawString(txt, myFont, myBrush, txtX, txtY)
                                    txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + 3 * H_Lig2 / 4

                                    ' Only the width is repeated, led by spaces, under the first
                                    ' entry's full line.
                                    txt = "         Largeur: " + LacierY.ToString("#0.00")
                                End If
                        End Select

                    Case Else

                        ' Same layout as Support 1, but with the shorter "Larg." and "Long."
                        ' labels.
                        Select Case Nb_Model
                            Case 1
                                txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                                txtX = oriX + L_col1 / 2 - mysize.Width / 2
                                txtY = txtY - mysize.Height / 2
                                g.DrawString(txt, myFont, myBrush, txtX, txtY)

                                txt = "TS " + aci.nomTS(IndTS) + " Larg." + LacierY.ToString("#0.00") + " Long." + Lacier1.ToString("#0.00")
                                mysize = g.MeasureString(txt, myFont)
                                txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2

                            Case 2
                                If branchement = 1 Then
                                    txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 4
                                    txtX = oriX + L_col1 / 2 - mysize.Width / 2
                                    txtY = txtY - mysize.Height / 2
                                    g.DrawString(txt, myFont, myBrush, txtX, txtY)

                                    txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 4

                                    txt = "TS " + aci.nomTS(IndTS) + " Larg." + LacierY.ToString("#0.00") + " Long." + Lacier1.ToString("#0.00")
                                    mysize = g.MeasureString(txt, myFont)
                                Else
                                    txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + 3 * H_Lig2 / 4
                                    txtX = oriX + L_col1 / 2 - mysize.Width / 2
                                    txtY = txtY - mysize.Height / 2
                                    g.DrawString(txt, myFont, myBrush, txtX, txtY)
                                    txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + 3 * H_Lig2 / 4

                                    txt = "         Largeur: " + LacierY.ToString("#0.00")
                                End If
                        End Select


                End Select
            Case 2
                ' Bar entries always take a whole row, centred.
                txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                txtX = oriX + L_col1 / 2 - mysize.Width / 2
                txtY = txtY - mysize.Height / 2
                g.DrawString(txt, myFont, myBrush, txtX, txtY)
                txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2

                ' Example: nbar=4, φHA=0.012, Lacier1=2.5 and Scourant=0.15 give "4 HA12 x 250 - S
                ' = 15.0". The diameter is scaled by 1000, and the length and spacing by 100.
                txt = nbar.ToString + " HA" + (φHA * 1000).ToString("#") + " x " + (Lacier1 * 100).ToString("#") + " - S = " + (Scourant * 100).ToString("#.0")
                mysize = g.MeasureString(txt, myFont)
        End Select

        ' The description is left-aligned just past column 1. Supports 2 and 3 switch to myFont8
        ' with a 1-unit gap instead of 2. txtY arrives here as the entry's centre line.
        Select Case Support
            Case 1
                mysize = g.MeasureString(txt, myFont)
                txtX = oriX + L_col1 + 2
                txtY = txtY - mysize.Height / 2
                g.DrawString(txt, myFont, myBrush, txtX, txtY)
            Case 2
                mysize = g.MeasureString(txt, myFont8)
                txtX = oriX + L_col1 + 1
                txtY = txtY - mysize.Height / 2
                g.DrawString(txt, myFont8, myBrush, txtX, txtY)
            Case 3
                mysize = g.MeasureString(txt, myFont8)
                txtX = oriX + L_col1 + 1
                txtY = txtY - mysize.Height / 2
                g.DrawString(txt, myFont8, myBrush, txtX, txtY)
        End Select






        ' The sketch and column 4 are drawn for every bar entry but only for the first TS entry. A
        ' shared row therefore gets one sketch, centred in column 3 on the full row centre.
        If ((Type_Acier = 1) And (branchement = 1)) Or Type_Acier = 2 Then
            txtX = oriX + L_col1 + L_col2 + L_col3 / 2
            txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
            '----------Affichage des longueurs de manières rectiligne et 8-------------------

            Dim L As Double = Lacier1
            '----------Affichage des angles-----------------
            If L12Acier = 0 Then
                ' When L12Acier is exactly 0, Figure8 draws with length Lacier1, and column 4
                ' shows "S.O." in myFont whatever the Support.
                Select Case Support
                    Case 1
                        Figure8(g, Support, mypen, myBrush, myFont, L, txtX, txtY, 4, 1, L13acier, Lacier2, 1)
                    Case 2
                        Figure8(g, Support, mypen, myBrush, myFont8, L, txtX, txtY, 4, 1, L13acier, Lacier2, 1)
                    Case 3
                        Figure8(g, Support, mypen, myBrush, myFont8, L, txtX, txtY, 4, 1, L13acier, Lacier2, 1)
                End Select

                txt = "S.O."
                mysize = g.MeasureString(txt, myFont)
                txtX = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - mysize.Width / 2
                g.DrawString(txt, myFont, myBrush, txtX, txtY - mysize.Height / 2)
            End If
            ' Above 0.01 the sketch switches to Figure10. An L12Acier between 0 and 0.01, or a
            ' negative one, draws neither a sketch nor column 4 text.
            If L12Acier > 0.01 Then
                ' The length given to Figure10 is recomputed by Longueur_Acier_Droit from φDM1,
                ' L13acier, Lacier2 and φHA instead of being taken from Lacier1.
                L = Longueur_Acier_Droit(φDM1, L13acier, Lacier2, φHA)
                Select Case Support
                    Case 1
                        Figure10(g, Support, mypen, myBrush, myFont, L, txtX, txtY, L11Acier)
                    Case 2
                        Figure10(g, Support, mypen, myBrush, myFont8, L, txtX, txtY, L11Acier)
                    Case 3
                        Figure10(g, Support, mypen, myBrush, myFont8, L, txtX, txtY, L11Acier)
                End Select

                ' Column 4 shows φDM1 scaled by 1000: φDM1=0.016 gives "Ø = 16 mm" on Support 1
                ' and just "16" elsewhere. Both are drawn in myFont8 and centred in the column.
                Dim φtxt As String
                If Support = 1 Then
                    φtxt = "Ø = " + (φDM1 * 1000).ToString("#0") + " mm"
                Else
                    φtxt = (φDM1 * 1000).ToString("#0")
                End If
                mysize = g.MeasureString(φtxt, myFont8)
                txtX = oriX + L_col1 + L_col2 + L_col3 + L_col4 / 2 - mysize.Width / 2
                g.DrawString(φtxt, myFont8, myBrush, txtX, txtY - mysize.Height / 2)
            End If
        End If

        ' The panel count goes in column 5 for TS entries, on the same centre, upper-quarter or
        ' lower-quarter line as the entry's number.
        If Type_Acier = 1 Then
            txt = nbrePanneaux.ToString("#0")
            mysize = g.MeasureString(txt, myFont)
            txtX = oriX + L_col1 + L_col2 + L_col3 + L_col4 + L_col5 / 2 - mysize.Width / 2
            Select Case Nb_Model
                Case 1
                    txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 2
                Case 2
                    If branchement = 1 Then
                        txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + H_Lig2 / 4
                    Else
                        txtY = oriY + H_lig1 + (i_tot - 1) * H_Lig2 + 3 * H_Lig2 / 4
                    End If
            End Select

            g.DrawString(txt, myFont, myBrush, txtX, txtY - mysize.Height / 2)
        End If

        ' Bottom edge of row i_tot across all five columns: 100+30+60=190 with the numbers above.
        ' A branchement 2 call draws the same line again.
        txtY = oriY + H_lig1 + i_tot * H_Lig2
        g.DrawLine(mypen, oriX, txtY, oriX + L_col1 + L_col2 + L_col3 + L_col4 + L_col5, txtY)
    End Sub

End Module
