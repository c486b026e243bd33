' Cancel disposes and closes the form; OK reads the input, also checks it when the first span's
' steel type is 2, and refreshes every open frmDonnees before closing.
Partial Public Class frmFerraillage
    Inherits System.Windows.Forms.Form

#Region "Boutons d'action"
    ''' <summary>
    ''' Annule les modifications du ferraillage
    ''' </summary>
    Private Sub BtnAnnuler_Click(sender As Object, e As EventArgs) Handles BtnAnnuler.Click
        Me.Dispose()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Valide les réponses de l'utilisateur
    ''' </summary>
    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click

        Dim OK As Boolean = True

        Lecture(OK)
        ' If OK is False after reading, the form stays open and nothing is refreshed.
        If Not OK Then Exit Sub

        If General.PlanCont(0).Type_Acier_Travée = 2 Then
            Verification(OK)
            If Not OK Then Exit Sub
        End If

        ' ToList copies the open forms first, so the loop does not walk the live OpenForms
        ' collection.
        For Each f As frmDonnees In Application.OpenForms.OfType(Of frmDonnees)().ToList()
            f.Affichage_Données()
        Next
        Me.Dispose()
        Me.Close()

    End Sub
#End Region
End Class
