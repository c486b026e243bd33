' Lets the user edit, one span at a time, the number, Ly and Lx of each precast slab held in
' PlanCont, and draws a scaled plan of all spans with their slabs. LblnbTrav holds the current
' 1-based span index. Every navigation, refresh or OK first writes the grid back into that span
' with Lecture_Tableau, then reloads or repaints from PlanCont. Pb_Paint reads PlanCont directly,
' so grid edits only appear on screen after a successful read and a refresh.
Imports System.Drawing.Drawing2D

Public Class frmPredalDecoup

    ''' <summary>
    ''' Set True by cancel, and False by OK only after the grid has been read without error.
    ''' </summary>
    Public Annuler As Boolean
    Private Sub BtnPlus_Click(sender As Object, e As EventArgs) Handles BtnPlus.Click
        Dim Verif As Boolean = True
        Dim i As Integer = CInt(LblnbTrav.Text)
        ' Saves the current span before moving; a conversion error leaves the user on the same
        ' span.
        Lecture_Tableau(i, Verif)
        If Not Verif Then Exit Sub
        i += 1
        ' Guards the upper bound even though Affichage_Tableau hides this button on the last span.
        If i > PlanCont.Count Then Exit Sub
        LblnbTrav.Text = i.ToString
        Affichage_Tableau(i)
        Pb.Refresh()
    End Sub

    Private Sub BtnMoins_Click(sender As Object, e As EventArgs) Handles BtnMoins.Click
        Dim i As Integer
        Dim Verif As Boolean = True
        Dim msg As String = String.Empty

        i = CInt(LblnbTrav.Text)
        ' Span 1 has no predecessor, so nothing is read or changed.
        If i = 1 Then Exit Sub
        Lecture_Tableau(i, Verif)
        If Not Verif Then Exit Sub
        i -= 1
        LblnbTrav.Text = i.ToString
        Affichage_Tableau(i)
        Pb.Refresh()
    End Sub

    Private Sub FrmPredalDecoup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Affichage_Tableau(1)
        BtnMoins.Visible = False
    End Sub

    Private Sub Affichage_Tableau(ByVal i As Integer)
        Dim k As Integer = -1
        Try

            ' With 3 spans, i=1 hides minus and i=3 hides plus; with a single span both are
            ' hidden.
            If i = 1 Then BtnMoins.Visible = False Else BtnMoins.Visible = True
            If i = PlanCont.Count Then BtnPlus.Visible = False Else BtnPlus.Visible = True

            With PlanCont(i - 1)
                ' One grid row per slab, row k holding slab k of span i (PlanCont is 0-based,
                ' hence i-1).
                DgvPredal.RowCount = .Prefa_nb
                For j As Integer = 1 To .Prefa_nb
                    k += 1
                    DgvPredal.Item(0, k).Value = .Prefa_Num(j - 1).ToString("#0")
                    DgvPredal.Item(1, k).Value = .Prefa_Ly(j - 1).ToString("#0.00")
                    DgvPredal.Item(2, k).Value = .Prefa_Lx(j - 1).ToString("#0.00")
                Next
            End With

        Catch ex As Exception
            ' A failure here leaves the rows written so far in the grid.
            MessageBox.Show("Erreur lors de l'écriture du tableau:" & Environment.NewLine &
                            ex.Message, "Affichage géométrie prédalles", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Inverse of Affichage_Tableau: copies columns 0, 1 and 2 of each row into Prefa_Num, Prefa_Ly
    ''' and Prefa_Lx of span i. Rows are stored one by one, so an error on a later row keeps the
    ''' earlier rows' new values. Verif is only ever set to False, so callers must pass True.
    ''' </summary>
    Private Sub Lecture_Tableau(i As Integer, ByRef Verif As Boolean)
        Dim k As Integer
        Dim Num As Integer
        Dim Ly As Double
        Dim Lx As Double
        Dim ii As Integer

        Try

            For k = 0 To PlanCont(i - 1).Prefa_nb - 1
                With PlanCont(i - 1)
                    For ii = 0 To 2
                        With DgvPredal
                            Select Case ii
                                ' Cell values are converted implicitly; text that is not a number
                                ' throws and ends in the Catch.
                                Case 0 : Num = .Item(ii, k).Value
                                Case 1 : Ly = .Item(ii, k).Value
                                Case 2 : Lx = .Item(ii, k).Value
                            End Select
                        End With
                    Next
                    .Prefa_Num(k) = Num
                    .Prefa_Ly(k) = Ly
                    .Prefa_Lx(k) = Lx
                End With
            Next
        Catch ex As Exception
            Verif = False
            MessageBox.Show("Erreur lors de la lecture du tableau:" & vbCrLf &
                            ex.Message, "Affichage géométrie prédalles", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub Pb_Paint(sender As Object, e As PaintEventArgs) Handles Pb.Paint

        Dim G As Graphics = e.Graphics
        Dim PenL As Pen = New Pen(Color.Black, 1)
        Dim Police As Font = New Font("Times New Roman", 9.0!, FontStyle.Regular)
        Dim Brush As SolidBrush = New SolidBrush(Color.Black)
        Dim wPB As Integer = Pb.Width
        Dim hPB As Integer = Pb.Height
        ' Lt starts at the first span's LappG and gains Lx+LappD per span, giving the total plan
        ' length. LtMax is the largest Ly.
        Dim Lt As Double = PlanCont(0).LappG
        Dim LtMax As Double
        Dim ech As Double
        Dim hLibre As Double
        Dim i As Integer, j As Integer
        Dim x1 As Single, y1 As Single, x2 As Single, y2 As Single, y11 As Single, y22 As Single
        Dim i_x As Single, i_y As Single
        Dim num As Integer
        Dim txt As String
        Dim txtSize As SizeF

        For Each P As Plancher In PlanCont
            Lt = Lt + P.Lx + P.LappD
            If LtMax < P.Ly Then LtMax = P.Ly
        Next

        ' Fits the length into 80% of the width, then shrinks if the height would exceed 80%. E.g.
        ' width 500 and Lt 10 give ech 40; with LtMax 8 and height 300, 320 > 240, so ech becomes
        ' 30.
        ech = (wPB * 0.8) / Lt
        If LtMax * ech > 0.8 * hPB Then
            ech = (0.8 * hPB) / LtMax
        End If

        ' y1 serves as the 5% left margin in x. y22 centres the drawing vertically using LtMax
        ' only.
        y1 = 0.05 * wPB : hLibre = hPB - ech * LtMax : y22 = hLibre / 2

        'Traçage travée 1
        x1 = y1 : y11 = y22 : x2 = y1 + ech * (PlanCont(0).LappG + PlanCont(0).Lx + PlanCont(0).LappD)
        ' Outer outline: the first span with both supports, extended span by span below.
        G.DrawLine(PenL, x1, y11, x2, y11)
        y2 = y22 + ech * (PlanCont(0).LappH + PlanCont(0).Ly + PlanCont(0).LappB)
        G.DrawLine(PenL, x1, y2, x2, y2)

        For i = 1 To PlanCont.Count - 1
            x1 = x2 + ech * (PlanCont(i).Lx + PlanCont(i).LappD)
            G.DrawLine(PenL, x2, y11, x1, y11)
            G.DrawLine(PenL, x2, y2, x1, y2)
            x2 = x1
        Next

        G.DrawLine(PenL, y1, y22, y1, y2)  'Dessin ligne fin rive gauche
        G.DrawLine(PenL, x2, y22, x2, y2)  'Dessin ligne fin rive droite

        'Traçage rectangle poutre(s) principale(s)
        x1 = y1 + ech * PlanCont(0).LappG
        y11 = y22 + ech * PlanCont(0).LappH
        ' Inner rectangles mark the clear Lx by Ly area of each span, shifted by the previous
        ' span's LappD.
        x2 = y1 + ech * (PlanCont(0).LappG + PlanCont(0).Lx)
        y2 = y22 + ech * (PlanCont(0).LappH + PlanCont(0).Ly)
        G.DrawLine(PenL, x1, y11, x2, y11)
        G.DrawLine(PenL, x1, y2, x2, y2)
        G.DrawLine(PenL, x1, y11, x1, y2)
        G.DrawLine(PenL, x2, y11, x2, y2)

        For i = 1 To PlanCont.Count - 1
            x2 = x2 + ech * PlanCont(i - 1).LappD
            x1 = x2 + ech * PlanCont(i).Lx

            G.DrawLine(PenL, x2, y11, x1, y11)
            G.DrawLine(PenL, x2, y2, x1, y2)
            G.DrawLine(PenL, x2, y11, x2, y2)
            G.DrawLine(PenL, x1, y11, x1, y2)

            x2 = x1
        Next

        'Traçage prédalles
        Dim PenR As Pen = New Pen(Color.Red, 1)

        PenR.DashStyle = Drawing2D.DashStyle.Dash

        ' Slabs overrun the clear span by their bearing lengths Prefa_ReposG and Prefa_ReposD.
        x1 = y1 + ech * (PlanCont(0).LappG - PlanCont(0).Prefa_ReposG)
        x2 = y1 + ech * (PlanCont(0).LappG + PlanCont(0).Lx + PlanCont(0).Prefa_ReposD)

        For i = 0 To PlanCont.Count - 1
            ' Slabs of a span are stacked downward from LappH, separated by Prefa_esp.
            y11 = y22 + ech * PlanCont(i).LappH

            For j = 0 To PlanCont(i).Prefa_nb - 1
                y2 = y11 + ech * PlanCont(i).Prefa_Ly(j)
                G.DrawLine(PenR, x1, y11, x2, y11)
                G.DrawLine(PenR, x1, y2, x2, y2)
                G.DrawLine(PenR, x1, y11, x1, y2)
                G.DrawLine(PenR, x2, y11, x2, y2)

                i_x = (x1 + x2) / 2 : i_y = (y11 + y2) / 2
                G.FillEllipse(Brushes.White, i_x - 10, i_y - 10, 20, 20)
                G.DrawEllipse(PenL, i_x - 10, i_y - 10, 20, 20)
                ' Label is span*10+slab, e.g. span 2, slab 3 gives 23.
                num = ((i + 1) * 10) + (j + 1)
                txt = num.ToString("#")
                txtSize = G.MeasureString(txt, Police)
                G.DrawString(txt, Police, Brush, i_x - txtSize.Width / 2, i_y - txtSize.Height / 2)
                y11 = y2 + ech * PlanCont(i).Prefa_esp
            Next

            ' Leaving on the last span avoids reading PlanCont(i+1).
            If i = PlanCont.Count - 1 Then Exit Sub

            ' x2 is the clear end plus ReposD. Removing ReposD, crossing LappD and stepping back
            ' the next span's ReposG gives its slab start.
            x1 = x2 + ech * (PlanCont(i).LappD - PlanCont(i).Prefa_ReposD - PlanCont(i + 1).Prefa_ReposG)
            x2 = x1 + ech * (PlanCont(i + 1).Prefa_ReposG + PlanCont(i + 1).Lx + PlanCont(i + 1).Prefa_ReposD)

        Next

    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click

        Dim Verif As Boolean = True
        ' The span on screen is stored like on + / -; on a read error the window stays open.
        Lecture_Tableau(CInt(LblnbTrav.Text), Verif)
        If Not Verif Then Exit Sub
        Annuler = False
        Me.Close()
        Me.Dispose()
        Me.Finalize()
    End Sub

    ''' <summary>
    ''' The picture is redrawn even if the read failed, showing whatever rows were stored.
    ''' </summary>
    Private Sub BtnRafraichirAffichage_Click(sender As Object, e As EventArgs) Handles btnRafraichirAffichage.Click
        Dim Verif As Boolean = True
        Lecture_Tableau(CInt(LblnbTrav.Text), Verif)
        Pb.Refresh()
    End Sub

    Private Sub BtnAnnuler_Click(sender As Object, e As EventArgs) Handles BtnAnnuler.Click

        Annuler = True
        Me.Close()
        Me.Dispose()
        Me.Finalize()
    End Sub

End Class
