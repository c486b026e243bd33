Partial Module Affichage_Coffrage_Ferraillage
    Private Sub Figure8(g As Graphics, Support As Integer, pen As Pen, brush As Brush, font As Font, L As Double, X As Single, Y As Single, Forme As Integer, n As Integer, La As Double, Lb As Double, Lc As Double)
    End Sub
    Private Sub Figure6(g As Graphics, Support As Integer, pen As Pen, brush As Brush, font As Font, L As Double, X As Single, Y As Single, L11 As Double)
    End Sub
    Private Sub Figure7(g As Graphics, Support As Integer, pen As Pen, brush As Brush, font As Font, L As Double, X As Single, Y As Single, L13 As Double, L21 As Double)
    End Sub
    Private Sub Figure2(g As Graphics, Support As Integer, pen As Pen, brush As Brush, font As Font, L As Double, X As Single, Y As Single, L11 As Double, L21 As Double)
    End Sub
    Private Sub Figure9(g As Graphics, Support As Integer, pen As Pen, brush As Brush, font As Font, L As Double, X As Single, Y As Single, L21 As Double)
    End Sub
    Private Sub Figure10(g As Graphics, Support As Integer, pen As Pen, brush As Brush, font As Font, L As Double, X As Single, Y As Single, L11 As Double)
    End Sub
    Public Sub Affichage_Nomenclature_Acier(g As Graphics, Support As Integer, Niveau As Integer, largeur As Integer, hauteur As Integer)
    End Sub
End Module
