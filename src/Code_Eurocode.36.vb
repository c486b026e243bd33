Imports System.Math

Partial Module Code_Eurocode
#Region "ELU fondamental 4 appuis"
    ''' <summary>
    ''' Runs in two passes over the spans. The first pass sizes four steel positions per span and
    ''' writes section 2-1: j = 1 is bottom span steel, 2 the left support top, 3 the right support
    ''' top, 4 the top and bottom supports. The second pass writes the curtailment section 2-2. Any
    ''' failed calculation exits at once with Verif False. The report then keeps what was already
    ''' written and has no curtailment section.
    ''' </summary>
    Private Sub Calcul_section_ELU_Fondamental_4_Appuis(ByRef Verif As Boolean, ByRef rtf As To_Rtf.RtfAnsiTextWriter)
        '********************************
        'ELU Fondamental - poutre 4 appui
        '********************************
        '''''''''''''''''''''''''
        ''  Declaration locales
        '''''''''''''''''''''''''

        Dim Afinf, Afsup, AinfC, d, Mu As Double
        Dim i1, j, m, message As Integer
        ' Both arrays are used from index 1. flu is (span, position) with position 1 to 4, and str
        ' takes slots 1 to 11 from Calcul_ELU_armature_flexion. str is shared by every call and
        ' overwritten each time, so each table call must follow the calculation whose values it
        ' prints.
        Dim flu(General.PlanCont.Count, 4), str(22), Ase_TS_Sup_Trv(General.PlanCont.Count, 4) As Double 'tableau pour stocker les résultats
        Dim f As New Ferraillage_HA
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''   Calcul des section d'aciers ELU Fondamental 4 appuis
        ''   Résultat stocker dans les variables flu() et str()
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        For i1 = 1 To General.PlanCont.Count

            ' ** Application EC2 - 6.4.1 calcul des Moments Lorlavex pour le 1.1.1 !
            Valeur_Decalage_Moment(i1)

            '**************************************************
            '   2.1.1 - Calcul des armatures longitudinaux
            '**************************************************
            '*********************************************
            '*   Titre Paragraphe: 2.1.1
            '*********************************************
            rtf.Write_RTF_Paragraph_Titre(3, "2 - 1 - Calcul des sections d'aciers longidutinales à l'ELU Fondamental :")
            '*********************************************
            '*   Titre Sous Paragraphe: - Travée n°i
            '*********************************************
            rtf.Write_RTF_Paragraph_Titre(12, "- Travée n°" & i1.ToString)

            ' PlanCont is zero-based while span numbers i1 start at 1.
            With General.PlanCont(i1 - 1)

                ' The four positions are handled in a fixed order, and each overwrites d, Mu,
                ' Afinf and str.
                For j = 1 To 4

                    Select Case j

                        Case 1 '-> Aciers inférieurs en travée

                            '***********************************************************
                            '   2.2.1.1 - Sous Titre 3: Armatures inférieures en travée
                            '***********************************************************
                            With rtf
                                .Write_RTF_Paragraph_Titre(12, "  ■ Armatures inférieures en travée: ")
                            End With

                            ''-------------------------------------------------------------------------
                            '' PS: le calcul se fait désormais à partir des moments du structurel
                            '' (1) Retransmisions de mon moment local Interne Droit pour chaque intervalle (i1,j)
                            '' (2) Calcul des aciers Inferieur pour chaque intervalle (i1,j)
                            '' (3) Stockage de la section maximale Inferieurs
                            '' (4) Aciers longitudinaux inférieurs: Calcul en barre ou en treillis soudés
                            '' (5) Ferraillage commercial inférieur avec autres intervalles
                            ''-------------------------------------------------------------------------

                            ' ** Application EC2 - 6.4.1 positionnement barres longitudinales Inf
                            d = .H - .enrInf - 0.007

                            ' ** Calcul des Aciers inferieur travée

                            Select Case .Repartition

                                ' Repartition 1 sizes from the single envelope maximum and writes
                                ' one table. Repartition 2 sizes and tables each interval in turn.
                                Case 1 '-> 1 (repartition uniforme)

                                    ' (1.a) Calcul aciers longitduinaux
                                    ' ---------------------------------
                                    ' Retransmisions de mon moment local Interne Droite pour chaque intervalle (i1,j)
                                    Calcul_ELU_armature_flexion(1, i1, j, .ELU_Str_Env.Mx_max.M, d, flu, AinfC, , str, message, Verif)
                                    ' ** Vérification du bon calcul sinon renvoie message erreur
                                    If Verif = False Then Exit Sub

                                    ' (3.a) Stockage de la section max
                                    ' --------------------------------
                                    If AinfC = -1000 Then
                                        ' Afinf must be read from flu(i1, j) before the next
                                        ' Calcul_ELU_armature_flexion call. The Afsup calculation
                                        ' below uses the same (i1, j) cell and resets it to zero
                                        ' first, so a later read would return the upper section
                                        ' instead.
                                        Afinf = flu(i1, j)
                                    Else
                                        Afinf = AinfC 'OK
                                    End If

                                    ' (1.a) Affichage Tableau récapitulatif
                                    ' -------------------------------------
                                    ' ** Tableau resultat récapitulatif pour chaque intervalle sans facteurs d'influence et coefficent de sécurité !
                                    Tableau_ELU_Armature_Flexion_4appuis(1, .ELU_Str_Env.Mx_max.M, i1, j, 1, .ELU_Str_Env.Mx_max.x, .ELU_Str_Env.Mx_max.y, d, str, message, rtf)


                                Case 2 '-> 2 (forfaitaire)

                                    ' The loop count comes from Mx_Interval_min but the moments
                                    ' come from Mx_Interval_Max, so the Max list needs at least as
                                    ' many entries. Afinf keeps the largest section over the
                                    ' intervals. Each interval gets
                                    ' its own table.
                                    For m = 1 To .ELU_Str_Env.Mx_Interval_min.Count

                                        With .ELU_Str_Env.Mx_Interval_Max(m - 1)

                                            ' (1.b) Calcul aciers longitduinaux
                                            ' ---------------------------------
                                            ' Retransmisions de mon moment local Interne Droite pour chaque intervalle (i1,j)
                                            Calcul_ELU_armature_flexion(1, i1, j, .M, d, flu, AinfC, , str, message, Verif)
                                            ' ** Vérification du bon calcul sinon renvoie message erreur
                                            If Verif = False Then Exit Sub

                                            ' (3.b) Stockage de la section max
                                            ' --------------------------------
                                            If AinfC = -1000 Then
                                                Afinf = If(m = 1, flu(i1, j), Max(Afinf, flu(i1, j)))
                                            Else
                                                Afinf = If(m = 1, AinfC, Max(Afinf, AinfC)) 'OK
                                            End If

                                            ' (1.b) Affichage Tableau récapitulatif
                                            ' --------------------------------------
                                            ' ** Tableau resultat récapitulatif pour chaque intervalle sans facteurs d'influence et coefficent de sécurité !
                                            Tableau_ELU_Armature_Flexion_4appuis_Interval(m, .M, i1 _
                                                                                           , j, 1 _
                                                                                           , .x, .y _
                                                                                           , m, str, message, rtf)
                                        End With

                                    Next m 'nb.intervalles


                            End Select

                            ' (3) Stockage de la section maximale AinfD_max 
                            ' ----------------------------------------------
                            'Sachant  !!! pas de distinction Appui Gauche ou Appui droit !!!

                            ' ** Application EC2 - 6.4.1 positionnement barres longitudinales Sup
                            d = .H - .enrInf - 0.014 '.enrInf double nappe approximatif

                            ' ** Calcul des Aciers Sup sur appui de rive identique celui des aciers mini inférieur 

                            Select Case .Repartition
                                ' The d set just above (enrInf and 0.014) is the one passed to the
                                ' bar layout and stored in .dInf. It is not the 0.007 depth used
                                ' for Afinf.
                                Case 1 '-> 1 (repartition uniforme)
                                    ' (2.a) Calcul aciers longitduinaux
                                    ' ---------------------------------
                                    ' Retransmisions de mon moment local Interne Gauche pour chaque intervalle (i1,j)
                                    Calcul_ELU_armature_flexion(1, i1, j, .ELU_Str_Env.My_Max.M, d, flu, AinfC, , str, message, Verif)
                                    ' ** Vérification du bon calcul sinon renvoie message erreur
                                    If Verif = False Then Exit Sub

                                    ' (3.a) Stockage de la section max
                                    ' --------------------------------
                                    If AinfC = -1000 Then
                                        Afsup = flu(i1, j)
                                    Else
                                        Afsup = AinfC 'OK
                                    End If

                                    ' (2.a) Affichage Tableau récapitulatif
                                    ' ------------------------------------
                                    ' ** Tableau resultat récapitulatif pour chaque intervalle sans facteurs d'influence et coefficent de sécurité !
                                    Tableau_ELU_Armature_Flexion_4appuis(1, .ELU_Str_Env.My_Max.M, i1, j, 2, .ELU_Str_Env.My_Max.x, .ELU_Str_Env.My_Max.y, d, str, message, rtf)

                                Case 2 '-> 2 "Forfaitaire"
                                    ' Same pairing as above: the count comes from My_Interval_min
                                    ' and the values from My_Interval_Max. Afsup ends holding the
                                    ' largest section over the intervals.
                                    For m = 1 To .ELU_Str_Env.My_Interval_min.Count

                                        With .ELU_Str_Env.My_Interval_Max(m - 1)

                                            ' (2.b) Calcul aciers longitduinaux
                                            ' ---------------------------------
                                            ' Retransmisions de mon moment local Interne Gauche pour chaque intervalle (i1,j)
                                            Calcul_ELU_armature_flexion(1, i1, j, .M, d, flu, AinfC, , str, message, Verif)
                                            ' ** Vérification du bon calcul sinon renvoie message erreur
                                            If Verif = False Then Exit Sub

                                            ' (3.a) Stockage de la section max
                                            ' --------------------------------
                                            If AinfC = -1000 Then
                                                Afsup = If(m = 1, flu(i1, j), Max(Afsup, flu(i1, j)))
                                            Else
                                                Afsup = If(m = 1, AinfC, Max(Afsup, AinfC)) 'OK
                                            End If

                                            ' (2.b) Affichage Tableau récapitulatif
                                            ' -------------------------------------
                                            ' ** Tableau resultat récapitulatif pour chaque intervalle sans facteurs d'influence et coefficent de sécurité !
                                            Tableau_ELU_Armature_Flexion_4appuis_Interval(m, .M, i1, j, 2, .x, .y, m, str, message, rtf)
                                        End With

                                    Next m 'intervalle

                            End Select

                            '(4) Aciers longitudinaux inférieurs
                            '-----------------------------------

                            '-> Calcul des longitudinaux extérieurs par paires de barres ou Treillis Soudés
                            If .Type_Acier_Travée = 1 Then

                                '-> par paire
                                '------------
                                Aciers_longitudinaux_par_lit_TS_4appuis(i1, j, Afinf, Afsup, 1, d, str, Verif)
                                ' ** Vérification du bon calcul sinon renvoie message erreur
                                If Verif = False Then Exit Sub

                            Else

                                '-> Barres Extérieurs
                                '--------------------
                                Aciers_longitudinaux_par_lit_HA_4appuis(1, i1, j, Afinf, Afsup, d, Verif)
                                ' ** Vérification du bon calcul sinon renvoie message erreur
                                If Verif = False Then Exit Sub

                            End If

                            '(5) Ferraillage commercial inférieur et sup
                            '---------------------------------------------------

                            ' ** Stockage de la position des armatures inférieur
                            .dInf = d

                            ' ** Affiche les ferraillages pratiques pour chaques intervalle (i1,j)
                            Ferraillage_Pratique_4Appuis(i1, j, rtf)

                        ' The left support area is a fixed share of the span maximum, not a
                        ' support moment. It is 0.15 × Mt on the first span (end support) and 0.25
                        ' × Mt on the others. For example, Mt 0.040 gives 0.006 or 0.010. The
                        ' result is kept in Afinf although it is top steel.
                        Case 2 '-> 2 Aciers Sup sur Appui gauche

                            '***********************************************************
                            '   2.2.1.2 - Sous titre 3:  Appui Gauche
                            '***********************************************************
                            With rtf
                                .Write_RTF_Paragraph_Titre(12, "  ■ Armatures supérieures sur appui gauche:")
                            End With

                            ''-------------------------------------------------------------------------
                            '' PS: le calcul se fait désormais à partir des moments du structurel
                            '' Calcul du MRd appui Gauche
                            '' (1) Retransmisions de mon moment local Interne Droit pour chaque intervalle (i1,j)
                            '' (2) Calcul des aciers Inferieur pour chaque intervalle (i1,j)
                            '' (3) Stockage de la section maximale Inferieurs
                            '' (4) Aciers longitudinaux inférieurs: Calcul en barre ou en treillis soudés
                            '' (5) Ferraillage commercial inférieur avec autres intervalles
                            ''-------------------------------------------------------------------------

                            ' ** Application EC2 - 6.4.1 positionnement barres longitudinales Sup
                            d = .H - .enrSup - 0.007

                            ' ** Calcul des Aciers sup pour les moment de la travée  
                            ' -----------------------------------------------------

                            Select Case .Repartition

                                Case 1 '-> 1 (repartition uniforme)

                                    ' (1.a) Calcul aciers longitduinaux des appuis gauches
                                    ' ----------------------------------------------------
                                    ' Retransmisions de mon moment local Interne Droite pour chaque intervalle (i1,j)

                                    If i1 = 1 Then

                                        rtf.Write_RTF_Paragraph_Texte("Reprise moment forfaitaire = 0,15.Mt Max Travée (appui de rive)")
                                        Mu = (0.15 * .ELU_Str_Env.Mx_max.M)

                                    Else

                                        rtf.Write_RTF_Paragraph_Texte("Reprise moment forfaitaire = 0,25.Mt Max Travée")
                                        Mu = (0.25 * .ELU_Str_Env.Mx_max.M)
                                    End If

                                    rtf.Write_RTF_Paragraph_Fin_Alinea()

                                    ' Mu is reused by the table calls further down, so it must not
                                    ' change between here and those tables.
                                    Calcul_ELU_armature_flexion(1, i1, j, Mu, d, flu, AinfC, Ase_TS_Sup_Trv(i1, j), str, message, Verif)

                                    ' ** Vérification du bon calcul sinon renvoie message erreur
                                    If Verif = False Then
                                        rtf.Write_RTF_Paragraph_Fin_Alinea()
                                        Exit Sub
                                    End If

                                    ' (3.a) Stockage de la section max
                                    ' --------------------------------
                                    If AinfC = -1000 Then
                                        Afinf = flu(i1, j)
                                    Else
                                        Afinf = AinfC 'OK
                                    End If

                                Case 2 '-> 2 (forfaitaire)

                                    '(1.b) Calcul aciers longitduinaux
                                    '---------------------------------
                                    ' Retransmisions de mon moment local Interne Droite pour chaque intervalle (i1,j)

                                    If i1 = 1 Then

                                        rtf.Write_RTF_Paragraph_Texte("Reprise moment forfaitaire = 0,15.Mt Max Travée")
                                        ' Repartition 2 takes Mt from interval 0 only, so
                                        ' Mx_Interval_Max must not be empty.
                                        Mu = (0.15 * .ELU_Str_Env.Mx_Interval_Max(0).M)
                                    Else

                                        rtf.Write_RTF_Paragraph_Texte("Reprise moment forfaitaire = 0,25.Mt Max Travée")
                                        Mu = (0.25 * .ELU_Str_Env.Mx_Interval_Max(0).M)
                                    End If

                                    rtf.Write_RTF_Paragraph_Fin_Alinea()

                                    Calcul_ELU_armature_flexion(1, i1, j, Mu, d, flu, AinfC, Ase_TS_Sup_Trv(i1, j), str, message, Verif)

                                    ' ** Vérification du bon calcul sinon renvoie message erreur
                                    If Verif = False Then
                                        rtf.Write_RTF_Paragraph_Fin_Alinea()
                                        Exit Sub
                                    End If

                                    ' (3.a) Stockage de la section max
                                    ' --------------------------------
                                    If AinfC = -1000 Then
                                        Afinf = flu(i1, j)
                                    Else
                                        Afinf = AinfC 'OK
                                    End If

                            End Select

                            '(4) Ferraillages longitudinaux sup. Appui Gauche
                            '------------------------------------------------

                            '-> Armatures Sup appui gauche si plus d'une travée
                            '--------------------------------------------------
                            If i1 > 1 Then

                                ' ** Grand T: Force de traction sur un appui = (M.Sup appui gauche / Z) + (0.5 . ved . a1 / z) 
                                Select Case .Type_Acier_Appui_Gauche
                                    ' The identity test below uses And, which evaluates both
                                    ' sides. TS_AppG and PCA.TS_AppD must each have an element 0
                                    ' even when their counts differ. When the mesh matches the
                                    ' previous span's right support, the report points to that
                                    ' span instead of repeating the table.
                                    Case 1

                                        ' The force in the steel at the point where ved changes sign, the connection between longitudinal and ed , 
                                        ' should not be greater than that at the last bar cut off since the stresses in the steel due to moment are less 
                                        ' near the supports than in the field, due to the tensile - force mechanism for equilibrium in support regions, 
                                        ' and the compressive force mechanism in the field. It is safe to ignore shear VED in the check if carried out 
                                        ' in accordance with nationally determined parameters for shear forces and the remarks at the beginningof 9.2.1.4. 

                                        Aciers_longitudinaux_par_lit_TS_4appuis(i1, j, Afinf, 0, 1, d, str, Verif)
                                        If Verif = False Then Exit Sub

                                        '-> Armatures en quadrillage de Treillis Soudés 
                                        If Trim(General.aci.nomTS(.TS_AppG(0).indTS)) = Trim(General.aci.nomTS(PlanCont(i1 - 2).TS_AppD(0).indTS)) And .TS_AppG.Count = PlanCont(i1 - 2).TS_AppD.Count Then
                                            'identique appui droite de la travée précédente
                                            rtf.Write_RTF_Paragraph_Titre(12, "Ferraillage identique avec le calcul de l'appui droit de la travée précédente " _
                                                               & "car données identiques - Pour les détails du calcul, voir tableau de la travée précédente.")
                                            rtf.Write_RTF_Paragraph_Fin_Alinea()
                                        Else
                                            '-> Affichage Tableau Grand T
                                            Tableau_ELU_Armature_Flexion_4appuis(1, Mu, i1, j, 1, 0, 0, d, str, message, rtf)

                                            ' ** Affiche les ferraillages pratiques pour chaques intervalle (i1,j)
                                            Ferraillage_Pratique_4Appuis(i1, j, rtf)
                                        End If

                                    Case 2 '-> Barres HA sur appui gauche
                                        '--------------------------------

                                        Aciers_longitudinaux_par_lit_HA_4appuis(1, i1, j, Afinf, 0, d, Verif)
                                        If Verif = False Then Exit Sub


                                        ' And evaluates both comparisons, so LitSupG and
                                        ' PCA.LitSupD must each have an element 0. Only the bar
                                        ' count and diameter of the first layer are compared.
                                        If .LitSupG(0).nbar = PlanCont(i1 - 2).LitSupD(0).nbar And .LitSupG(0).φHA = PlanCont(i1 - 2).LitSupD(0).φHA Then 'identique appui droite de la travée précédente

                                            rtf.Write_RTF_Paragraph_Titre(12, "Ferraillage identique avec le calcul de l'appui droit de la travée précédente " _
                                                                       & "car données identiques - Pour les détails du calcul, voir tableau de la travée précédente.")
                                            rtf.Write_RTF_Paragraph_Fin_Alinea()

                                        Else '-> Affichage Tableau Grand T
                                            Tableau_ELU_Armature_Flexion_4appuis(1, Mu, i1, j, 1, 0, 0, d, str, message, rtf)

                                            ' ** Affiche les ferraillages pratiques pour chaques intervalle (i1,j)
                                            Ferraillage_Pratique_4Appuis(i1, j, rtf)
                                        End If

                                End Select
                            Else '-> on est sur appui de rive
                                '-> Armatures longitudinales
                                '---------------------------
                                Select Case .Type_Acier_Appui_Gauche
                                    ' End support. This branch stores .dSupG, and the
                                    ' inner-support branch above does not. The single Verif test
                                    ' after the Select covers both steel types.
                                    Case 1 ' ((Sachant déjà calculé dans boucle sur le nombre d'intervalle (j) au dessus))
                                        Aciers_longitudinaux_par_lit_TS_4appuis(i1, j, Afinf, 0, 1, d, str, Verif)
                                    Case 2
                                        Aciers_longitudinaux_par_lit_HA_4appuis(1, i1, j, Afinf, 0, d, Verif)
                                End Select

                                If Verif = False Then Exit Sub

                                ' ** Stockage de la position des armatures supérieures
                                .dSupG = d

                                ' ** Construction du tableau resultat
                                Tableau_ELU_Armature_Flexion_4appuis(1, Mu, i1, j, 1, 0, 0, d, str, message, rtf)

                                ' ** Affiche les ferraillages pratiques pour chaques intervalle (i1,j)
                                Ferraillage_Pratique_4Appuis(i1, j, rtf)

                            End If


                        Case 3 '-> 3 Aciers Sup sur Appui droit


                            '********************************************************
                            '   2.2.1.3 - Sous titre 3: Ferraillage à l'ELU Appui Droit 
                            '********************************************************
                            With rtf
                                .Write_RTF_Paragraph_Titre(12, "  ■ Armatures supérieures sur appui droit:")
                            End With

                            '-------------------------------------------------------------------------
                            ' Calcul de As_max appui droit sup comme Aciers Sup appui de rive application EC2 - 6.4.5
                            ' (0) Calcul du moment appui droit par 'moment de continuiter forfaitaire'
                            ' --------------------------------------------------------------------
                            ' (1) Calcul des aciers supérieurs pour chaque intervalle (i1,j)
                            ' --------------------------------------------------------------
                            ' (3) Stockage de la section maximale  supérieure
                            ' --------------------------------------------
                            ' (4) Ferraillage: Calcul aciers longitudinaux supérieurs: Barres ou Treillis Soudés
                            ' Stockage des sections des aciers supérieurs de chaque intervalles
                            ' -----------------------------------------------------------------
                            ' (5) Ferraillage commercial supérieurs avec autres intervalles
                            ' --------------------------------------------------------------
                            '-------------------------------------------------------------------------

                            ' ** Application EC2 - 6.4.1 positionnement barres longitudinales Sup
                            d = .H - .enrSup - 0.007

                            ' ** Calcul des Aciers sup pour les moment de la travée  
                            ' -----------------------------------------------------

                            Select Case .Repartition

                                ' The right support mirrors the left: 0.15 × Mt on the last span
                                ' and 0.25 × Mt otherwise. With a single span, i1 is both 1 and
                                ' PlanCont.Count, so both its supports use 0.15.
                                Case 1 '-> 1 (repartition uniforme)

                                    ' (1.a) Calcul aciers longitduinaux des appuis droits
                                    ' ----------------------------------------------------
                                    ' Retransmisions de mon moment local Interne Droite pour chaque intervalle (i1,j)

                                    If i1 = PlanCont.Count Then

                                        rtf.Write_RTF_Paragraph_Texte("Reprise moment forfaitaire = 0,15.Mt Max Travée")
                                        Mu = (0.15 * .ELU_Str_Env.Mx_max.M)

                                    Else

                                        rtf.Write_RTF_Paragraph_Texte("Reprise moment forfaitaire = 0,25.Mt Max Travée")
                                        Mu = (0.25 * .ELU_Str_Env.Mx_max.M)

                                    End If

                                    rtf.Write_RTF_Paragraph_Fin_Alinea()
                                    Calcul_ELU_armature_flexion(1, i1, j, Mu, d, flu, AinfC, Ase_TS_Sup_Trv(i1, j), str, message, Verif)

                                    ' ** Vérification du bon calcul sinon renvoie message erreur
                                    If Verif = False Then
                                        rtf.Write_RTF_Paragraph_Fin_Alinea()
                                        Exit Sub
                                    End If

                                    ' (3.a) Stockage de la section max
                                    ' --------------------------------

                                    If AinfC = -1000 Then
                                        Afinf = flu(i1, j)
                                    Else
                                        Afinf = AinfC 'OK
                                    End If

                                Case 2 '-> 2 (forfaitaire)
                                    '(1.b) Calcul aciers longitduinaux
                                    ' ---------------------------------

                                    ' Retransmisions de mon moment local Interne Droite pour chaque intervalle (i1,j)
                                    If i1 = PlanCont.Count Then

                                        rtf.Write_RTF_Paragraph_Texte("Reprise moment forfaitaire = 0,15.Mt Max Travée")
                                        ' As on the left support, only interval 0 supplies Mt.
                                        Mu = (0.15 * .ELU_Str_Env.Mx_Interval_Max(0).M)

                                    Else

                                        rtf.Write_RTF_Paragraph_Texte("Reprise moment forfaitaire = 0,25.Mt Max Travée")
                                        Mu = (0.25 * .ELU_Str_Env.Mx_Interval_Max(0).M)

                                    End If

                                    rtf.Write_RTF_Paragraph_Fin_Alinea()
                                    Calcul_ELU_armature_flexion(1, i1, j, Mu, d, flu, AinfC, Ase_TS_Sup_Trv(i1, j), str, message, Verif)

                                    ' ** Vérification du bon calcul sinon renvoie message erreur
                                    If Verif = False Then
                                        rtf.Write_RTF_Paragraph_Fin_Alinea()
                                        Exit Sub
                                    End If

                                    ' (3.a) Stockage de la section max
                                    ' --------------------------------
                                    If AinfC = -1000 Then
                                        Afinf = flu(i1, j)
                                    Else
                                        Afinf = AinfC 'OK
                                    End If
                            End Select

                            '(4) Aciers longitudinaux supérieurs 
                            '--------------------------------------

                            ' ** Calcul des longitudinaux aux extrémités par lit de barres ou Treillis Soudés
                            ' ------------------------------------------------------------------------------ 
                            Select Case .Type_Acier_Appui_Droit
                                ' 1 lays out welded mesh and 2 lays out bar layers. The single
                                ' Verif test after the Select covers both.
                                Case 1

                                    Aciers_longitudinaux_par_lit_TS_4appuis(i1, j, Afinf, 0, 1, d, str, Verif)
                                Case 2
                                    Aciers_longitudinaux_par_lit_HA_4appuis(1, i1, j, Afinf, 0, d, Verif)
                            End Select

                            ' ** Vérification du bon calcul sinon renvoie message erreur
                            If Verif = False Then
                                rtf.Write_RTF_Paragraph_Fin_Alinea()
                                Exit Sub
                            End If

                            ' ** Stockage de la position des armatures supérieures
                            .dSupD = d

                            ' ** Construction du tableau resultat
                            Tableau_ELU_Armature_Flexion_4appuis(1, Mu, i1, j, 1, 0, 0, d, str, message, rtf)

                            ' ** Affiche les ferraillages pratiques pour chaques intervalle (i1,j)
                            Ferraillage_Pratique_4Appuis(i1, j, rtf)

                        ' The top and bottom supports share one moment, always 0.15 × Mt from the
                        ' envelope maximum whatever the Repartition. d is reduced by 0.005 instead
                        ' of 0.007, and no depth is stored for this position.
                        Case 4 '-> 4 Aciers Sup sur Appui haut et bas

                            '******************************************************************************
                            '   2.2.1.4 - Sous titre 3: Ferraillage à l'ELU Appui Haut et bas
                            '******************************************************************************
                            With rtf
                                .Write_RTF_Paragraph_Titre(12, "  ■ Armatures supérieures sur appui haut et appui bas:")
                                .Write_RTF_Paragraph_Texte("Moment développé identique pour les 2 appuis.")
                                .Write_RTF_Paragraph_Fin_Alinea()
                            End With

                            '-------------------------------------------------------------------------
                            ' Calcul de As_max appui sup comme Aciers Sup appui de rive application EC2 - 6.4.5
                            ' (0) Calcul du moment appui par 'moment de continuiter forfaitaire'
                            ' --------------------------------------------------------------------
                            ' (1) Calcul des aciers supérieurs pour chaque intervalle (i1,j)
                            ' --------------------------------------------------------------
                            ' (3) Stockage de la section maximale  supérieure
                            ' --------------------------------------------
                            ' (4) Ferraillage: Calcul aciers longitudinaux supérieurs: Barres ou Treillis Soudés
                            ' Stockage des sections des aciers supérieurs de chaque intervalles
                            ' -----------------------------------------------------------------
                            ' (5) Ferraillage commercial supérieurs avec autres intervalles
                            ' --------------------------------------------------------------
                            '-------------------------------------------------------------------------

                            ' ** Application EC2 - 6.4.1 positionnement barres longitudinales Sup
                            Mu = (0.15 * .ELU_Str_Env.Mx_max.M)
                            d = .H - .enrSup - 0.005

                            '(2.a) Calcul aciers longitduinaux
                            '---------------------------------

                            Calcul_ELU_armature_flexion(1, i1, j, Mu, d, flu, AinfC, Ase_TS_Sup_Trv(i1, j), str, message, Verif)
                            ' ** Vérification du bon calcul sinon renvoie message erreur
                            If Verif = False Then Exit Sub

                            ' (2.a) Stockage de la section max
                            ' --------------------------------

                            If AinfC = -1000 Then
                                Afinf = flu(i1, j)
                            Else
                                Afinf = AinfC 'OK
                            End If

                            ' (4.a) Aciers longitudinaux supérieurs
                            ' --------------------------------------------

                            Select Case .Type_Acier_Travée
                                ' The top/bottom supports use the midspan steel type, as the
                                ' note, the curtailment and the plans do.
                                Case 1
                                    Aciers_longitudinaux_par_lit_TS_4appuis(i1, j, Afinf, 0, 1, d, str, Verif)

                                Case 2 '-> Barres
                                    Aciers_longitudinaux_par_lit_HA_4appuis(1, i1, j, Afinf, 0, d, Verif)
                            End Select

                            ' ** Vérification du bon calcul sinon renvoie message erreur
                            If Verif = False Then Exit Sub

                            ' ** Construction du tableau resultat
                            Tableau_ELU_Armature_Flexion_4appuis(1, Mu, i1, j, 1, 0, 0, d, str, message, rtf)

                            ' ** Affiche les ferraillages pratiques pour chaques intervalle (i1,j)
                            Ferraillage_Pratique_4Appuis(i1, j, rtf)

                    End Select

                Next j 'appuis

            End With

        Next i1 'Travées

        '**************************************
        '   2.1.2 - Epure des armatures
        '**************************************

        '*********************************
        '   Titre Paragraphe: Epure des armatures
        '*********************************

        With rtf
            ' This second pass is reached only when every span was sized without error, since any
            ' failure above leaves the sub.
            .Write_RTF_Paragraph_Titre(12, "2 - 2  Epure des armatures")
            .Write_RTF_Paragraph_Titre(9, "- Clause générale")
            .Write_RTF_Paragraph_Texte("EN1992-1-1 A9.2.1.4(2) modifié par AN et commission EC2: FE= [Ved].a1/z + Med/z  (Ned = 0 en flexion simple).", False)
            .Write_RTF_Paragraph_Texte("Pour les appuis d'extrémités, le 1ier lit inférieur est ancré totalement quelque soit la valeur de Ved (EN1992-1-1 A9.2.1.4(3)). ", False)
            .Write_RTF_Paragraph_Texte("Application de EN1992-1-1 A9.3.1.2(2): armatures supérieures forfaitairement prolongées sur 0,2.L", False)
        End With

        For i1 = 1 To General.PlanCont.Count

            '*********************************************
            '   Titre Sous Paragraphe: Travée n° i1
            '*********************************************
            rtf.Write_RTF_Paragraph_Titre(9, "- Travée n°" & i1.ToString)
            rtf.NewLine()

            '*********************************************
            '   Titre  A l'ELU ferraillage travée n°: "i"
            '*********************************************

            With rtf
                .Write_RTF_Paragraph_Texte("Valeur du décalage de la courbe enveloppe du moment sollicitant: al = " _
                        & PlanCont(i1 - 1).al.ToString("#0.00") & " m (eq. 9.2 de l'EN1992-1-1).", False)
            End With

            With PlanCont(i1 - 1)

                For j = 1 To 4

                    Select Case j

                        Case 1 '-> 1 (Epure des Aciers inférieurs)

                            '-> Test type d'acier sur les barres centrales
                            '---------------------------------------------
                            Select Case .Type_Acier_Travée
                                ' Both steel types run the same check. Any other Type_Acier_Travée
                                ' skips the check, but the curtailment table below is still
                                ' written.
                                Case 1

                                    '************************************
                                    ' Vérification de l'ancrage et du ferraillage à l'ELU sur 4 appuis
                                    '************************************
                                    Verification_Acier_sur_4appuis(i1, rtf)

                                Case 2

                                    Verification_Acier_sur_4appuis(i1, rtf)

                            End Select

                            Tab_Epure_4Appuis(i1, j, rtf)

                        ' Positions 2 to 4 build the top-steel curtailment from Ase_TS_Sup_Trv(i1,
                        ' j) before their table is written.
                        Case 2, 3, 4 '-> 2 (Epure des Aciers Supérieurs)

                            '*********************************
                            '   Epure des aciers supérieur
                            '*********************************
                            Epure_lit_acierSup_4appuis(i1, j, Ase_TS_Sup_Trv(i1, j))

                            Tab_Epure_4Appuis(i1, j, rtf)

                    End Select

                Next j

                rtf.NewParagraph()
                rtf.FontSize = 9
                rtf.FontSize = 9
                rtf.Write_RTF_Paragraph_Texte("Les Abscisses marquées par une * correspondent aux aciers totalement ancrés sur appui.")
            End With

        Next i1


    End Sub
#End Region

#Region "Calcul flexion simple ELU"
    ''' <summary>
    ''' Sizes the tension steel of a 1 m wide rectangular section in simple bending at effective
    ''' depth d. It writes Ainf(i1, j), AinfC, fydC and the str slots. It may set message to 21 or
    ''' 22. It sets verif to False, after a message box, when compression steel would be needed.
    ''' </summary>
    Private Sub Calcul_ELU_armature_flexion(ByVal ELU_ELS As Integer, ByVal i1 As Integer, ByVal j As Integer, ByVal Mu As Double, ByVal d As Double, ByRef Ainf(,) As Double, Optional ByRef AinfC As Double = 0, Optional ByRef fydC As Double = 0, Optional ByRef str() As Double = Nothing, Optional ByRef message As Integer = 0, Optional ByRef verif As Boolean = True)
        '********************************
        'Calcul des armatures en flexion simple (section rectangulaire de largeur 1 m)
        '********************************

        Dim η, λ, α, αlim, εyd, εud, εs, εcb, εcu, εc3, μ, μlim, εuk, γs, γc As Double

        ' ** Coefficients de sécurité selon l'état limite
        Select Case ELU_ELS
            ' ELU_ELS must be 1 or 2. Any other value leaves both safety factors at zero. Every
            ' call shown passes 1.
            Case 1
                γc = General.bet.γcd
                γs = General.aci.γsd
            Case 2
                γc = General.bet.γca
                γs = General.aci.γsa
        End Select

        Dim fyd, fcd, σud, kDuct, nParabole As Double

        ' ** Paramètres du diagramme béton
        If General.bet.fck > 50 Then
            η = 1 - (General.bet.fck - 50) / 200
            λ = 0.8 - (General.bet.fck - 50) / 400
            nParabole = 1.4 + 23.4 * ((90 - General.bet.fck) / 100) ^ 4
            ' Above 50 MPa, fck must be 55, 60, 70, 80 or 90, because only these set εcu and εc3
            ' (per mille). For example, fck 60 gives η = 1 − 10/200 = 0.95 and λ = 0.8 − 10/400 =
            ' 0.775.
            Select Case General.bet.fck
                Case 55
                    εcu = 3.1
                    εc3 = 1.8
                Case 60
                    εcu = 2.9
                    εc3 = 1.9
                Case 70
                    εcu = 2.7
                    εc3 = 2
                Case 80
                    εcu = 2.6
                    εc3 = 2.2
                Case 90
                    εcu = 2.6
                    εc3 = 2.3
            End Select
        Else
            η = 1
            λ = 0.8
            nParabole = 2
            εcu = 3.5
            εc3 = 1.75
        End If

        ' ** Résistances de calcul
        fcd = General.bet.fck / γc
        ' εyd below divides fyd by Es and multiplies by 1000, so that it is in per mille like εuk
        ' and εcu. Es must therefore be in the same units as fyd.
        fyd = General.aci.fyk / γs
        ' str slot layout written by this routine: 1 μlim, 2 μ, 3 α, 4 z, 5 Ainf, 6 εcb, 7 εs, 8
        ' εyd, 9 AinfC, 10 steel stress used, 11 fyd. str must be passed in, because this first
        ' write has no Nothing check.
        str(11) = fyd

        ' ** Classe de ductilité de l'acier
        Select Case General.aci.classe
            ' classe must be 1, 2 or 3. These set the hardening ratio kDuct and εuk in per mille
            ' (25 means 2.5 %). Any other value leaves both at zero.
            Case 1
                kDuct = 1.05
                εuk = 25
            Case 2
                kDuct = 1.08
                εuk = 50
            Case 3
                kDuct = 1.15
                εuk = 75
        End Select

        ' Every call clears the result cell and sets AinfC to the sentinel -1000. Callers test
        ' AinfC = -1000 to choose the area. They take Ainf(i1, j) in pivot A, or in pivot B when
        ' εs is past εud. They take AinfC in pivot B when the steel sits on its inclined branch.
        Ainf(i1, j) = 0
        AinfC = -1000

        Dim z As Double

        ' The With block only supplies .H for the maximum-steel check, so i1 must be 1 to
        ' PlanCont.Count.
        With General.PlanCont(i1 - 1)

            ' ** Moment réduit
            μ = Mu / (1 * d ^ 2 * η * fcd)
            ' μ = Mu/(d²·η·fcd) for a section 1 m wide. With d in metres and strengths in MPa, Mu
            ' is in MN·m per metre and the areas come out in m². For example, Mu 0.04, d 0.17 and
            ' fcd 16.67 give μ = 0.04/(0.0289 × 16.67) ≈ 0.083, which is above the 0.0561 example
            ' and so goes to pivot B.
            str(2) = μ

            εud = εuk * 0.9
            εyd = fyd / General.aci.Es
            εyd *= 1000
            σud = fyd + fyd * (kDuct - 1) * (εud - εyd) / (εuk - εyd)
            αlim = εcu / (εcu + εud)
            μlim = λ * αlim * (1 - λ / 2 * αlim)
            ' μlim follows from αlim = εcu/(εcu + εud). For example, εcu 3.5 and class 2 steel
            ' (εuk 50, so εud 45) give αlim = 3.5/48.5 ≈ 0.0722. Then μlim = 0.8 × 0.0722 × (1 −
            ' 0.4 × 0.0722) ≈ 0.0561.
            str(1) = μlim

            ' Below μlim the steel strain is fixed at εud (pivot A). Otherwise the concrete strain
            ' is fixed at εcu (pivot B). Both branches compute α and z the same way.
            If μ < μlim Then
                ' ** Pivot A
                α = (1 - (1 - 2 * μ) ^ 0.5) / λ
                ' Example: μ = 0.05 and λ = 0.8 give α = (1 − √0.9)/0.8 ≈ 0.0641. Then z = d(1 −
                ' 0.8 × 0.0641/2) ≈ 0.974·d, which is 0.166 m for d = 0.17 m.
                z = d * (1 - λ * α / 2)
                ' Pivot A sizes with σud, the stress at εud on the inclined branch, which is above
                ' fyd. AinfC stays at the sentinel, so callers take this value.
                Ainf(i1, j) = Mu / (z * σud)
                εcb = εud * α / (1 - α)
                ' str(10) holds the steel stress actually used: σud here, and fyd or fydC in pivot
                ' B.
                str(10) = σud
                fydC = fyd
                ' Code 22 flags a top concrete strain εcb below εc3. For example, εud 45 and α
                ' 0.0641 give εcb = 45 × 0.0641/0.9359 ≈ 3.08, which does not trigger it when εc3
                ' is 1.75.
                If εcb < εc3 Then message = 22
            Else
                ' ** Pivot B
                α = (1 - (1 - 2 * μ) ^ 0.5) / λ
                z = d * (1 - λ * α / 2)
                ' Pivot B first sizes with fyd on the horizontal branch. AinfC below may replace
                ' this area for the caller.
                Ainf(i1, j) = Mu / (z * fyd)
                εs = εcu * (1 - α) / α
                ' εs = εcu(1 − α)/α; for example, α = 0.2 and εcu 3.5 give εs = 14. Below εyd the
                ' tension steel alone cannot balance the section. The user is warned, verif goes
                ' False, and every caller shown then stops the whole report.
                If εs < εyd OrElse Double.IsNaN(εs) Then
                    message = 21
                    MessageBox.Show("Le plancher nécessite des armatures comprimés." & Environment.NewLine & "Calcul arrêté !", "EC2 - module calcul flexion simple ELU:", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    verif = False
                ElseIf εs > εud Then
                    ' Strain past εud: AinfC keeps the sentinel, so the caller falls back to Ainf
                    ' sized with fyd.
                    AinfC = -1000
                    fydC = fyd
                    str(10) = fydC
                Else
                    ' Between εyd and εud the stress is read on the inclined branch at εs. For
                    ' example, fyd 434.78, kDuct 1.08, εs 20, εyd 2.17 and εuk 50 give 434.78 +
                    ' 34.78 × 17.83/47.83 ≈ 447.7. AinfC therefore comes out slightly below Ainf.
                    fydC = fyd + fyd * (kDuct - 1) * (εs - εyd) / (εuk - εyd)
                    AinfC = Mu / (z * fydC)
                    str(10) = fydC
                End If
            End If

            ' ** Stockage des résultats
            str(3) = α
            str(4) = z
            str(5) = Ainf(i1, j)
            ' εcb is assigned only in pivot A and εs only in pivot B. The other slot receives 0,
            ' because these locals start at zero on every call.
            str(6) = εcb
            str(7) = εs
            str(8) = εyd
            str(9) = AinfC

            ' ** Vérification de la section maximale d'acier
            If Ainf(i1, j) > 0.04 * (1 * .H) Then
                ' The cap is 4 % of the 1 m wide gross section, 0.04 × H in m². For example, H =
                ' 0.20 m gives 0.008 m², shown as 80 cm². The warning is added to the shared list
                ' General.Aff.msg_Avertiss.
                Dim msgAvert As String = "Vérification section maximale acier: La section d'acier demandée (" & (Ainf(i1, j) * 10000).ToString("#,##0.00") & " cm²) pour la travée " & i1.ToString() & Environment.NewLine & "est beaucoup trop importante ! Modifiez la largeur ou la hauteur de la dalle." & Environment.NewLine & "La note de calcul a été établi avec la section maximale."
                General.Aff.msg_Avertiss.Add(msgAvert)
                Ainf(i1, j) = 0.04 * (1 * .H)
            End If

        End With

    End Sub
#End Region

End Module
