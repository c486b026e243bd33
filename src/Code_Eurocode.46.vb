' Computes total bar lengths for a slab's span reinforcement, storing each bar's length in Lacier2
' and copying it to Lacier1. Each length is the sum of the six segment lengths L11acier to
' L23acier plus either the distance X2acier − X1acier or, for an end-of-span bar when
' Lit2CouvertureTravee is set, the slab length Lx. The uniform routine covers both the X layers
' (LitInf) and the Y layers (LitInf_Y). It can also split a single long Y layer into two lapped
' bars. Results are written back into the Plancher passed by reference.
Partial Module Code_Eurocode
  ''' <summary>
  ''' The outer loop runs once per entry of Interval_Ainf, and each pass recomputes the same values
  ''' from the same inputs, so one pass gives the final result; if Interval_Ainf is empty nothing is
  ''' written.
  ''' </summary>
  Private Sub Repartition_Transversale_TS_Travée(ByRef dalle As Plancher)
    'Défini la répartion des TS transversales selon LineHor définie par Utilisateur
    With dalle
      Dim Noeud As Integer, i As Integer
      'Génération de TS :
      For i = 1 To .Interval_Ainf.Count
        For Noeud = 1 To .TS_trav.Count
          With .TS_trav(Noeud - 1)
            ' The case is chosen by each bar's Position field; bars with any other Position keep
            ' their lengths. Example: segments summing 0.6 with X1acier 0.2 and X2acier 4.2 give
            ' 0.6 + 4.0 = 4.6.
            Select Case .Position
              Case 1 'début de travée
                .Lacier2 = .L11acier + .L12acier + .L13acier + .L21acier + .L22acier + .L23acier
                .Lacier2 = .Lacier2 + .X2acier - .X1acier
                .Lacier1 = .Lacier2
              Case 2 'fin de travée
                ' dalle is named explicitly because the inner With block points at the bar, not
                ' the slab.
                If dalle.Lit2CouvertureTravee Then
                  .Lacier2 = .L11acier + .L12acier + .L13acier + .L21acier + .L22acier + .L23acier
                  .Lacier2 += dalle.Lx
                  .Lacier1 = .Lacier2
                Else
                  .Lacier2 = .L11acier + .L12acier + .L13acier + .L21acier + .L22acier + .L23acier
                  .Lacier2 = .Lacier2 + .X2acier - .X1acier
                  .Lacier1 = .Lacier2
                End If
            End Select
          End With
        Next Noeud
      Next i
    End With
  End Sub
  Private Sub Repartition_Uniforme_HA_Travée(ByRef Dalle As Plancher)
    'Défini la répartion des HA uniformes selon LineHor définie par Utilisateur
    Dim Noeud As Integer
    With Dalle
      For Noeud = 1 To .LitInf.Count
        With .LitInf
          ' Unlike the transversal routine, the case follows the list index: the first layer is
          ' treated as span start, the second as span end, and any further layers are left
          ' unchanged.
          Select Case Noeud
            Case 1 'début de travée
              .Item(Noeud - 1).Lacier2 = (.Item(Noeud - 1)).L11acier + (.Item(Noeud - 1)).L12acier + (.Item(Noeud - 1)).L13acier + (.Item(Noeud - 1)).L21acier + (.Item(Noeud - 1)).L22acier + (.Item(Noeud - 1)).L23acier
              .Item(Noeud - 1).Lacier2 = (.Item(Noeud - 1)).Lacier2 + (.Item(Noeud - 1)).X2acier - (.Item(Noeud - 1)).X1acier
              .Item(Noeud - 1).Lacier1 = (.Item(Noeud - 1)).Lacier2
            Case 2 'fin de travée
              If Dalle.Lit2CouvertureTravee Then
                .Item(Noeud - 1).Lacier2 = (.Item((Noeud) - 1)).L11acier + (.Item((Noeud) - 1)).L12acier + (.Item((Noeud) - 1)).L13acier + (.Item((Noeud) - 1)).L21acier + (.Item((Noeud) - 1)).L22acier + (.Item((Noeud) - 1)).L23acier
                .Item(Noeud - 1).Lacier2 += Dalle.Lx
                .Item(Noeud - 1).Lacier1 = (.Item(Noeud - 1)).Lacier2
              Else
                .Item(Noeud - 1).Lacier2 = (.Item(Noeud - 1)).L11acier + (.Item(Noeud - 1)).L12acier + (.Item(Noeud - 1)).L13acier + (.Item(Noeud - 1)).L21acier + (.Item(Noeud - 1)).L22acier + (.Item(Noeud - 1)).L23acier
                .Item(Noeud - 1).Lacier2 = (.Item(Noeud - 1)).Lacier2 + (.Item(Noeud - 1)).X2acier - (.Item(Noeud - 1)).X1acier
                .Item(Noeud - 1).Lacier1 = (.Item(Noeud - 1)).Lacier2
              End If
          End Select
        End With
      Next Noeud
      'BI-DIRECTIONNEL
      For Noeud = 1 To .LitInf_Y.Count
        With .LitInf_Y
          Select Case Noeud
            Case 1 'début de travée
              .Item(Noeud - 1).Lacier2 = (.Item(Noeud - 1)).L11acier + (.Item(Noeud - 1)).L12acier + (.Item(Noeud - 1)).L13acier + (.Item(Noeud - 1)).L21acier + (.Item(Noeud - 1)).L22acier + (.Item(Noeud - 1)).L23acier
              .Item(Noeud - 1).Lacier2 = (.Item(Noeud - 1)).Lacier2 + (.Item(Noeud - 1)).X2acier - (.Item(Noeud - 1)).X1acier
              .Item(Noeud - 1).Lacier1 = (.Item(Noeud - 1)).Lacier2
            Case 2 'fin de travée
              If Dalle.Lit2CouvertureTravee Then
                .Item(Noeud - 1).Lacier2 = (.Item((Noeud) - 1)).L11acier + (.Item((Noeud) - 1)).L12acier + (.Item((Noeud) - 1)).L13acier + (.Item((Noeud) - 1)).L21acier + (.Item((Noeud) - 1)).L22acier + (.Item((Noeud) - 1)).L23acier
                ' The Y layers also add Lx here, the same length used for the X layers.
                .Item(Noeud - 1).Lacier2 += Dalle.Lx
                .Item(Noeud - 1).Lacier1 = (.Item(Noeud - 1)).Lacier2
              Else
                .Item(Noeud - 1).Lacier2 = (.Item(Noeud - 1)).L11acier + (.Item(Noeud - 1)).L12acier + (.Item(Noeud - 1)).L13acier + (.Item(Noeud - 1)).L21acier + (.Item(Noeud - 1)).L22acier + (.Item(Noeud - 1)).L23acier
                .Item(Noeud - 1).Lacier2 = (.Item(Noeud - 1)).Lacier2 + (.Item(Noeud - 1)).X2acier - (.Item(Noeud - 1)).X1acier
                .Item(Noeud - 1).Lacier1 = (.Item(Noeud - 1)).Lacier2
              End If
          End Select
        End With
      Next Noeud
      'Portefeuille: 12m<Ly<=18m: prolongation pour 2ieme lit transversal
      If .Ly > 11.7 And General.aci.Position_Portefeuille Then
        If .LitInf_Y.Count = 1 Then
          Dim Add_Lit2_Traversant As Ferraillage_HA = New Ferraillage_HA
          Add_Lit2_Traversant.nbar = .LitInf_Y(0).nbar
          Add_Lit2_Traversant.φHA = .LitInf_Y(0).φHA
          Add_Lit2_Traversant.Scourant = .LitInf_Y(0).Scourant
          ' The existing layer is capped at 12, and the new bar starts at Ly − 11.95, overlapping
          ' it, plus a lap of 40 bar diameters.
          .LitInf_Y(0).Lacier2 = 12
          .LitInf_Y(0).L13acier = 0.05
          Add_Lit2_Traversant.L13acier = 0.05
          Add_Lit2_Traversant.Lacier2 = .Ly - 11.95 + 40 * .LitInf_Y(0).φHA
          ' Truncates to hundredths and adds one hundredth, so 2.954 becomes 2.96; an exact
          ' hundredth is also raised by 0.01.
          Add_Lit2_Traversant.Lacier2 = (Math.Truncate(Add_Lit2_Traversant.Lacier2 * 100) + 1) / 100
          .LitInf_Y.Add(Add_Lit2_Traversant)
        Else
          ' Reached whenever LitInf_Y does not hold exactly one layer, including when it is empty.
          General.Aff.msg_Avertiss.Add("Module Métré: ajout d'un 2ième lit transversal à un 2ième lit transversal = disposition non implémenté!")
        End If
      End If
    End With
  End Sub
  Private Sub Poubelle()
  End Sub
End Module
