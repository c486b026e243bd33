' Writes the ultimate-limit-state bending reinforcement results for one moment location of a slab
' bearing on four sides as rows of an RTF table, and also copies any warning into the shared list
' General.Aff.msg_Avertiss. The main routine writes the warning text, optional header rows and a
' moment row, then the detail rows when det_Ndc.FlexionAs is 1, then the steel area, strain and
' corrected-area rows. The detail routine appends rows to the same table, so it must be called
' between the moment row and the steel rows and must use the same four column widths. Inputs are
' in SI units (m, m², MN.m) and are scaled only for display.
Option Strict Off
Option Explicit On

Partial Module Code_Eurocode

    ''' <summary>
    ''' Entete = 1 adds the column header and the bearing-direction row. j picks the location: 1 is
    ''' span, 2 is the left support, 3 is the right support, and 4 is the top and/or bottom support.
    ''' i1 is the panel index that sets the support moment factor, and str holds the results in the
    ''' order listed below.
    ''' </summary>
    Private Sub Tableau_ELU_Armature_Flexion_4appuis(ByVal Entete As Integer, ByVal Mu As Double, ByVal i1 As Integer, ByVal j As Integer, ByVal sens As Integer, ByVal x As Double, ByVal y As Double, ByVal d As Double, ByVal str() As Double, ByVal Message As Integer, ByRef rtf As To_Rtf.RtfAnsiTextWriter)
        'str(0)=mu()
        'str(1)=mu_lim()
        'str(2)=mu_()
        'str(3)=Alpha()
        'str(4)=Zt()
        'str(5)=Ast_Min_Util()
        'str(6)=Eps_cb()
        'str(7)=Eps_button()
        'str(8)=Limite plasticité()
        'str(9)=As_min_coup()
        'str(10)=Sigma_button_plasto_incliné()
        'str(11)=limit_d'incret_ou_pas_avec_pliato_incliné()
        rtf.WriteStartGroup()
        rtf.FontSize = 12
        Dim Texte_affich As String
        ' Only the last size assignment is in effect when text is written, so all output here is 9
        ' pt.
        rtf.FontSize = 9


        'Message Du déroulement du code
        '***************************************************************************************
        If Message = 22 Then
            ' Message 22 means the concrete strain is below εcb3. The text goes into the report
            ' and into the global warning list, so it is also reported outside this table.
            Texte_affich = "Déformation béton εcb < εcb3 - section béton mal utilisé = béton surabondant"
            rtf.WriteString(Texte_affich)
            rtf.NewLine()
            General.Aff.msg_Avertiss.Add(Texte_affich)
        End If

        ' Message is a single code, so at most one of these two warnings is written per call.
        If Message = 21 Then
            Texte_affich = "Contrainte de compression béton > 0,6.fck : Le plancher nécessite des armatures comprimées  "
            rtf.WriteString(Texte_affich)
            rtf.NewLine()
            General.Aff.msg_Avertiss.Add(Texte_affich)
        End If


        ' The new paragraph keeps any warning text apart from the table rows that follow.
        rtf.NewParagraph()

        If Entete = 1 Then
            ' The four widths 1200 + 900 + 1000 + 5500 add up to 8600, the width of the single
            ' merged cell below, so the direction row spans the full table.
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("Variables") : rtf.EndCell()
            rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("Unité") : rtf.EndCell()
            rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString("Valeur") : rtf.EndCell()
            rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString("Observations") : rtf.EndCell()
            rtf.EndRow()


            ' Only sens = 1 gives X; any other value is reported as Y.
            If sens = 1 Then Texte_affich = "Sens porteur suivant X" Else Texte_affich = "Sens porteur suivant Y"

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(8600, -16777216) : rtf.BeginCell(True) : rtf.WriteString(Texte_affich) : rtf.EndCell()
            rtf.EndRow()
        End If

        ' Each case writes the moment in kN.m: for example, Mu = 0.0125 MN.m gives 0.0125 × 1000 =
        ' "12.5". A j outside 1 to 4 writes no moment row and no steel row.
        Select Case j
            Case 1
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("Mu") : rtf.EndCell()
                rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("kN.m") : rtf.EndCell()
                rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString((Mu * 1000).ToString("#,##0.0")) : rtf.EndCell()
                rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString("Coordonnées: x= " & (x * 100).ToString("#0.0") & " cm et y= " & (y * 100).ToString("#0.0") & " cm.") : rtf.EndCell()
                rtf.EndRow()
            Case 2
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("Mu") : rtf.EndCell()
                rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("kN.m") : rtf.EndCell()
                rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString((Mu * 1000).ToString("#,##0.0")) : rtf.EndCell()
                rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True)
                ' The first panel (i1 = 1) is an end support, so its moment is 0,15.Mt Max; any
                ' inner support uses 0,25.
                If i1 = 1 Then
                    rtf.WriteString(" = 0,15.Mt Max") : rtf.EndCell() : rtf.EndRow()
                Else
                    rtf.WriteString("= 0,25.Mt Max") : rtf.EndCell() : rtf.EndRow()
                End If

            Case 3
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("Mu") : rtf.EndCell()
                rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("kN.m") : rtf.EndCell()
                rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString((Mu * 1000).ToString("#,##0.0")) : rtf.EndCell()
                rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True)
                ' The last panel, where i1 equals PlanCont.Count, has its right support at the end
                ' of the run, so it uses 0,15.
                If i1 = PlanCont.Count Then
                    rtf.WriteString(" = 0,15.Mt Max") : rtf.EndCell() : rtf.EndRow()
                Else
                    rtf.WriteString("= 0,25.Mt Max") : rtf.EndCell() : rtf.EndRow()
                End If


            Case 4
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("Mu") : rtf.EndCell()
                rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("kN.m") : rtf.EndCell()
                rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString((Mu * 1000).ToString("#,##0.0")) : rtf.EndCell()
                rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString(" = 0,15.Mt Maxi") : rtf.EndCell() : rtf.EndRow()
        End Select

        ' The detail rows (d, µ limite, µ, α, Zu) go here so that the table reads moment, then
        ' calculation steps, then steel area.
        If det_Ndc.FlexionAs = 1 Then Tableau_ELU_Armature_Flexion_4appuis_Complementaire(d, str, rtf)

        Select Case j
            Case 1
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("As inf") : rtf.EndCell()
                rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("cm²/ml") : rtf.EndCell()
                ' str(5) is in m²/ml and ×10000 gives cm²/ml: for example, 0.000452 gives "4.52".
                rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString((str(5) * 10000).ToString("#,##0.00")) : rtf.EndCell()
                rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString("section acier armature inférieure ") : rtf.EndCell() : rtf.EndRow()

                Dim Ast_mini As Double
                ' The minimum area is computed by reference from i1 and d, and is shown only for
                ' the span case. Support cases show no minimum row.
                Pourcent_mini_acier_flexion(i1, d, Ast_mini)

                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("As min") : rtf.EndCell()
                rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("cm²/ml") : rtf.EndCell()
                rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString((Ast_mini * 10000).ToString("#,##0.00")) : rtf.EndCell()
                rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString("section d'acier minimale") : rtf.EndCell() : rtf.EndRow()

            Case 2
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("As sup G") : rtf.EndCell()
                rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("cm²/ml") : rtf.EndCell()
                rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString((str(5) * 10000).ToString("#,##0.00")) : rtf.EndCell()
                rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString("section acier armature supérieure sur appui gauche") : rtf.EndCell() : rtf.EndRow()
            Case 3
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("As sup Dr") : rtf.EndCell()
                rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("cm²/ml") : rtf.EndCell()
                rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString((str(5) * 10000).ToString("#,##0.00")) : rtf.EndCell()
                rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString("section acier armature supérieure sur appui droit") : rtf.EndCell() : rtf.EndRow()
            Case 4
                rtf.BeginRow(70, 70, 70, 70, 70)
                rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("As sup ") : rtf.EndCell()
                rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("cm²/ml") : rtf.EndCell()
                rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString((str(5) * 10000).ToString("#,##0.00")) : rtf.EndCell()
                rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString("section acier armature supérieure sur appui Haut et/ou Bas") : rtf.EndCell() : rtf.EndRow()
        End Select

        ' The strain rows appear only in detailed mode. str(6) and str(7) are printed without
        ' scaling, so they must already be in ‰.
        If det_Ndc.FlexionAs = 1 Then
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("εc") : rtf.EndCell()
            rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("‰") : rtf.EndCell()
            rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString(str(6).ToString("#,##0.00")) : rtf.EndCell()
            rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString("déformation maximale béton") : rtf.EndCell()
            rtf.EndRow()


            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("εs") : rtf.EndCell()
            rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("‰") : rtf.EndCell()
            rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString(str(7).ToString("#0.00")) : rtf.EndCell()
            ' The yield-strain limit str(8) is printed beside the steel strain so that the two can
            ' be compared in the same row.
            rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString("déformation maximale acier - Limite plasticité = " & str(8).ToString("#0.00") & "‰") : rtf.EndCell()
            rtf.EndRow()

        End If

        ' The test is an exact match on a Double, so only the exact value -1000 selects the "S.O."
        ' row. In that case the σs row and the numeric corrected area are both left out.
        If str(9) = -1000 Then
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("As corrigé") : rtf.EndCell()
            rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("cm²/ml") : rtf.EndCell()
            rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString("S.O.") : rtf.EndCell()
            rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString("εs > εuk - utilisation de la branche horizontale") : rtf.EndCell()
            rtf.EndRow()

        Else
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("σs") : rtf.EndCell()
            rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("MPa") : rtf.EndCell()
            ' σs from str(10) is shown in MPa unscaled. str(11) is the stress it should be
            ' compared with, and it is printed inside the observation text to one decimal.
            rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString(str(10).ToString("#,##0.00")) : rtf.EndCell()
            rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString("modélisation avec palier incliné ( à comparer à " & str(11).ToString("#0.0") & "MPa)") : rtf.EndCell()
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("As corrigé") : rtf.EndCell()
            rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("cm²/ml") : rtf.EndCell()
            ' The corrected area str(9) uses the same m² to cm² scaling as As above.
            rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString((str(9) * 10000).ToString("#,##0.00")) : rtf.EndCell()
            rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString("section acier armature optimisée") : rtf.EndCell()
            rtf.EndRow()

        End If

        ' This closes the group opened at the start. Every branch reaches it, so groups stay
        ' balanced.
        rtf.WriteEndGroup()


    End Sub

    ''' <summary>
    ''' Appends the intermediate bending values to the caller's open table without a header. It
    ''' reads str(1) to str(4) and d, and it opens and closes its own RTF group inside the caller's
    ''' group.
    ''' </summary>
    Private Sub Tableau_ELU_Armature_Flexion_4appuis_Complementaire(ByVal d As Double, ByVal str() As Double, ByRef rtf As To_Rtf.RtfAnsiTextWriter)

        rtf.WriteStartGroup()
        rtf.FontSize = 12
        ' As in the caller, only the 9 pt setting takes effect.
        rtf.FontSize = 9


        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("d") : rtf.EndCell()
        rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("cm") : rtf.EndCell()
        ' d is in metres: for example, 0.18 gives "18.0" cm.
        rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString((d * 100).ToString("#,##0.0")) : rtf.EndCell()
        rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString("hauteur utile") : rtf.EndCell()
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("µ limite") : rtf.EndCell()
        rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString(" ") : rtf.EndCell()
        ' The reduced moments are dimensionless and are printed to four decimals with a blank unit
        ' cell.
        rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString((str(1)).ToString("#0.0000")) : rtf.EndCell()
        rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString("moment réduit limite") : rtf.EndCell()
        rtf.EndRow()


        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("µ") : rtf.EndCell()
        rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString(" ") : rtf.EndCell()
        rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString((str(2)).ToString("#0.0000")) : rtf.EndCell()
        ' If µ equals µ limite exactly, the else branch runs and the row reads "> µ limite -
        ' armature comprimée".
        If str(2) < str(1) Then
            rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString(" < µ limite - Pas d'armature comprimée") : rtf.EndCell()
            rtf.EndRow()
        Else
            rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString(" > µ limite - armature comprimée") : rtf.EndCell()
            rtf.EndRow()
        End If

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("α") : rtf.EndCell()
        rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString(" ") : rtf.EndCell()
        ' α is the ratio of neutral axis depth to effective depth, so it has no unit and is not
        ' scaled.
        rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString((str(3)).ToString("#0.0000")) : rtf.EndCell()
        rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString("Rapport x/d (axe neutre/hauteur utile)") : rtf.EndCell()
        rtf.EndRow()


        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, -16777216) : rtf.BeginCell(True) : rtf.WriteString("Zu") : rtf.EndCell()
        rtf.DeclareCell(900, -16777216) : rtf.BeginCell(True) : rtf.WriteString("cm ") : rtf.EndCell()
        ' The lever arm str(4) is in metres, and ×100 gives cm: for example, 0.162 gives "16.2".
        rtf.DeclareCell(1000, -16777216) : rtf.BeginCell(True) : rtf.WriteString((str(4) * 100).ToString("#0.0")) : rtf.EndCell()
        rtf.DeclareCell(5500, -16777216) : rtf.BeginCell(True) : rtf.WriteString("bras de levier ") : rtf.EndCell()
        rtf.EndRow()


        ' This closes only this routine's group, so the caller's table rows continue after it.
        rtf.WriteEndGroup()

    End Sub

End Module
