' Builds one RTF results table for a reinforced-concrete bending check. It turns numbers the
' caller has already computed into labelled rows of variable, unit, value and observation. The
' single routine first writes optional warning text chosen by Message, then a bold header row. The
' rows after that depend on j (1 to 4), on the flags in General.Aff and on the span data in
' PlanCont(i1 - 1). Results arrive packed in the array str and are read by fixed index from 1 to
' 12, so its layout must agree with the code that fills it. Every cell is written through the same
' DeclareCell, BeginCell, EndCell sequence inside BeginRow and EndRow, and the whole table sits
' inside one group.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic


Partial Module Code_Eurocode
    ''' <summary>
    ''' Moments Mu, M2d, M3d and the ΔM entries are shown multiplied by 1000 under kN.m, and d is
    ''' shown multiplied by 100 under cm. i1 is a 1-based span number: it is used as PlanCont(i1 -
    ''' 1) and compared with PlanCont.Count, so it must lie between 1 and PlanCont.Count wherever
    ''' those lookups are reached. str is always read up to index 11, and up to index 12 when the
    ''' transverse section at the end is written. Nothing is returned; the only outputs are text
    ''' appended to rtf and, for code 21, an entry in the warning list.
    ''' </summary>
    Private Sub Tableau_ELU_Armature_Flexion(ByVal Mu As Double, ByVal ΔM(,) As Double, ByVal M2d As Double, ByVal M3d As Double, ByVal i1 As Integer, ByVal j As Integer, ByVal x As Double, ByVal d As Double, ByVal str() As Double, ByVal Message As Integer, ByRef rtf As To_Rtf.RtfAnsiTextWriter)

        ' Holds the warning text, so the same string goes both to the report and, for code 21, to
        ' the warning list.
        Dim msg1 As String

        ' Opens the group that WriteEndGroup closes at the very end. Any early exit added later
        ' must still close it, or the RTF braces stop balancing.
        rtf.WriteStartGroup()

        rtf.FontSize = 12
        ' The table is written at size 9, the value in force after these two assignments.
        rtf.FontSize = 9

        '-------------------------------------------------------------------------------
        ' MESSAGES
        '-------------------------------------------------------------------------------

        If Message = 21 Then
            ' Code 21 text is written into the report and also added to General.Aff.msg_Avertiss,
            ' so it reaches the program's warning list too. Code 22 below only appears in the
            ' report.
            msg1 = "εs < εspL - Calcul en pivot B - Le plancher nécessite des armatures comprimées -Non calculées dans la suite du programme."
            rtf.WriteString(msg1)
            rtf.NewLine()
            General.Aff.msg_Avertiss.Add(msg1)
        End If
        ' These are two separate If tests, not ElseIf. Message holds one value, so at most one of
        ' them fires, and any other code writes no message at all.
        If Message = 22 Then
            msg1 = "Calcul en pivot A mais section béton surabondante: εc < 0.35%"
            rtf.WriteString(msg1)
            rtf.NewLine()
        End If

        ' The paragraph break is written whether or not a message was printed, so the table always
        ' starts in its own paragraph.
        rtf.NewParagraph()

        '-------------------------------------------------------------------------------
        ' Manipulation 0: Variables; Unités; Valeurs
        '-------------------------------------------------------------------------------

        rtf.BeginRow(70, 70, 70, 70, 70)

        ' The four column widths 1200, 900, 1000 and 5500 add up to 8600, the width of the
        ' single-cell heading rows. Every row therefore has the same total width, so a change to
        ' one width needs matching changes to all rows.
        rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' Bold is switched on before the first header cell and off only after "Observations" is
        ' written, so the whole header row is bold and every later row is not.
        rtf.Bold = True
        rtf.WriteString("Variables")
        rtf.EndCell()

        rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Unité")
        rtf.EndCell()

        rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Valeur")
        rtf.EndCell()

        rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Observations")
        rtf.Bold = False
        rtf.EndCell()

        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        '
        rtf.DeclareCell(8600, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        ' A full-width heading cell of 8600 spans the four columns above; the same layout is used
        ' for the transverse heading at the end.
        rtf.BeginCell(True)
        rtf.WriteString("Sens porteur suivant X")
        rtf.EndCell()
        '
        rtf.EndRow()

        ' j decides which moment rows appear. A j outside 1 to 4 writes no moment row here and no
        ' steel row in the later Select Case, while every other row is still written.
        Select Case j
            Case 1
                rtf.BeginRow(70, 70, 70, 70, 70)
                '
                rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("Mu")
                rtf.EndCell()
                '
                rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("kN.m")
                rtf.EndCell()
                '
                rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                ' Shown as Mu*1000 with "#,##0.0". Mu = 0.0254 prints "25.4", and Mu = 1.2345
                ' prints "1,234.5", using the group separator and decimal mark of the current
                ' culture.
                rtf.WriteString((Mu * 1000).ToString("#,##0.0"))
                rtf.EndCell()
                '
                rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                ' x is joined with its default ToString, so it shows all its digits rather than
                ' the one-decimal format used in the value column.
                rtf.WriteString("moment Maxi à " & x.ToString & " cm de l'appui gauche")
                rtf.EndCell()
                '
                rtf.EndRow()

            Case 2
                ' With Ecretage_Moment off, the left support gets one Mu row. With it on, it gets
                ' either one row (first span with Reprise_M0_1_porteur) or the three rows Mus, ΔM
                ' and Mur.
                If General.Aff.Ecretage_Moment = False Then
                    rtf.BeginRow(70, 70, 70, 70, 70)
                    '
                    rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString("Mu")
                    rtf.EndCell()
                    '
                    rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString("kN.m")
                    rtf.EndCell()
                    '
                    rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString((Mu * 1000).ToString("#,##0.0"))
                    rtf.EndCell()
                    '
                    rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    ' The left support of the first span (i1 = 1) with Reprise_M0_1_porteur set
                    ' gets the "0,15.Mt Max" note; every other left support gets the plain
                    ' maximum-moment note. App_Monolith is not consulted here, unlike the right
                    ' support.
                    If i1 = 1 And General.Aff.Reprise_M0_1_porteur = True Then
                        rtf.WriteString(" = 0,15.Mt Max")
                        ' Each branch ends its own cell and row, so both paths leave the row
                        ' closed before the Select continues.
                        rtf.EndCell()
                        rtf.EndRow()
                    Else
                        rtf.WriteString("moment Maxi sur appui gauche")
                        rtf.EndCell()
                        rtf.EndRow()
                    End If
                Else
                    ' This is the same first-span test as in the unclipped branch. Here it
                    ' replaces the three-row breakdown with a single Mu row.
                    If i1 = 1 And General.Aff.Reprise_M0_1_porteur = True Then
                        rtf.BeginRow(70, 70, 70, 70, 70)
                        '
                        rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("Mu")
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("kN.m")
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString((Mu * 1000).ToString("#,##0.0"))
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString(" = 0,15.Mt Max")
                        rtf.EndCell()
                        '
                        rtf.EndRow()
                    Else
                        ' Three rows follow: Mus shows M2d, ΔM shows ΔM(i1, j) and Mur shows Mu.
                        ' The routine only displays these values and does not work out Mu from
                        ' them. For example, M2d = 0.030, ΔM(i1, 2) = 0.004 and Mu = 0.026 print
                        ' as 30.0, 4.0 and 26.0.
                        rtf.BeginRow(70, 70, 70, 70, 70)
                        '
                        rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("Mus")
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("kN.m")
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        ' The value before clipping comes from M2d, the left-support moment passed
                        ' in, not from Mu.
                        rtf.WriteString((M2d * 1000).ToString("#,##0.0"))
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("moment Maxi sur appui gauche avant écrétage")
                        rtf.EndCell()
                        '
                        rtf.EndRow()
                        '
                        rtf.BeginRow(70, 70, 70, 70, 70)
                        '
                        rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("ΔM")
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("kN.m")
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        ' ΔM is indexed directly with the 1-based i1 and j, so the caller's array
                        ' must have bounds that include (i1, j).
                        rtf.WriteString((ΔM(i1, j) * 1000).ToString("#,##0.0"))
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("Valeur de l'écrêtage")
                        rtf.EndCell()
                        '
                        rtf.EndRow()
                        '
                        rtf.BeginRow(70, 70, 70, 70, 70)
                        '
                        rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("Mur")
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("kN.m")
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        ' The retained moment row reuses Mu, the same value shown as Mu in the
                        ' other branches.
                        rtf.WriteString((Mu * 1000).ToString("#,##0.0"))
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        ' PlanCont(i1 - 1) maps the 1-based span number to the zero-based list.
                        ' App_Monolith only changes the note text; it does not change the value
                        ' shown.
                        If PlanCont(i1 - 1).App_Monolith = False Then
                            rtf.WriteString("Moment retenu: Mur = Mus - ΔM")
                            rtf.EndCell()
                            rtf.EndRow()
                        Else
                            rtf.WriteString("Moment retenu: Mur = Mus - ΔM ou Mu au nu appui")
                            rtf.EndCell()
                            rtf.EndRow()
                        End If
                    End If
                End If

            Case 3
                ' Mirrors the left-support case for the right support. The last span replaces the
                ' first span in the Reprise test, and M3d replaces M2d.
                If General.Aff.Ecretage_Moment = False Then
                    rtf.BeginRow(70, 70, 70, 70, 70)
                    '
                    rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString("Mu")
                    rtf.EndCell()
                    '
                    rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString("kN.m")
                    rtf.EndCell()
                    '
                    rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString((Mu * 1000).ToString("#,##0.0"))
                    rtf.EndCell()
                    '
                    rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    ' The Reprise test uses the last span (i1 = PlanCont.Count). With a one-span
                    ' list, i1 = 1 equals Count, so both the left and the right support take the
                    ' "0,15.Mt Max" note.
                    If i1 = PlanCont.Count And General.Aff.Reprise_M0_1_porteur = True Then
                        rtf.WriteString(" = 0,15.Mt Max")
                        rtf.EndCell()
                        rtf.EndRow()
                    Else
                        ' Unlike the left support, the unclipped right support consults
                        ' App_Monolith to choose between the "au nu de l'appui droit" note and the
                        ' plain "sur appui droit" note.
                        If PlanCont(i1 - 1).App_Monolith = True Then
                            rtf.WriteString("moment Maxi au nu de l'appui droit")
                            rtf.EndCell()
                            rtf.EndRow()
                        Else
                            rtf.WriteString("moment Maxi sur appui droit")
                            rtf.EndCell()
                            rtf.EndRow()
                        End If
                    End If
                Else
                    If i1 = PlanCont.Count And General.Aff.Reprise_M0_1_porteur = True Then
                        rtf.BeginRow(70, 70, 70, 70, 70)
                        '
                        rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("Mu")
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("kN.m")
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString((Mu * 1000).ToString("#,##0.0"))
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString(" = 0,15.Mt Max")
                        rtf.EndCell()
                        '
                        rtf.EndRow()
                    Else
                        rtf.BeginRow(70, 70, 70, 70, 70)
                        '
                        rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("Mus")
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("kN.m")
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        ' The value before clipping comes from M3d, the right-support moment
                        ' passed in.
                        rtf.WriteString((M3d * 1000).ToString("#,##0.0"))
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("moment Maxi sur appui droit avant écrétage")
                        rtf.EndCell()
                        '
                        rtf.EndRow()
                        '
                        rtf.BeginRow(70, 70, 70, 70, 70)
                        '
                        rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("ΔM")
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("kN.m")
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        ' The same ΔM array as for the left support, read at column j = 3.
                        rtf.WriteString((ΔM(i1, j) * 1000).ToString("#,##0.0"))
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("Valeur de l'écrêtage")
                        rtf.EndCell()
                        '
                        rtf.EndRow()
                        '
                        rtf.BeginRow(70, 70, 70, 70, 70)
                        '
                        rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("Mur")
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString("kN.m")
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        rtf.WriteString((Mu * 1000).ToString("#,##0.0"))
                        rtf.EndCell()
                        '
                        rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                        rtf.BeginCell(True)
                        ' A support that is not monolithic always gets the subtraction note; a
                        ' monolithic one is decided by x below.
                        If PlanCont(i1 - 1).App_Monolith = False Then
                            rtf.WriteString("Moment retenu: Mur = Mus - ΔM")
                            rtf.EndCell()
                            rtf.EndRow()
                        Else
                            ' x must exactly equal Lcx times 100, truncated and converted to
                            ' Integer. For example, Lcx = 4.257 gives 425.7, then 425, so x = 425
                            ' keeps the "Mus - ΔM" note and any other x prints "Mu au nu appui".
                            ' The test is an exact equality, so 425.0001 would not match.
                            If x = CInt(Math.Truncate(PlanCont(i1 - 1).Lcx * 100)) Then
                                rtf.WriteString("Moment retenu: Mur = Mus - ΔM")
                            Else
                                rtf.WriteString("Moment retenu: Mur = Mu au nu appui")
                            End If
                            rtf.EndCell()
                            rtf.EndRow()
                        End If
                    End If
                End If

            Case 4
                ' j = 4 always writes one Mu row with the "0,15.Mt Maxi" note, whatever the
                ' Ecretage_Moment and Reprise flags are.
                rtf.BeginRow(70, 70, 70, 70, 70)
                '
                rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("Mu")
                rtf.EndCell()
                '
                rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("kN.m")
                rtf.EndCell()
                '
                rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString((Mu * 1000).ToString("#,##0.0"))
                rtf.EndCell()
                '
                rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString(" = 0,15.Mt Maxi")
                rtf.EndCell()
                rtf.EndRow()
        End Select
        '
        '-------------------------------------------------------------------------------
        ' Manipulation 1: Affichage Résultats - Hauteur utile section acier
        '-------------------------------------------------------------------------------
        '
        rtf.BeginRow(70, 70, 70, 70, 70)
        '
        rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        ' Effective depth row: d is shown times 100 under cm, so d = 0.18 prints "18.0".
        rtf.BeginCell(True)
        rtf.WriteString("d")
        rtf.EndCell()
        '
        rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm")
        rtf.EndCell()

        rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((d * 100).ToString("#,##0.0"))
        rtf.EndCell()
        '
        rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("hauteur utile")
        rtf.EndCell()
        '
        rtf.EndRow()
        '
        '-------------------------------------------------------------------------------
        ' Manipulation 2: Affichage Résultats - µ limite
        '-------------------------------------------------------------------------------
        '
        rtf.BeginRow(70, 70, 70, 70, 70)
        '
        rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' str(1) is the value shown as µ limite and str(2) the one shown as µ, both to four
        ' decimals. The pivot test here and the stress branch in Manipulation 7 both depend on
        ' these two slots.
        rtf.WriteString("µ limite")
        rtf.EndCell()
        '
        rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(" ")
        rtf.EndCell()

        rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(str(1).ToString("#0.0000"))
        rtf.EndCell()
        '
        rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("moment réduit limite AB")
        rtf.EndCell()
        '
        rtf.EndRow()
        '
        rtf.BeginRow(70, 70, 70, 70, 70)
        '
        rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("µ")
        rtf.EndCell()
        '
        rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(" ")
        rtf.EndCell()

        rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(str(2).ToString("#0.0000"))
        rtf.EndCell()
        '
        If str(2) < str(1) Then
            rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(" < µ limite AB - Calcul en pivot A")
            rtf.EndCell()
            rtf.EndRow()
        Else
            rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(" > µ limite - Calcul en pivot B")
            rtf.EndCell()
            rtf.EndRow()
        End If
        '
        '-------------------------------------------------------------------------------
        ' Manipulation 3: Affichage Résultats - Rapport x/d  z
        '-------------------------------------------------------------------------------
        '
        rtf.BeginRow(70, 70, 70, 70, 70)
        '
        rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' α shows str(3) to four decimals, with no unit.
        rtf.WriteString("α")
        rtf.EndCell()
        '
        rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(" ")
        rtf.EndCell()

        rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString(str(3).ToString("#0.0000"))
        rtf.EndCell()
        '
        rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Rapport x/d (axe neutre/hauteur utile)")
        rtf.EndCell()
        '
        rtf.EndRow()
        '
        rtf.BeginRow(70, 70, 70, 70, 70)
        '
        rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' Zu shows str(4) times 100 under cm with "#0.0", which has no group separator, so 0.162
        ' prints "16.2".
        rtf.WriteString("Zu")
        rtf.EndCell()
        '
        rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm ")
        rtf.EndCell()

        rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString((str(4) * 100).ToString("#0.0"))
        rtf.EndCell()
        '
        rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("bras de levier ")
        rtf.EndCell()
        '
        rtf.EndRow()
        '
        '-------------------------------------------------------------------------------
        ' Manipulation 4: Affichage Résultats - As min flexion
        '-------------------------------------------------------------------------------
        '
        Dim Asmin_max_flex As Double
        ' Asmin_max_flex starts at 0 from its Dim. It is handed to Pourcent_mini_acier_flexion
        ' together with i1 and d only when j = 1, so the "As min" row appears only for the span
        ' case, and support cases show just their steel area.
        Select Case j
            Case 1
                rtf.BeginRow(70, 70, 70, 70, 70)
                '
                rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("As inf")
                rtf.EndCell()
                '
                rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("cm²/ml")
                rtf.EndCell()

                rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                ' The steel area is str(5) times 10000 under cm²/ml, so 0.000452 prints "4.52".
                ' Every j reads the same slot; only the label and the note change.
                rtf.WriteString((str(5) * 10000).ToString("#,##0.00"))
                rtf.EndCell()
                '
                rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("section acier armature inférieure ")
                rtf.EndCell()
                '
                rtf.EndRow()
                '
                Pourcent_mini_acier_flexion(i1, d, Asmin_max_flex)
                '
                rtf.BeginRow(70, 70, 70, 70, 70)
                '
                rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("As min")
                rtf.EndCell()
                '
                rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("cm²/ml")
                rtf.EndCell()

                rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                ' Shows whatever Asmin_max_flex holds after the call above, scaled by 10000 like
                ' str(5).
                rtf.WriteString((Asmin_max_flex * 10000).ToString("#,##0.00"))
                rtf.EndCell()
                '
                rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("section d'acier minimale")
                rtf.EndCell()
                '
                rtf.EndRow()

            Case 2
                rtf.BeginRow(70, 70, 70, 70, 70)
                '
                rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("As sup G")
                rtf.EndCell()
                '
                rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("cm²/ml")
                rtf.EndCell()

                rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                ' Left-support top steel reads the same str(5) slot as the span case.
                rtf.WriteString((str(5) * 10000).ToString("#,##0.00"))
                rtf.EndCell()
                '
                rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("section acier armature supérieure sur appui gauche")
                rtf.EndCell()
                '
                rtf.EndRow()

            Case 3
                rtf.BeginRow(70, 70, 70, 70, 70)
                '
                rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("As sup Dr")
                rtf.EndCell()
                '
                rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("cm²/ml")
                rtf.EndCell()

                rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                ' Right-support top steel, again from str(5).
                rtf.WriteString((str(5) * 10000).ToString("#,##0.00"))
                rtf.EndCell()
                '
                rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("section acier armature supérieure sur appui droit")
                rtf.EndCell()
                '
                rtf.EndRow()

            Case 4
                rtf.BeginRow(70, 70, 70, 70, 70)
                '
                rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("As sup ")
                rtf.EndCell()
                '
                rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("cm²/ml")
                rtf.EndCell()

                rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                ' The j = 4 top steel also comes from str(5).
                rtf.WriteString((str(5) * 10000).ToString("#,##0.00"))
                rtf.EndCell()
                '
                rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("section acier armature supérieure sur appui Haut et/ou Bas")
                rtf.EndCell()
                '
                rtf.EndRow()
        End Select
        '
        '-------------------------------------------------------------------------------
        ' Manipulation 5: Affichage Résultats - déformations béton
        '-------------------------------------------------------------------------------
        '
        rtf.BeginRow(70, 70, 70, 70, 70)
        '
        rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("εc")
        rtf.EndCell()
        '
        rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("‰")
        rtf.EndCell()

        rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' str(6) is shown without scaling under ‰, so it must already be in per mille. For
        ' example, 3.5 prints "3.50".
        rtf.WriteString(str(6).ToString("#,##0.00"))
        rtf.EndCell()
        '
        rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("déformation maximale béton")
        rtf.EndCell()
        '
        rtf.EndRow()
        '
        '-------------------------------------------------------------------------------
        ' Manipulation 6: Affichage Résultats - déformations acier
        '-------------------------------------------------------------------------------
        '
        rtf.BeginRow(70, 70, 70, 70, 70)
        '
        rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("εs")
        rtf.EndCell()
        '
        rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("‰")
        rtf.EndCell()

        rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' str(7) is shown as is under ‰. str(8) is joined into the note as the yield-strain
        ' reference, with the same two-decimal format.
        rtf.WriteString(str(7).ToString("#0.00"))
        rtf.EndCell()
        '
        rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("déformation maximale acier - Limite plasticité = " & str(8).ToString("#0.00") & "‰")
        rtf.EndCell()
        '
        rtf.EndRow()
        '
        '-------------------------------------------------------------------------------
        ' Manipulation 7: Affichage Résultats - contraintes acier
        '-------------------------------------------------------------------------------
        '
        If str(2) < str(1) Then
            ' There are three outcomes. Pivot A (the same test as Manipulation 2) prints only σs =
            ' str(10), with str(11) as the comparison value. Otherwise, str(9) = -1000 prints
            ' "S.O." for As corrigé. In every other case both σs and As corrigé = str(9)*10000 are
            ' printed.
            rtf.BeginRow(70, 70, 70, 70, 70)
            '
            rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("σs")
            rtf.EndCell()
            '
            rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("MPa")
            rtf.EndCell()

            rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(str(10).ToString("#,##0.00"))
            rtf.EndCell()
            '
            rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' str(11) is formatted with one decimal and placed in the note, so the reader can
            ' compare it with σs in the value column.
            rtf.WriteString("modélisation avec palier incliné ( à comparer à " & str(11).ToString("#0.0") & "MPa)")
            rtf.EndCell()
            '
            rtf.EndRow()
            '
        ElseIf str(9) = -1000 And str(2) >= str(1) Then
            ' Reached only when str(2) >= str(1), because the first branch takes every other case.
            ' str(9) is compared with -1000 exactly, so the code that fills the array must store
            ' that exact Double for this row to appear.
            rtf.BeginRow(70, 70, 70, 70, 70)
            '
            rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("As corrigé")
            rtf.EndCell()
            '
            rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("cm²/ml")
            rtf.EndCell()

            rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' The text "S.O." takes the place of a number in the value column, so str(9) is not
            ' printed in this case.
            rtf.WriteString("S.O.")
            rtf.EndCell()
            '
            rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("εs > εud - utilisation de la branche horizontale")
            rtf.EndCell()
            '
            rtf.EndRow()
        Else
            ' This branch runs when pivot B applies and str(9) holds a real area. It prints the
            ' stress row first and then the corrected steel area.
            rtf.BeginRow(70, 70, 70, 70, 70)
            '
            rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("σs")
            rtf.EndCell()
            '
            rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("MPa")
            rtf.EndCell()

            rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(str(10).ToString("#,##0.00"))
            rtf.EndCell()
            '
            rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("modélisation avec palier incliné ( à comparer à " & str(11).ToString("#0.0") & "MPa)")
            rtf.EndCell()
            '
            rtf.EndRow()
            '
            rtf.BeginRow(70, 70, 70, 70, 70)
            '
            rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("As corrigé")
            rtf.EndCell()
            '
            rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("cm²/ml")
            rtf.EndCell()

            rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' The corrected area is str(9) times 10000 under cm²/ml, so 0.000398 prints "3.98".
            rtf.WriteString((str(9) * 10000).ToString("#,##0.00"))
            rtf.EndCell()
            '
            rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("section acier armature optimisée")
            rtf.EndCell()
            '
            rtf.EndRow()
        End If
        '
        If (i1 = 1 And j = 2 And General.Aff.Reprise_M0_1_porteur = True) Or
           (i1 = PlanCont.Count And j = 3 And General.Aff.Reprise_M0_1_porteur = True) Then
        Else

            '-------------------------------------------------------------------------------
            ' Manipulation 8:  As sens NON porteur
            '-------------------------------------------------------------------------------
            '
            If j = 1 Or
               ((j = 2 Or j = 3) And General.Aff.HA_Trans_Appui) Then
                ' The transverse section is written only when neither the left support of the
                ' first span nor the right support of the last span is under Reprise_M0_1_porteur;
                ' that case goes to the empty Then branch above. Even then it is written only for
                ' j = 1, or for j = 2 or 3 when HA_Trans_Appui is set, so j = 4 never shows it.
                rtf.BeginRow(70, 70, 70, 70, 70)
                '
                rtf.DeclareCell(8600, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("Sens NON porteur suivant Y")
                rtf.EndCell()
                '
                rtf.EndRow()

                rtf.BeginRow(70, 70, 70, 70, 70)
                '
                rtf.DeclareCell(1200, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("As requis")
                rtf.EndCell()
                '
                rtf.DeclareCell(900, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("cm²/ml")
                rtf.EndCell()

                rtf.DeclareCell(1000, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                ' str(12) is read only in this block, and it is scaled like the other areas:
                ' 0.000090 prints "0.90" under cm²/ml.
                rtf.WriteString((str(12) * 10000).ToString("#,##0.00"))
                rtf.EndCell()
                '
                rtf.DeclareCell(5500, To_Rtf.RtfColor.Black, To_Rtf.RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString("section acier armature inférieure suivant Y (=20%)")
                rtf.EndCell()
                '
                rtf.EndRow()
            End If
        End If
        '
        rtf.WriteEndGroup()
        '
    End Sub
End Module
