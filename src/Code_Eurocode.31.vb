' Writes RTF report sections span by span over PlanCont: the deflection check of the precast plank
' while the topping is poured, the sizing of the lifting loops, and the reinforcement around
' openings in precast and full slabs. Verification_Deformation writes the table header, then works
' out each span's steel area, depth and length and hands them to Etaie_Critere_deformation. That
' routine computes a cracked-section deflection and passes it to Tab_Verification_deformation to
' be written. The two opening routines classify each opening with position helpers that return
' flags through ByRef arguments, and the precast routine also rewrites each opening's
' _type_chevetre. Results share the one rtf writer, and failed checks are also added to
' Aff.msg_Avertiss.
Partial Module Code_Eurocode
   ''' <summary>
   ''' The header column widths 1200 + 1000 + 1000 + 5500 add up to 8700, the width of the
   ''' single-cell rows written by Tab_Verification_deformation, so the tables line up.
   ''' </summary>
   Private Sub Verification_Deformation(ByRef rtf As To_Rtf.RtfAnsiTextWriter)
      rtf.WriteStartGroup()
      rtf.NewParagraph()
      rtf.FontSize = 12
      rtf.FontSize = 9

      rtf.BeginRow(70, 70, 70, 70, 70)
      rtf.DeclareCell(1200, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
      rtf.BeginCell(True)
      rtf.WriteString("Variables")
      rtf.EndCell()

      rtf.DeclareCell(1000, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
      rtf.BeginCell(True)
      rtf.WriteString("Unité")
      rtf.EndCell()

      rtf.DeclareCell(1000, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
      rtf.BeginCell(True)
      rtf.WriteString("Valeur")
      rtf.EndCell()

      rtf.DeclareCell(5500, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
      rtf.BeginCell(True)
      rtf.WriteString("Observations")
      rtf.EndCell()
      rtf.EndRow()
      rtf.WriteEndGroup()

      ' A1 and d_tot are declared once, outside the loop. A span that takes one of the empty
      ' branches therefore reuses the values left by the previous span, or zero for the first
      ' span.
      Dim A1, d_tot As Double
      For Each pl In PlanCont
         With pl
            ' And does not short-circuit, so both tests always run. IndexOf finds the span's
            ' position by searching the list each time.
            If PlanCont.IndexOf(pl) = 0 And .LappG < 0.05 Then

            ElseIf PlanCont.IndexOf(pl) = PlanCont.Count - 1 And .LappD < 0.05 Then

            Else

               ' For type 1, A1 is the per-metre longitudinal area of one or two mesh entries
               ' looked up in aci. For type 2, the bottom layer areas are divided by Ly to get a
               ' per-metre value. Any other type leaves A1 unchanged.
               Select Case .Type_Acier_Travée
                  Case 1
                     A1 = aci.As_long(.TS_trav(0).indTS)
                     If .TS_trav.Count = 2 Then
                        A1 += aci.As_long(.TS_trav(1).indTS)
                     End If
                  Case 2
                     If .LitInf.Count = 2 Then
                        A1 = (.LitInf(0).Aire + .LitInf(1).Aire) / .Ly
                     Else
                        A1 = .LitInf(0).Aire / .Ly
                     End If
               End Select
               d_tot = .dInf

            End If

            ' With props, the span is split into equal bays until one bay is no longer than
            ' Prefa_etai_L. For example, Lx = 5 with a limit of 1.5 gives 2.5, then 1.67, then
            ' 1.25, and stops there. If the limit is 10 or more, the loop never runs and 10 is
            ' used as the length.
            If .Prefa_etai Then
               Dim n_eta As Integer = 1
               Dim L_calcul As Double = 10
               Do While L_calcul > .Prefa_etai_L
                  L_calcul = .Lx / (n_eta + 1)
                  n_eta += 1
               Loop
               Etaie_Critere_deformation(PlanCont.IndexOf(pl), L_calcul, A1, d_tot, rtf)
            Else
               Etaie_Critere_deformation(PlanCont.IndexOf(pl), .Lx, A1, d_tot, rtf)
            End If
         End With
      Next
   End Sub

   ''' <summary>
   ''' Computes the midspan deflection of a 1 m wide strip of plank carrying its own weight (gC1)
   ''' and the fresh topping (gC2). The steel is converted into concrete with a modular ratio of 15.
   ''' </summary>
   Private Sub Etaie_Critere_deformation(ByVal i1 As Integer, ByVal L As Double, ByVal A1 As Double, ByVal d As Double, ByRef rtf As To_Rtf.RtfAnsiTextWriter)

      With PlanCont(i1)
         Dim gC1 As Double = .Prefa_h * 0.025 'Densité béton kN/m3
         Dim gC2 As Double = (.H - .Prefa_h) * 0.024 + 1.68 * 10 ^ -4 'kN/m2

         Dim Ecm As Double = bet.Ecm 'MPa
         ' dd measures the steel depth from the top of the plank rather than from the top of the
         ' finished slab, by removing the topping thickness H - Prefa_h. For example, H = 0.20,
         ' Prefa_h = 0.05 and d = 0.17 give dd = 0.02.
         Dim dd As Double = d - (.H - .Prefa_h)
         ' The neutral axis is the first moment of the 1 m plank plus 15·A1 at depth dd, divided
         ' by the transformed area. For example, h = 0.05, A1 = 2e-4 and dd = 0.02 give 0.00131 /
         ' 0.053 ≈ 0.0247.
         Dim yI1 As Double = 1 * .Prefa_h ^ 2 / 2 + (15 * A1 * dd)
         yI1 = yI1 / (1 * .Prefa_h + 15 * A1)
         ' The parallel-axis theorem: the rectangle's own inertia, plus its offset from yI1, plus
         ' the transformed steel's offset from yI1.
         Dim Inertie As Double = 1 * .Prefa_h ^ 3 / 12 + 1 * .Prefa_h * (.Prefa_h / 2 - yI1) ^ 2 + 15 * (A1 * (dd - yI1) ^ 2)
         ' Uses 5wL⁴/384EI for a simply supported uniform load, with L being either the full span
         ' or the propped bay length. Downstream code treats fl as metres: it multiplies by 1000
         ' for the mm column and compares with 10/1000.
         Dim fl As Double = 5 * (gC1 + gC2) * L ^ 4 / (384 * Ecm * Inertie)

         Tab_Verification_deformation(i1, fl, rtf)

      End With

   End Sub

   ''' <summary>
   ''' Writes three rows for one span: the span number across the full 8700 width, then the fl value
   ''' row in the header's four columns, then the verdict row.
   ''' </summary>
   Private Sub Tab_Verification_deformation(ByVal i1 As Integer, ByVal fl As Double, ByRef rtf As To_Rtf.RtfAnsiTextWriter)
      rtf.WriteStartGroup()
      rtf.NewParagraph()
      rtf.FontSize = 12
      rtf.FontSize = 9

      rtf.BeginRow(70, 70, 70, 70, 70)
      rtf.DeclareCell(8700, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
      rtf.BeginCell(True)
      rtf.WriteString("Travée n°" & (i1 + 1).ToString("#"))
      rtf.EndCell()
      rtf.EndRow()

      rtf.BeginRow(70, 70, 70, 70, 70)
      rtf.DeclareCell(1200, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
      rtf.BeginCell(True)
      rtf.WriteString("fl")
      rtf.EndCell()

      rtf.DeclareCell(1000, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
      rtf.BeginCell(True)
      rtf.WriteString("mm")
      rtf.EndCell()

      rtf.DeclareCell(1000, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
      rtf.BeginCell(True)
      ' Converts fl to millimetres and shows one decimal with a thousands separator.
      rtf.WriteString((fl * 1000).ToString("#,##0.0 "))
      rtf.EndCell()

      rtf.DeclareCell(5500, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
      rtf.BeginCell(True)
      rtf.WriteString("Flèche de la prédalle après coulage du béton en oeuvre")
      rtf.EndCell()
      rtf.EndRow()

      Dim Obs As String
      ' A deflection of exactly 10 mm still passes. Any larger value also adds a warning naming
      ' the 1-based span number.
      If fl <= 10 / 1000 Then  '10mm
         Obs = "fl < 10 mm -> OK."
      Else
         Obs = " fl > 10 mm -> -> NS."
         Aff.msg_Avertiss.Add("Vérification déformation - travée n°" & (i1 + 1).ToString & ": fl > 10 mm")
      End If

      rtf.BeginRow(70, 70, 70, 70, 70)
      rtf.DeclareCell(8700, Color.Black.ToArgb(), To_Rtf.RtfAnsiTextWriter.VerticalAlign.Top, 10, 10, 10, 10)
      rtf.BeginCell(True)
      rtf.WriteString(Obs)
      rtf.EndCell()
      rtf.EndRow()

      rtf.WriteEndGroup()

   End Sub

   ''' <summary>
   ''' For each span, takes the weight of the plank described by the first Prefa_Lx and Prefa_Ly
   ''' entries and turns it into a loop diameter choice.
   ''' </summary>
   Private Sub Manutention_boucle(ByRef rtf As To_Rtf.RtfAnsiTextWriter)

      rtf.WriteStartGroup()
      rtf.FontSize = 12
      rtf.FontSize = 9
      rtf.NewParagraph()

      For Each pl In PlanCont
         With pl
            'Calcul du nombre de boucle à prévoir'
            Dim P_Max As Double = .Prefa_Lx(0) * .Prefa_Ly(0) * .Prefa_h * 0.025
            ' The load per hook is 1.3 times the plank weight divided by 3. P_eq then applies the
            ' 1.41 sling-angle factor. For example, 2.0 × 1.2 × 0.05 × 0.025 gives 3 kN, then 1.30
            ' kN per hook, then 1.83 kN, so the 10 mm loop is chosen.
            Dim P_boucle As Double = 1.3 * P_Max / 3 'Coef dynamique = 1,5
            Dim P_eq As Double = P_boucle * 1.41

            ' Planks are numbered from 10k+1 to 10k+Prefa_nb for span k. For example, span 2 with
            ' 4 planks gives n°21 to n°24.
            rtf.WriteString("Travée n°" & (PlanCont.IndexOf(pl) + 1).ToString("#") & " - prédalles n°" & (((PlanCont.IndexOf(pl) + 1) * 10) + 1).ToString("#") & " à n°" & (((PlanCont.IndexOf(pl) + 1) * 10) + .Prefa_nb).ToString("#") & " :")
            rtf.NewLine()
            rtf.WriteString(" - Angle d'élingage : compris entre 60° et 90° soit un coefficient correctif de 1,41 (cas le plus défavorable).")
            rtf.NewLine()
            rtf.WriteString(" - Poids de la prédalle la plus lourde :" & (P_Max * 1000).ToString("#") & " KN soit " & (P_boucle * 1000).ToString("#0.00") & " kN par crochet (coef dynamique 1,5 intégré).")
            rtf.NewLine()
            rtf.WriteString(" - effort maximal sur boucle :" & (P_eq * 1000).ToString("#0.00") & " kN.")
            rtf.NewLine()
            Dim Msg As String = "Sélection suivant figure 6 section C §1.2 du CPT : "
            ' The cases are tested in order, so each one only catches loads above the previous
            ' limit: up to 15 kN gives 10 mm, up to 22 gives 12, up to 30 gives 14, and up to 40
            ' gives 16. For example, 18 kN selects 12 mm. Above 40 kN, the text and a warning ask
            ' for 6 loops.
            Select Case P_eq * 1000 'convert en kN et inddicateur d'angle'
               Case Is <= 15 'Essai d'une solution au choix
                  Msg &= " diamètre de boucle 10 mm autorisé"
               Case Is <= 22 'Essai d'une solution au choix
                  Msg &= " diamètre de boucle 12 mm autorisé"
               Case Is <= 30 'Essai d'une solution au choix
                  Msg &= " diamètre de boucle 14 mm autorisé"
               Case Is <= 40 'Essai d'une solution au choix
                  Msg &= " diamètre de boucle 16 mm autorisé"
               Case Else
                  Msg &= " 4 boucles insuffisantes - Passer à 6 boucles."
                  Aff.msg_Avertiss.Add("Manutention boucle - travée n°" & (PlanCont.IndexOf(pl) + 1).ToString("#") & ": 4 boucles insuffisantes - Passer à 6 boucles.")
            End Select
            rtf.WriteString(Msg)
            rtf.NewLine()
            rtf.NewLine()
         End With

      Next

      rtf.WriteEndGroup()

   End Sub

   '---------------------
   'Verification Tremie Prédalle
   '-------------------------
   Private Sub Calcul_Tremie_Predalle(ByRef rtf As To_Rtf.RtfAnsiTextWriter)
      ' Loops over every opening of every span and classifies it by size and by position relative
      ' to plank joints and edges. It then writes the chosen layout and calls the matching
      ' reinforcement routine.
      Dim i, Nb As Integer

      Dim As_long, As_trans, Section_Chevetre, section_renfort As Double

      ' Eloignement_Rive is only reassigned for openings that meet the size test further down. Any
      ' other opening sees the value left by the previous opening.
      Dim Eloignement_Rive As Boolean = False
      Dim Chevauchant, Rive, Bout_Predal As Boolean
      Dim ysuspente As Double
      Dim e1 As Double
      Dim suspente As String = String.Empty

      rtf.WriteStartGroup()
      rtf.NewParagraph()
      rtf.FontSize = 12
      rtf.FontSize = 9

      'Vérification renfort chevêtre'
      For Each pl In PlanCont

         With pl
            ' Openings are counted from 1. The list is read at i - 1, and i itself is passed to
            ' the helpers as the opening number.
            Nb = ._Tremie.Count
            For i = 1 To Nb
               ' The position helper only ever sets these flags to True, so they must be cleared
               ' for each opening.
               Chevauchant = False
               Rive = False
               Bout_Predal = False

               ' Type 2 gives per-metre areas by dividing the longitudinal layer by Ly and the
               ' transverse layer by Lx. Any other type keeps the previous opening's values.
               Select Case .Type_Acier_Travée
                  Case 1
                     As_long = aci.As_long(.TS_trav(0).indTS)
                     As_trans = aci.As_trans(.TS_trav(0).indTS)
                     If .TS_trav.Count = 2 Then
                        As_long += aci.As_long(.TS_trav(1).indTS)
                        As_trans += aci.As_trans(.TS_trav(1).indTS)
                     End If
                  Case 2
                     As_long = .LitInf(0).Aire / .Ly
                     As_trans = .LitInf_Y(0).Aire / .Lx
               End Select

               ' These are the bars cut by the opening: the per-metre area times the opening's
               ' size across the bars. For example, 2.5e-4 m²/m × 0.5 m gives 1.25e-4 m².
               section_renfort = As_long * ._Tremie(i - 1)._Ly
               Section_Chevetre = As_trans * ._Tremie(i - 1)._Lx

               ' The edge-distance flag is refreshed before the classification, so the third
               ' branch below reads an up-to-date value for openings wider than 0.6 and within
               ' Lcx/3.
               If ._Tremie(i - 1)._Ly > 0.6 And ._Tremie(i - 1)._Ly <= .Lcx / 3 And ._Tremie(i - 1)._Lx <= .Lcx / 3 Then
                  Verification_eloignement_Rive(PlanCont.IndexOf(pl) + 1, i, Eloignement_Rive)
               End If
               ' The branches below are tested in order, and the first match wins: both sides 0.3
               ' or less, then _Ly up to 0.6 with _Lx within Lcx/3, then both sides within Lcx/3
               ' away from the edge, and otherwise embedded strips.
               rtf.WriteString("Travée n°" & (PlanCont.IndexOf(pl) + 1).ToString("#") & ":")
               rtf.NewLine()
               ' 2 cas à traiter
               If ._Tremie(i - 1)._Lx <= 0.3 And ._Tremie(i - 1)._Ly <= 0.3 Then
                  'Pas de renforts
                  rtf.WriteString(" - trémie n°" & (i).ToString & ": pas de renforts nécessaires. Par construction, 1 HA12 pour chaque coté.")
                  rtf.NewLine()
                  Renforcement_Tremie_barresHA12(i, PlanCont.IndexOf(pl) + 1)

               ElseIf ._Tremie(i - 1)._Ly <= 0.6 And ._Tremie(i - 1)._Lx <= .Lcx / 3 Then
                  'Renforcement par complément acier sur prédalle'
                  If (._Tremie(i - 1)._Ly / .Lcx > 0.3) Then
                     ' In this case nothing is calculated and no reinforcement routine is called;
                     ' only the text is written.
                     rtf.WriteString(" - trémie n°" & (i).ToString & ": largeur > 1/3 de la portée et portée < 1,80m. Disposition non implémenté. Renforts non calculés.")
                     rtf.NewLine()
                  Else

                     Verification_Positionnement_Predalle(pl, i, Rive, Chevauchant, Bout_Predal)

                     ' The complement-steel layout needs an opening away from joints, ends and
                     ' edges, with no _Cloison. An opening that is otherwise free but has _Cloison
                     ' falls through to the last Else below.
                     If Chevauchant = False And Rive = False And Bout_Predal = False And ._Tremie(i - 1)._Cloison = False Then
                        'Renforcement par complément acier sur prédalle'
                        If ._Tremie(i - 1)._Ly <= ._Tremie(i - 1)._Lx Then
                           ' When the opening is no longer along Ly than along Lx, the band is 1 m
                           ' wide and carries half of _Ly. Otherwise it is 1.1 m wide and carries
                           ' a third. For example, _Ly 0.5 and _Lx 0.6 give e1 = 1 and ysuspente =
                           ' 0.25.
                           e1 = 1 'Largeur bande du chevêtre en m

                           ysuspente = ._Tremie(i - 1)._Ly / 2 'Longueur maximale reprise par le chevêtre en m
                        Else
                           e1 = 1.1 'Largeur bande du chevêtre en m

                           ysuspente = ._Tremie(i - 1)._Ly / 3 'Longueur maximale reprise par le chevêtre en m
                        End If
                        ' Only types 1 and 2 set the wording. Any other value keeps the text from
                        ' an earlier opening, or an empty string for the first one.
                        Select Case ._Tremie(i - 1)._type_chevetre
                           Case 1
                              suspente = "armatures disposées sur prédalle"
                           Case 2
                              suspente = "armatures disposées dans la prédalle"
                        End Select
                        rtf.WriteString(" - trémie n°" & (i).ToString & ": renforcement nécessaire par complément acier, " & suspente & " et aucun chevêtre créé.")
                        rtf.NewLine()
                        Renforcement_Tremie_ComplementbarresHA(i, PlanCont.IndexOf(pl) + 1, section_renfort, Section_Chevetre, e1, ysuspente, rtf)
                     Else
                        ' An opening at the end of a plank becomes type 2 unless it is already
                        ' type 1. If it also overlaps a joint or sits near an edge, type 1 is
                        ' forced.
                        If Bout_Predal = True Then
                           If Chevauchant = False And Rive = False Then
                              rtf.WriteString(" - trémie n°" & (i).ToString & ": trémie en bout de prédalle soit renforts + chevètre type 2.")
                              rtf.NewLine()
                              If ._Tremie(i - 1)._type_chevetre <> 1 Then
                                 ._Tremie(i - 1)._type_chevetre = 2
                              End If
                           Else
                              If Chevauchant = True Then
                                 rtf.WriteString(" - trémie n°" & (i).ToString & ": trémie en bout de prédalle et chevauchant 2 prédalles soit renforts + chevètre type 1.")
                                 rtf.NewLine()
                              Else
                                 rtf.WriteString(" - trémie n°" & (i).ToString & ": trémie en bout de prédalle et Rive_Predal soit renforts + chevètre type 1.")
                                 rtf.NewLine()
                              End If
                              ._Tremie(i - 1)._type_chevetre = 1
                           End If
                           ' Half of _Ly is carried only when _Ly is at least _Lx and no more than
                           ' a quarter of Lcx. Otherwise a third is carried.
                           If ._Tremie(i - 1)._Ly >= ._Tremie(i - 1)._Lx And ._Tremie(i - 1)._Ly <= .Lcx / 4 Then
                              ysuspente = ._Tremie(i - 1)._Ly / 2
                           Else
                              ysuspente = ._Tremie(i - 1)._Ly / 3
                           End If


                        ElseIf Chevauchant = True Then
                           ' Openings that straddle a joint or sit at a plank edge use a fixed
                           ' carried length of 0.3 m.
                           rtf.WriteString(" - trémie n°" & (i).ToString & ": trémie chevauchant 2 prédalles soit renforts + chevètre type 1.")
                           rtf.NewLine()
                           ._Tremie(i - 1)._type_chevetre = 1
                           ysuspente = 0.3
                        ElseIf Rive = True Then
                           rtf.WriteString(" - trémie n°" & (i).ToString & ": trémie en rive d'une autre prédalle soit renforts + chevètre type 1.")
                           rtf.NewLine()
                           ._Tremie(i - 1)._type_chevetre = 1
                           ysuspente = 0.3
                        Else
                           ' This branch is reached by an opening with no position flag but with
                           ' _Cloison set.
                           rtf.WriteString(" - trémie n°" & (i).ToString & ": renforcement nécessaire par renforts barres HA et chevêtre.")
                           rtf.NewLine()
                           If ._Tremie(i - 1)._Ly <= ._Tremie(i - 1)._Lx Then ysuspente = ._Tremie(i - 1)._Ly / 2 Else ysuspente = ._Tremie(i - 1)._Ly / 3
                        End If
                        ' Every layout in this Else block passes a band width of 1, whatever e1
                        ' held before.
                        Renforcement_Tremie_Chevetre_et_barresHA(i, PlanCont.IndexOf(pl) + 1, section_renfort, Section_Chevetre, 1, ysuspente, rtf)
                     End If
                  End If


               ElseIf (._Tremie(i - 1)._Ly <= .Lcx / 3 And ._Tremie(i - 1)._Lx <= .Lcx / 3) And Eloignement_Rive = False Then
                  ' The third size class. Here the edge-distance flag must be False, and the same
                  ' position rules decide the trimmer type.
                  Verification_Positionnement_Predalle(pl, i, Rive, Chevauchant, Bout_Predal)
                  If Bout_Predal = False And Chevauchant = False And Rive = False Then

                     If ._Tremie(i - 1)._Ly <= ._Tremie(i - 1)._Lx Then
                        e1 = 1 'Largeur bande du chevêtre en m
                        ysuspente = ._Tremie(i - 1)._Ly / 2 'Longueur maximale reprise par le chevêtre en m
                     Else
                        e1 = 1.1 'Largeur bande du chevêtre en m
                        ysuspente = ._Tremie(i - 1)._Ly / 3 'Longueur maximale reprise par le chevêtre en m
                     End If
                     rtf.WriteString(" - trémie n°" & (i).ToString & ": renforcement nécessaire par renforts barres HA et chevêtre.")
                     rtf.NewLine()


                  Else
                     If Bout_Predal = True Then
                        If Chevauchant = False And Rive = False Then
                           rtf.WriteString(" - trémie n°" & (i).ToString & ": trémie en bout de prédalle soit renforts + chevètre type 2.")
                           rtf.NewLine()
                           If ._Tremie(i - 1)._type_chevetre <> 1 Then
                              ._Tremie(i - 1)._type_chevetre = 2
                           End If
                        Else
                           If Chevauchant = True Then
                              rtf.WriteString(" - trémie n°" & (i).ToString & ": trémie en bout de prédalle et chevauchant 2 prédalles soit renforts + chevètre type 1.")
                              rtf.NewLine()
                           Else
                              rtf.WriteString(" - trémie n°" & (i).ToString & ": trémie en bout de prédalle et Rive_Predal soit renforts + chevètre type 1.")
                              rtf.NewLine()
                           End If
                           ._Tremie(i - 1)._type_chevetre = 1
                        End If
                        If ._Tremie(i - 1)._Ly >= ._Tremie(i - 1)._Lx And ._Tremie(i - 1)._Ly <= .Lcx / 4 Then
                           ysuspente = ._Tremie(i - 1)._Ly / 2
                        Else
                           ysuspente = ._Tremie(i - 1)._Ly / 3
                        End If
                     ElseIf Chevauchant = True Then
                        rtf.WriteString(" - trémie n°" & (i).ToString & ": trémie chevauchant 2 prédalles soit renforts + chevètre type 1.")
                        rtf.NewLine()
                        ._Tremie(i - 1)._type_chevetre = 1
                        ysuspente = 0.3
                     ElseIf Rive = True Then
                        rtf.WriteString(" - trémie n°" & (i).ToString & ": trémie en rive d'une autre prédalle soit renforts + chevètre type 1.")
                        rtf.NewLine()
                        ._Tremie(i - 1)._type_chevetre = 1
                        ysuspente = 0.3
                     End If
                     ' A flagged opening always uses a 1 m band in this branch.
                     e1 = 1
                  End If
                  ' In this branch the carried length is capped at 0.3 m. For example, _Ly 0.8
                  ' with _Lx 1.0 gives 0.4, which is cut to 0.3.
                  If ysuspente > 0.3 Then
                     ysuspente = 0.3
                  End If

                  Renforcement_Tremie_Chevetre_et_barresHA(i, PlanCont.IndexOf(pl) + 1, section_renfort, Section_Chevetre, e1, ysuspente, rtf)


               Else
                  ' Openings too large for the other classes only get this text. The bands are
                  ' still passed to Renforcement_Tremie_Chevetre_BandeNoyé.
                  rtf.WriteString(" - trémie n°" & (i).ToString & ": en raison des dimensions de la trémie par rapport à la portée, ou de charges lourdes en bordure de trémie ou de sa proximité 
                                        avec une Rive non porteuse, renforts par bandes noyées (Non implémentés dans ce logiciel).")
                  rtf.NewLine()
                  Renforcement_Tremie_Chevetre_BandeNoyé(i, PlanCont.IndexOf(pl) + 1, section_renfort, Section_Chevetre, rtf)

               End If

            Next
         End With
      Next

      rtf.WriteEndGroup()

   End Sub

   ''' <summary>
   ''' Both indices are 1-based. The flag is True when the opening starts within 2·_Lx of y = 0, or
   ''' ends beyond Ly - 2·_Lx. For example, Ly = 4, _Lx = 0.5 and _yA = 0.8 give 0.8 &lt; 1.0, so
   ''' the flag is True.
   ''' </summary>
   Private Sub Verification_eloignement_Rive(ByVal j1 As Integer, ByVal i_tremie As Integer, ByRef Eloignement_Rive As Boolean)
      'Eloignement de la rive > 2Lx ou distance sous entre prédalle et dalle pleine '

      With PlanCont(j1 - 1)


         Eloignement_Rive = False
         If ._Tremie(i_tremie - 1)._yA < 2 * ._Tremie(i_tremie - 1)._Lx Or ._Tremie(i_tremie - 1)._yA + ._Tremie(i_tremie - 1)._Ly > .Ly - 2 * ._Tremie(i_tremie - 1)._Lx Then
            Eloignement_Rive = True
         End If
      End With
   End Sub

   ''' <summary>
   ''' Sets flags only to True, never back to False, so the caller has to reset them. Bout_Predal
   ''' means the opening lies within 0.3 of either end of the span along x.
   ''' </summary>
   Private Sub Verification_Positionnement_Predalle(ByVal dalle As Plancher, ByVal i_tremie As Integer, ByRef Rive As Boolean, ByRef Chevauchant As Boolean, ByRef Bout_Predal As Boolean)
      With dalle
         Dim i, Nb As Integer
         Dim y_prev1 As Double = 0
         Dim y_prev2 As Double = 0

         If ._Tremie(i_tremie - 1)._xA < 0.3 Or ._Tremie(i_tremie - 1)._xA + ._Tremie(i_tremie - 1)._Lx > .Lx - 0.3 Then
            Bout_Predal = True
         End If

         ' Joint positions are built by adding plank widths plus the gap Prefa_esp. The loop body
         ' runs at least once, so with one plank the joint after it is still tested. For example,
         ' widths of 1.2 with a gap of 0.05 put the first joint at 1.25, and an opening from 1.0
         ' to 1.5 straddles it.
         Nb = .Prefa_Ly.Count
         i = 0
         Do
            i += 1
            y_prev2 += .Prefa_Ly(i - 1) + .Prefa_esp
            If ._Tremie(i_tremie - 1)._yA <= y_prev2 And ._Tremie(i_tremie - 1)._yA + ._Tremie(i_tremie - 1)._Ly > y_prev2 Then
               Chevauchant = True
               ' Leaving here skips the edge test, so one call never sets both Chevauchant and
               ' Rive.
               Exit Sub
            End If
         Loop Until i >= Nb - 1
         ' Finds the first plank whose cumulative end is at or beyond the opening's start. i is
         ' left pointing at that plank, or at the last plank.
         i = 0
         Do
            i += 1
            y_prev1 += .Prefa_Ly(i - 1) + .Prefa_esp
            If ._Tremie(i_tremie - 1)._yA <= y_prev1 Then
               Exit Do
            End If
         Loop Until i >= Nb

         ' Only the opening's start is compared: it must lie within 0.3 of that plank's far end or
         ' near end. For example, plank 2 spans 1.3 to 2.5, and _yA = 1.4 is below 1.6, so Rive is
         ' True.
         If ._Tremie(i_tremie - 1)._yA >= y_prev1 - 30 / 100 Then
            Rive = True
         ElseIf ._Tremie(i_tremie - 1)._yA <= y_prev1 - .Prefa_Ly(i - 1) + 30 / 100 Then
            Rive = True
         End If
      End With
   End Sub

   '---------------------
   'Verification Tremie Prédalle
   '-------------------------
   Private Sub Calcul_Tremie_DallePleine(ByRef rtf As To_Rtf.RtfAnsiTextWriter)
      ' Classifies each opening of a full slab and writes its layout. Then, for every opening, it
      ' sizes the trimmer and longitudinal bars from the factored distributed loads.
      Dim i, Nb As Integer

      Dim As_long, As_trans, PL1, PL2, V1, V2, MM1, MM2, d, Ari_suspente, Ari_renfort_Br, Ari_renfort_Bt As Double

      Dim yC_inf, Q As Double

      Dim chev_bool As Boolean

      Dim Chevauchant, Rive, Bout_Predal As Boolean

      rtf.WriteStartGroup()
      rtf.NewParagraph()
      rtf.FontSize = 12
      rtf.FontSize = 9

      'Vérification renfort chevêtre'
      For Each pl In PlanCont

         With pl
            Nb = ._Tremie.Count
            For i = 1 To Nb
               Chevauchant = False
               Rive = False
               Bout_Predal = False
               ' chev_bool decides further down whether the suspension frames are written.
               chev_bool = False


               Select Case .Type_Acier_Travée
                  Case 1
                     As_long = aci.As_long(.TS_trav(0).indTS)
                     As_trans = aci.As_trans(.TS_trav(0).indTS)
                     If .TS_trav.Count = 2 Then
                        As_long += aci.As_long(.TS_trav(1).indTS)
                        As_trans += aci.As_trans(.TS_trav(1).indTS)
                     End If
                  Case 2
                     As_long = .LitInf(0).Aire / .Ly
                     As_trans = .LitInf_Y(0).Aire / .Lx
               End Select

               PL1 = As_long * ._Tremie(i - 1)._Ly
               PL2 = As_trans * ._Tremie(i - 1)._Lx

               rtf.WriteString("Travée n°" & (PlanCont.IndexOf(pl) + 1).ToString("#") & ":")
               rtf.NewLine()
               ' 2 cas à traiter
               If ._Tremie(i - 1)._Lx <= 0.3 And ._Tremie(i - 1)._Ly <= 0.3 Then
                  'Pas de renforts
                  rtf.WriteString(" - trémie n°" & (i).ToString & ": pas de renforts nécessaires. Par construction, 1 HA12 pour chaque coté.")
                  rtf.NewLine()
                  Renforcement_Tremie_barresHA12(i, PlanCont.IndexOf(pl) + 1)

               ' Unlike the precast routine, this class has no limit relative to the span.
               ElseIf ._Tremie(i - 1)._Ly <= 0.6 Then
                  'Renforcement par complément acier sur prédalle'
                  Verification_Positionnement_dalle(pl, i, Rive, Chevauchant, Bout_Predal)


                  If Chevauchant = False And Rive = False And Bout_Predal = False Then
                     'Renforcement par complément acier sur prédalle'

                     chev_bool = False
                     rtf.WriteString(" - trémie n°" & (i).ToString & ": renforcement nécessaire par complément acier sur prédalle.")
                     rtf.NewLine()

                  Else
                     chev_bool = True
                     If Bout_Predal = True Then
                        If Chevauchant = False And Rive = False Then
                           rtf.WriteString(" - trémie n°" & (i).ToString & ": trémie en bout de dalle soit renforts + chevètre.")
                           rtf.NewLine()

                        Else
                           If Chevauchant = True Then
                              rtf.WriteString(" - trémie n°" & (i).ToString & ": trémie en bout de prédalle et chevauchant 2 prédalles soit renforts + chevètre.")
                              rtf.NewLine()
                           Else
                              rtf.WriteString(" - trémie n°" & (i).ToString & ": trémie en bout de prédalle et rive soit renforts + chevètre.")
                              rtf.NewLine()
                           End If
                        End If


                     ElseIf Chevauchant = True Then
                        rtf.WriteString(" - trémie n°" & (i).ToString & ": trémie chevauchant 2 prédalles soit renforts + chevètre.")
                        rtf.NewLine()
                     ElseIf Rive = True Then
                        rtf.WriteString(" - trémie n°" & (i).ToString & ": trémie en rive de prédalle soit renforts + chevètre.")
                        rtf.NewLine()
                     End If
                  End If

               Else
                  rtf.WriteString(" - trémie n°" & (i).ToString & ": renforts + chevètre.")
                  rtf.NewLine()
                  ' Openings larger than the first two classes always get a trimmer.
                  chev_bool = True

               End If
               'Calcul de section de renfort
               Q = 0
               ' Only loads with schem 1 are counted. Nature 1 is factored by 1.35 and natures 2
               ' to 7 by 1.5; any other nature is ignored. For example, 5 and 2.5 give 10.5.
               For Each c1 In PlanCont(PlanCont.IndexOf(pl)).Chge
                  If c1.Nature = 1 And c1.schem = 1 Then Q += 1.35 * c1.P1
                  If c1.Nature > 1 And c1.Nature < 8 And c1.schem = 1 Then Q += 1.5 * c1.P1
               Next
               ' d is the larger of the two distances from the opening to the ends of the span
               ' along x. For example, Lx 5, xA 1 and _Lx 1 give max(1, 3) = 3.
               d = Math.Max(._Tremie(i - 1)._xA, .Lx - ._Tremie(i - 1)._Lx - ._Tremie(i - 1)._xA)
               Dim Q_surf As Double = Q
               ' Half of that strip's load reaches the trimmer. In the example, 10.5 × 3 / 2 =
               ' 15.75, and with _Ly = 1, MM2 = 15.75 / 8 ≈ 1.97.
               Q = Q * d / 2 'Ramené à 1 ml'
               MM2 = Q * ._Tremie(i - 1)._Ly ^ 2 / 8 'section ramené à 1 ml'

               '----------
               'calcul du chevêtre (forme non prise en compte) d'où le coef 2 dans le calcul de PL2 (= moitié de la section de renfort)
               'principe'
               '----------

               ' pour tous les aciers sont conservés section mini de 1/2 du renfort'
               'on ajoute section correspondant à la charge répartie'

               'Aciers en B (section correspondant à la charge répartie)
               Dim fcd As Double = bet.fck / bet.γcd
               Dim fyd As Double = aci.fyk / aci.γsd
               ' The effective depth is the slab thickness less 3.5 cm.
               Dim dc1 As Double = .H - 3.5 / 100
               Dim z As Double
               Dim Mu, alpha, As2 As Double
               ' Uses the rectangular stress-block design: reduced moment, then neutral-axis
               ' ratio, then lever arm, then steel area. When Mu exceeds 0.5, the square root
               ' gives NaN in Double arithmetic, and Math.Max then returns NaN.
               Mu = MM2 / (0.2 * dc1 ^ 2 * fcd)
               alpha = (1 - (1 - 2 * Mu) ^ 0.5) / 0.8
               z = dc1 * (1 - 0.8 * alpha / 2)
               As2 = MM2 / (fyd * z)
               ' The retained area is at least half of the cut transverse bars. The × 10000 in the
               ' text converts m² to cm².
               Ari_renfort_Bt = Math.Max(PL2 / 2, As2)
               rtf.WriteString("  . Chevêtre: aciers de répartition coupés = " & (PL2 / 2 * 10000).ToString("#0.00") & "cm² et aciers calculés = " & (As2 * 10000).ToString("#0.00") & "cm² soit aciers retenus = " & (Ari_renfort_Bt * 10000).ToString("#0.00") & "cm²")
               rtf.NewLine()

               ' Les aciers sont déterminés A+B (A32.2.1) avec ysuspente et e1 avec A32.2.2 et Moy de M²/(Qv + Ft/Lvy)
               ' Aciers de suspente seule'
               ' e1 = min(ad/3 , bd/3, d/3) d= côté trémie et a,b bon côtés'
               If chev_bool = True Then
                  ' Q is still the trimmer line load from above. The spacing is capped at 0.20 m,
                  ' and a Q of zero gives an infinite spacing that is also capped to 0.20.
                  Ari_suspente = (5.6548667764616275E-05 * fyd) / Q
                  If Ari_suspente > 20 / 100 Then Ari_suspente = 20 / 100 'si Ari impliquant un espacement des cadres > 20 cm'

                  rtf.WriteString("  . Chevêtre: aciers de suspente: cadres HA6 espacés de  " & (Ari_suspente * 100).ToString("#0") & "cm + 1 cadre dans la zone d'ancrage (voir schéma).")
                  rtf.NewLine()
               End If

               ' renforts longitudinaux Renf '

               '----------
               'calcul du renfort (forme non prise en compte) d'où le coef 2 dans le calcul de MM1 (= moitié de la section de renfort)
               'principe'
               '----------

               d = ._Tremie(i - 1)._Lx + ._Tremie(i - 1)._xA
               ' The far-side strip load is now taken from the opening's far edge to the end of
               ' the span. In the example, 10.5 × 2 / 2 = 10.5.
               Q = Q_surf * (.Lx - ._Tremie(i - 1)._Lx - ._Tremie(i - 1)._xA) / 2
               V1 = Q * ._Tremie(i - 1)._Ly / 2 'R/2'
               ' Uses the point-load moment Pab/L at the opening's far edge d. In the example,
               ' 5.25 × 2 × 3 / 5 = 6.3.
               MM1 = V1 * d * ((.Lx - d) / .Lx) 'M/2'
               'aciers de répartition sur prédalle'
               yC_inf = Q_surf * ._Tremie(i - 1)._xA / 2 * ._Tremie(i - 1)._Ly 'Zone triangulaire'
               ' The triangular zone before the opening adds a second reaction. In the example,
               ' yC_inf = 5.25 and PivotC = 2.625, giving V2 = 2.625 × 1 × 4/5 = 2.1, so the
               ' combined Q is 8.4.
               Dim PivotC As Double = yC_inf / 2
               V2 = PivotC * ._Tremie(i - 1)._xA * ((.Lx - ._Tremie(i - 1)._xA) / .Lx) 'R/2 triangulaire'
               Q = V2 + MM1 'R/2 zone équillibré par Fc2 en sous face'
               dc1 = .H - 3.5 / 100
               Mu = Q / (0.3 * dc1 ^ 2 * fcd)
               alpha = (1 - (1 - 2 * Mu) ^ 0.5) / 0.8
               z = dc1 * (1 - 0.8 * alpha / 2)
               As2 = Q / (z * fyd)

               ' As for the trimmer, the retained area is never less than half of the cut
               ' longitudinal bars.
               Ari_renfort_Br = Math.Max(PL1 / 2, As2)
               rtf.WriteString("  . Renfort: aciers longitudinaux coupés = " & (PL1 / 2 * 10000).ToString("#0.00") & "cm² et aciers calculés = " & (As2 * 10000).ToString("#0.00") & "cm² soit aciers retenus = " & (Ari_renfort_Br * 10000).ToString("#0.00") & "cm²")

               rtf.NewLine()

            Next
         End With
      Next

      rtf.WriteEndGroup()

   End Sub

End Module
