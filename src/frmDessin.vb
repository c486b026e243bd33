' Draws a plan through Affichage_Coffrage_Ferraillage either on the form or on a printed page,
' choosing the routine from frmPlancher.Niveau. Levels 1 to 3 and 5 use Affichage_Dalle_Pleine,
' level 4 uses Predalle on screen only, and any other level draws nothing. The screen path passes
' the form size with mode 1, and the print path passes millimetre A4 dimensions with mode 3.
Imports System.Drawing.Printing
Public Class frmDessin
    Dim Titre As String = String.Empty


    Private Sub frmDessin_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim g As Graphics = e.Graphics
        Dim Lar As Integer
        Dim Ls As Integer
        ' Me.Width and Me.Height include the border and title bar, so the size passed is the outer
        ' size of the form.
        Lar = Me.Width
        Ls = Me.Height

        Select Case frmPlancher.Niveau
            Case 1 To 3, 5
                Affichage_Coffrage_Ferraillage.Affichage_Dalle_Pleine(g, 1, frmPlancher.Niveau, Lar, Ls)
            Case 4
                Affichage_Coffrage_Ferraillage.Predalle(g, 1, Lar, Ls, frmPlancher.NumTrav1, frmPlancher.NumPredal1, frmPlancher.Titre)
        End Select
    End Sub
    Overloads Sub pdoc_PrintPage(ByVal sender As Object, _
            ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
            Handles Pdoc.PrintPage  'Runs for each page
        Dim g As Graphics = e.Graphics
        g.PageUnit = GraphicsUnit.Millimeter

        Dim ps As PageSettings = Pdoc.DefaultPageSettings
        ' This changes Pdoc.DefaultPageSettings itself, which later pages and print jobs use;
        ' setting ps to Nothing only drops the local reference.
        ps.Landscape = True
        ps = Nothing
        Dim Lar As Integer = 210
        Dim Ls As Integer = 297

        Select Case frmPlancher.Niveau
            Case 1 To 3, 5
                ' Ls and Lar are swapped here, so the routine receives 297 and then 210, a
                ' landscape A4 sheet in millimetres.
                Affichage_Coffrage_Ferraillage.Affichage_Dalle_Pleine(g, 3, frmPlancher.Niveau, Ls, Lar)
            Case 4
                MessageBox.Show("Non implémenté")
        End Select
    End Sub
End Class
