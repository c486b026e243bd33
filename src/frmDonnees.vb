''' <summary>
''' Data window that frmPlancher opens at start as its maximised MDI child: the input data and the
''' loads on the left, the formwork plan of the slab on the right. New and Open replace the global
''' objects, so every listing reads PlanCont, Combinaisons, bet, aci and Aff afresh.
''' </summary>
Public Class frmDonnees

    ' Labels of the note (General.vb): Charge.Nature 1 to 9 and Combinaison.Type 1 to 4.
    Private ReadOnly Natures() As String = {"", "Permanente", "Exploit. Cat. A/B", "Exploit. Cat. C/D", "Exploit. Cat. E",
                                            "Exploit. Cat. F", "Exploit. Cat. G", "Exploit. Cat. H", "Neige", "Vent"}
    Private ReadOnly TypesComb() As String = {"", "ELU STR", "ELU EQU", "ELS caractéristique", "ELS quasi-permanent"}

    Private Sub frmDonnees_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Actualisation(sender, e)
        ' The data windows (Géométrie, Charges…) are top-level windows: closing them activates the
        ' main window, and the listings then show what they have changed.
        AddHandler Me.MdiParent.Activated, AddressOf Actualisation
    End Sub

    Private Sub Actualisation(ByVal sender As Object, ByVal e As EventArgs)
        Affichage_Données()
        Affichage_Charges()
        Pb1.Refresh()
    End Sub

    ''' <summary>
    ''' Lists per span the dimensions (m), the thickness and supports (cm), the model and the steel
    ''' type, then the materials.
    ''' </summary>
    Public Sub Affichage_Données()
        Dim El As String = String.Empty
        TvDonnees.BeginUpdate()
        TvDonnees.Nodes.Clear()
        If PlanCont.Count = 0 Then TvDonnees.Nodes.Add("Aucune donnée - renseigner la géométrie")
        For i = 1 To PlanCont.Count
            With PlanCont(i - 1)
                Dim n As TreeNode = TvDonnees.Nodes.Add("Travée n°" & i.ToString & " : " & .Nom)
                n.Nodes.Add("Portée: " & .Lx.ToString("#0.00") & " m suivant X et " & .Ly.ToString("#0.00") & " m suivant Y")
                If .Prefa Then
                    n.Nodes.Add("Dalle coulée sur prédalles préfabriquées - hauteur totale: " & (.H * 100).ToString("#0.#") & "cm")
                    n.Nodes.Add("Prédalles - hauteur " & (.Prefa_h * 100).ToString("#0.#") & "cm")
                Else
                    n.Nodes.Add("Dalle pleine coulée en place - hauteur: " & (.H * 100).ToString("#0.#") & "cm")
                End If
                El = If(.modele_calcul = 2, "Dalle portant dans les 2 sens", "Dalle portant dans un seul sens")
                n.Nodes.Add(El & If(.Isostatique, " - travée isostatique", ""))
                n.Nodes.Add("Appui gauche: " & Appui(.LappG, .AppuiG))
                n.Nodes.Add("Appui droit: " & Appui(.LappD, .AppuiD))
                n.Nodes.Add("Appui haut: " & Appui(.LappH, .AppuiH))
                n.Nodes.Add("Appui bas: " & Appui(.LappB, .AppuiB))
                Select Case .Type_Acier_Travée
                    Case 1
                        n.Nodes.Add("Armatures treillis soudé")
                    Case 2
                        n.Nodes.Add("Armatures barres haute adhérence")
                    Case Else
                        n.Nodes.Add("Armatures non choisies")
                End Select
            End With
        Next
        Dim m As TreeNode = TvDonnees.Nodes.Add("Matériaux")
        ' Cement class 0/1/2 is S/N/R and ductility class 1/2/3 is A/B/C; 0 (not set) shows nothing.
        El = Mid("SNR", bet.Classe + 1, 1)
        m.Nodes.Add("béton - fck = " & bet.fck.ToString & " MPa - diamètre granulat: " & (bet.dg * 1000).ToString & " mm - Classe ciment: " & El)
        El = Mid(" ABC", aci.classe + 1, 1)
        m.Nodes.Add("acier - fyk = " & aci.fyk.ToString & " MPa - classe ductilité " & El)
        m.Nodes.Add("γc = " & bet.γcd.ToString("#0.00") & " - γs = " & aci.γsd.ToString("#0.00"))
        TvDonnees.ExpandAll()
        TvDonnees.EndUpdate()
    End Sub

    ''' <summary>Support width in cm and its type: 1 béton, 2 maçonnerie.</summary>
    Private Function Appui(ByVal Largeur As Double, ByVal Type As Integer) As String
        Return (Largeur * 100).ToString("#0.#") & " cm" & If(Type = 2, " maçonnerie", " béton")
    End Function

    ''' <summary>
    ''' Lists per span the loads (daN/m² and m, as in the note), then the combinations grouped by
    ''' number, each span's terms written "1.35.[1]+1.50.[2]" (factor and load position).
    ''' </summary>
    Public Sub Affichage_Charges()
        Dim El As String = String.Empty
        TvCharges.BeginUpdate()
        TvCharges.Nodes.Clear()
        If PlanCont.Count = 0 Then TvCharges.Nodes.Add("Aucune charge - renseigner la géométrie")
        For i = 1 To PlanCont.Count
            Dim n As TreeNode = TvCharges.Nodes.Add("Travée n°" & i.ToString & " - daN/m² et m")
            If PlanCont(i - 1).Chge.Count = 0 Then n.Nodes.Add("Aucune charge")
            For Each C As Charge In PlanCont(i - 1).Chge
                El = If(C.Nature >= 1 And C.Nature <= 9, Natures(C.Nature), "")
                El = C.Num.ToString & " - " & El & If(C.suspendue = 2, " - Inférieure", " - Supérieure")
                Dim c1 As TreeNode = n.Nodes.Add(El & " - Schéma " & C.schem.ToString)
                c1.Nodes.Add("P1 ou P = " & (C.P1 * 1000 * 100).ToString("#,##0.0"))
                If PlanCont(i - 1).modele_calcul = 2 Then
                    c1.Nodes.Add("Ox = " & C.Ox.ToString("#0.000") & " - Oy = " & C.Oy.ToString("#0.000") & " - lx = " & C.Lx.ToString("#0.000") & " - ly = " & C.Ly.ToString("#0.000"))
                ElseIf C.schem <> 1 Then
                    c1.Nodes.Add("P2 = " & (C.P2 * 1000 * 100).ToString("#,##0.0") & " - a = " & C.a.ToString("#0.000") & " - b = " & C.b.ToString("#0.000") & " - c = " & C.c.ToString("#0.000") & " - d = " & C.d.ToString("#0.000"))
                End If
            Next
        Next
        Dim m As TreeNode = TvCharges.Nodes.Add("Combinaisons")
        If Combinaisons.Count = 0 Then m.Nodes.Add("Aucune combinaison")
        For Each Num In Combinaisons.Select(Function(c) c.Num).Distinct().OrderBy(Function(k) k)
            Dim Termes = Combinaisons.Where(Function(c) c.Num = Num).ToList()
            El = If(Termes(0).Type >= 1 And Termes(0).Type <= 4, TypesComb(Termes(0).Type), "")
            Dim c1 As TreeNode = m.Nodes.Add(Num.ToString & "  -  " & El)
            For Each Trav In Termes.Select(Function(c) c.Trav).Distinct().OrderBy(Function(k) k)
                c1.Nodes.Add("Travée n°" & Trav.ToString & ": " & String.Join("+", Termes.Where(Function(c) c.Trav = Trav).Select(Function(c) c.Pond.ToString("0.00") & ".[" & c.Charge.ToString("#") & "]")))
            Next
        Next
        TvCharges.ExpandAll()
        TvCharges.EndUpdate()
    End Sub

    ''' <summary>
    ''' Formwork plan (Niveau 0) in the screen layout (Support 2). That layout keeps 320 pixels on the
    ''' right for a steel schedule that level 0 does not draw, so they are added to centre the plan.
    ''' </summary>
    Private Sub Pb1_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Pb1.Paint
        If PlanCont.Count = 0 Then Exit Sub
        Try
            Affichage_Dalle_Pleine(e.Graphics, 2, 0, Pb1.Width + 320, Pb1.Height)
        Catch ex As Exception
            ' An exception inside Paint would turn the box into a red cross: the plan is not drawn.
        End Try
    End Sub

    Private Sub Pb1_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Pb1.Resize
        Pb1.Invalidate()
    End Sub

End Class
