''' <summary>
''' Displays moment curves for one i_trav position and one ELU Fondamental combination at a time.
''' The constructor takes a display mode and the result arrays, and copies each into an array owned
''' by the form through the Transfert overloads, so later changes to the caller's arrays do not
''' reach the form. The PbImage Paint handler passes these arrays, i_trav and i_comb to
''' Affichage_Courbes_Dessin.Affichage_Moment. The combo box, the radio button and the previous and
''' next buttons only change i_trav or i_comb and then force a repaint. i_trav runs from 1 to
''' General.PlanCont.Count.
''' </summary>
Public Class FrmCourbe
    Dim i_trav As Integer = 1
    Dim i_comb As Integer = 0
    Dim ELU_ELS As Integer = 1
    Dim Affichage_Effort As Integer
    Dim M(,,) As Double
    Dim m1d(,,) As Double
    Dim m2d(,,) As Double
    Dim m3d(,,) As Double
    Dim Mmax(,,) As Double
    Dim Mmin(,,) As Double
    Dim x1MAX(,) As Integer
    Dim Mur(,,,) As Double
    Dim ΔM(,) As Double

    Public Sub New(ByVal Effort As Integer, ByVal T_M(,,) As Double, ByVal T_Mmax(,,) As Double, _
                   ByVal T_Mmin(,,) As Double, ByVal T_M1d(,,) As Double, ByVal T_M2d(,,) As Double, _
                   ByVal T_M3d(,,) As Double, ByVal T_Mur(,,,) As Double, ByVal T_x1MAX(,) As Integer, _
                   ByVal T_ΔM(,) As Double)
        InitializeComponent()
        ' A value of 1 selects moment display; any other value sets the shear title in Load, and
        ' Paint then draws nothing.
        Affichage_Effort = Effort
        Transfert(T_Mur, Mur)
        Transfert(T_M, M)
        Transfert(T_M1d, m1d)
        Transfert(T_M2d, m2d)
        Transfert(T_M3d, m3d)
        Transfert(T_Mmax, Mmax)
        Transfert(T_Mmin, Mmin)
        Transfert(T_x1MAX, x1MAX)
        Transfert(T_ΔM, ΔM)
    End Sub
    ''' <summary>
    ''' Copies a four-dimensional array into a newly ReDim'd array with the same upper bounds; every
    ''' loop starts at 1, so any element with a 0 index keeps the Double default of 0 in the copy.
    ''' </summary>
    Private Sub Transfert(ByVal T_F4(,,,) As Double, ByRef S_F4(,,,) As Double)
        Dim Iul, Ie, Ir, Ii As Integer
        Iul = UBound(T_F4, 1)
        Ie = UBound(T_F4, 2)
        Ir = UBound(T_F4, 3)
        Ii = UBound(T_F4, 4)
        ReDim S_F4(Iul, Ie, Ir, Ii)
        For Iu = 1 To Iul
            For Iel = 1 To Ie
                For Ire = 1 To Ir
                    For Iip = 1 To Ii
                        S_F4(Iu, Iel, Ire, Iip) = T_F4(Iu, Iel, Ire, Iip)
                    Next
                Next
            Next
        Next
    End Sub
    Private Sub Transfert(ByVal T_F4(,,) As Double, ByRef S_F4(,,) As Double)
        Dim Iul, Ie, Ir As Integer
        Iul = UBound(T_F4, 1)
        Ie = UBound(T_F4, 2)
        Ir = UBound(T_F4, 3)
        ReDim S_F4(Iul, Ie, Ir)
        For Iu = 1 To Iul
            For Iel = 1 To Ie
                ' Unlike the other overloads, the third index starts at 0, so that slice is copied
                ' too; only the first two dimensions skip index 0.
                For Ire = 0 To Ir
                    S_F4(Iu, Iel, Ire) = T_F4(Iu, Iel, Ire)
                Next
            Next
        Next
    End Sub

    Private Sub Transfert(ByVal T_F4(,) As Integer, ByRef S_F4(,) As Integer)
        Dim Iul, Ie As Integer
        Iul = UBound(T_F4, 1)
        Ie = UBound(T_F4, 2)
        ' ReDim replaces whatever S_F4 referenced, so the field passed ByRef ends up pointing at a
        ' fresh array rather than at the caller's.
        ReDim S_F4(Iul, Ie)
        For Iu = 1 To Iul
            For Iel = 1 To Ie
                S_F4(Iu, Iel) = T_F4(Iu, Iel)
            Next
        Next
    End Sub
    Private Sub Transfert(ByVal T_F4(,) As Double, ByRef S_F4(,) As Double)
        Dim Ie, Ir As Integer
        Ie = UBound(T_F4, 1)
        Ir = UBound(T_F4, 2)
        ReDim S_F4(Ie, Ir)
        For Iel = 1 To Ie
            For Ire = 1 To Ir
                S_F4(Iel, Ire) = T_F4(Iel, Ire)
            Next
        Next
    End Sub
    Private Sub FrmCourbe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ELU_ELS = 1
        ' With a single PlanCont entry there is no next position, so Suivant starts disabled;
        ' i_trav starts at 1, which is why Précédent is hidden.
        If General.PlanCont.Count = 1 Then
            BtnSuivant.Enabled = False
        End If
        Btnprecedent.Visible = False
        ' In moment mode the tangent and shear boxes are disabled; in the other mode both start
        ' checked.
        If Affichage_Effort = 1 Then
            Text = "Affichage des courbes de Moments"
            ChkBTangente.Enabled = False
            ChkBTranchant.Enabled = False
        Else
            Text = "Affichage des courbes d'Efforts Tranchants"
            ChkBTangente.Checked = True
            ChkBTranchant.Checked = True
        End If
        Additems()
    End Sub
    ''' <summary>
    ''' Refills the combo with one entry per General.Aff.ELU combination, numbered from 1, so entry
    ''' k sits at SelectedIndex k-1; i_comb changes only when the user selects an entry.
    ''' </summary>
    Private Sub Additems()
        Dim debE() As Integer
        ReDim debE(3)
        Dim Iu As Integer
        CBoxAffichage.Items.Clear()
        For Iu = 1 To General.Aff.ELU Step 1
            CBoxAffichage.Items.Add("Combinaison ELU Fondamental - N°" & Iu)
        Next
    End Sub

    Private Sub Image_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PbImage.Paint
        Dim g As Graphics = e.Graphics

        ' Only moment mode draws; for any other Affichage_Effort the picture box stays blank.
        If Affichage_Effort = 1 Then
            Dim Lar As Integer = PbImage.Width
            Dim Ls As Integer = PbImage.Height

            ' Visibility is recalculated from i_trav on every repaint, so Précédent hides again
            ' whenever position 1 is reached.
            If i_trav = 1 Then
                Btnprecedent.Visible = False
            Else
                Btnprecedent.Visible = True
            End If
            ' i_comb is still 0 until an entry is picked in CBoxAffichage; Lar and Ls give the
            ' picture box size in pixels.
            Affichage_Courbes_Dessin.Affichage_Moment(g, i_trav, 1, i_comb, Lar, Ls, 1, M, Mmax, Mmin, m1d, m2d, m3d, Mur, x1MAX, ΔM)
        Else

        End If
    End Sub

    Private Sub RbtnELUFond_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnELUFond.CheckedChanged
        ' Additems runs only on a transition to True, so the uncheck half of the toggle in the
        ' navigation buttons does nothing here.
        If RbtnELUFond.Checked = True Then Additems()
    End Sub

    Private Sub RbtnELUAccid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnELUAccid.CheckedChanged
        Gestion_Coches()
    End Sub

    Private Sub RbtnELS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnELS.CheckedChanged
        Gestion_Coches()
    End Sub

    Private Sub ChkBTranchant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkBTranchant.CheckedChanged
        Gestion_Coches()
    End Sub

    Private Sub ChkBTangente_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkBTangente.CheckedChanged
        Gestion_Coches()
    End Sub

    Private Sub CBoxAffichage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoxAffichage.SelectedIndexChanged
        If RbtnELUFond.Checked = True Then
            ELU_ELS = 1
            ' Example: picking the third entry gives SelectedIndex 2, so i_comb = 3, matching its
            ' label N°3.
            i_comb = CBoxAffichage.SelectedIndex + 1
        End If
        PbImage.Refresh()
    End Sub
    Private Sub Gestion_Coches()

    End Sub
    Private Sub Btnprecedent_Click(sender As Object, e As EventArgs) Handles Btnprecedent.Click
        ' i_trav never drops below 1; at 1 the click only repaints.
        If i_trav = 1 Then
            i_trav = 1
        Else
            i_trav = i_trav - 1
            If i_trav = 1 Then
                Btnprecedent.Enabled = False
            End If
            If Not i_trav = General.PlanCont.Count Then
                BtnSuivant.Enabled = True
            End If
            ' Unchecking and then rechecking guarantees a CheckedChanged with Checked = True even
            ' when the button was already checked, which reruns Additems for the new position.
            RbtnELUFond.Checked = False
            RbtnELUFond.Checked = True
        End If
        PbImage.Refresh()
    End Sub

    Private Sub BtnSuivant_Click(sender As Object, e As EventArgs) Handles BtnSuivant.Click
        ' Example with PlanCont.Count = 3: from i_trav = 2 a click gives 3, disables Suivant and
        ' enables Précédent; a further click leaves i_trav at 3.
        If i_trav = General.PlanCont.Count Then
            i_trav = General.PlanCont.Count
            BtnSuivant.Enabled = False
        Else
            i_trav = i_trav + 1
            If i_trav = General.PlanCont.Count Then
                BtnSuivant.Enabled = False
            End If
            Btnprecedent.Enabled = True
            RbtnELUFond.Checked = False
            RbtnELUFond.Checked = True
        End If
        PbImage.Refresh()
    End Sub
End Class
