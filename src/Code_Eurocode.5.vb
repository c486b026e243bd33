Partial Module Code_Eurocode
	'____________________________________________________________________________________________________________________________________________________________________________________________________________
	'
	'														Sub Epure_lit_acier
	'														-------------------
	Private Sub Epure_lit_acier_appui_droit_TS(ByRef verif As Boolean, ByVal ELU_ELS As Integer, ByVal i1 As Integer, ByVal courbe_moment As Integer,
									ByVal x0(,,) As Integer, ByVal x1min(,) As Integer, ByVal σsd As Double, ByVal Mur(,,,) As Double, ByVal M3d(,,) As Double,
									ByRef acier_construction As Boolean())
		'Cette sub détermine les limites max des barres (X1acier, X2acier) pour les aciers filants
		'et détermine les limites des barres à chapeaux (L11, L13 et L12) ainsi que pour les aciers de liaison et d'attente (L2)
		' adaptée 9.2.3(6)
		  ELU_ELS = 1
		Dim Ls As Double
		Dim Long_min_Liais_Att As Double
		Dim X1 As Integer

		Dim L11g As Double
		Dim L13g As Double
		Dim L12g As Double
		Dim j As Integer

		With PlanCont(i1 - 1)
			'       _______________________________________________________
			'      |															|
			'      |   ENROBEMENT EC2 6.7 (3) et (2) dans EC8 page 58			|
			'      |   le rayon de courbure est exclus de la barre			|
			'      |   drobement cf EC2 (8.4) ou 4.4.1.2						|
			'      |_______________________________________________________|


			If i1 = PlanCont.Count And .LappD > 0.05 And Aff.Reprise_M0_1_porteur = True Then
				' au schéma appui droite, on prolonge le lit inf ou les zigzags au delà de l'appui pour reprendre le moment positif dû à l'ajour des charges de précontrainte

				Long_min_Liais_Att = .LappD - .enrLat

				Call Ancrage_lit(2, i1, 1, Long_min_Liais_Att, 3, ELU_ELS, σsd, 9, 0, True)
				'fléchissement  ou lit inférieur ou milieu et zigzag
				' On prolonge le lit inférieur au delà de l'appui de gauche pour équilibrer le moment positif résultat de l'application du poids propre, la surcharge ou la précont de la travée suivante


			ElseIf i1 = 1 And .LappG < 0.05 Then

				' cas du porte à faux on ne fait rien car les aciers inf
				' - sont déterminés par l'enrobement

				For j = 1 To .TS_AppD.Count
					' Only layers 1 to 3 get positions here; any further layer is left unchanged.
					Select Case j
						Case 1
							'Pour le premier moment négatif
							If .TS_AppD(0).X1acier < 0 Then
								Dim msg As String
								msg = "Travée n°" & i1.ToString & " soulèvement de la travée sur un cas de charge - Epure lit acier appui droit: Problème de courbe de moment dans module Epure_lit_acier_appui_droit" & System.Environment.NewLine & "Revoir programmation - Les dimensions aciers fausses!"
								Aff.msg_Avertiss.Add(msg)
								' On a negative start the layer keeps its values and only the
								' warning is recorded.
								Exit Select

							End If
							' Top layers over the right support always run to the span end.
							.TS_AppD(0).X2acier = .Lx
							.TS_AppD(0).X2acierLS = .Lx
							If Aff.Consol_Equerre = True Then

							Else
								L11g = 0
								L12g = 0
								L13g = 0

							End If
							.TS_AppD(0).L11acier = L11g
							.TS_AppD(0).L13acier = L13g
							.TS_AppD(0).L12acier = L12g

							' L11g, L12g and L13g stay at zero in both branches, so the layer
							' starts at the side cover and its lap end is cover plus al, capped at
							' Lx.
							.TS_AppD(0).X1acier = .enrLat + L13g
							.TS_AppD(0).X1acierLS = .enrLat + L13g + .al
							If .TS_AppD(0).X1acierLS > .Lx Then .TS_AppD(0).X1acierLS = .Lx

						Case 2, 3
							Call Point_intersection_moment_negatif(ELU_ELS, i1, 3, j, Mur, courbe_moment, x0, x1min, M3d, Ls)
							.TS_AppD(j - 1).X2acier = .Lx
							.TS_AppD(j - 1).X2acierLS = .Lx
							.TS_AppD(j - 1).X1acier = Math.Truncate(Ls * 100) / 100
							.TS_AppD(j - 1).X1acierLS = Ls + Lscel_droit(j - 1, 3, i1, ELU_ELS, σsd, True) 'incrémenation du lit selon le carrelage
							' CInt rounds to the nearest centimetre while Math.Truncate on X1acier
							' cuts down, e.g. 2.347 gives X1acier 2.34 but 2.35 once the lap is
							' added.
							Dim ent As Integer = CInt(.TS_AppD(j - 1).X1acierLS * 100)
							.TS_AppD(j - 1).X1acierLS = ent / 100


							' X1 is handled in centimetres, hence the division by 100 when both
							' positions are shifted.
							Call Interception_appui_Droit(ELU_ELS, i1, j, Mur, M3d, 0, X1)

							'Si le point de moment maximal est inférieur au moment gauche les abouter en suivant L13d de l'interface précédente
							.TS_AppD(j - 1).X1acierLS = .TS_AppD(j - 1).X1acierLS - (X1 / 100)
							.TS_AppD(j - 1).X1acier = .TS_AppD(j - 1).X1acier - (X1 / 100)
							' If the previous layer's lap end passes this layer's start, the
							' previous layer takes this layer's already shifted positions, shifted
							' by X1 once more.
							If .TS_AppD(j - 2).X1acierLS > .TS_AppD(j - 1).X1acier Then
								.TS_AppD(j - 2).X1acierLS = .TS_AppD(j - 1).X1acierLS - (X1 / 100)
								.TS_AppD(j - 2).X1acier = .TS_AppD(j - 1).X1acier - (X1 / 100)

							End If
					End Select
				Next j

			Else 'i1 >1 And X0<0 Le cas le plus fréquent en tête
				' normalement tous les procédés d'épure s'utilisent quelque soit la courbe de moment en en partant de X1acier obtenu de la courbe -100al

				For j = 1 To .TS_AppD.Count

					If j = 1 Then
						' Le premier 
						.TS_AppD(0).X2acier = .Lx
						.TS_AppD(0).X2acierLS = .Lx

						Select Case courbe_moment
							Case 1
								' on corrige avec x1min

								.TS_AppD(0).X1acier = CInt((Math.Truncate(x1min(ELU_ELS, i1) - 100 * .al))) / 100
								'amélioration 2019-05-28 version 12
								If .TS_AppD(0).X1acier < 0 Then
									' A start left of the span origin is clamped to the origin.
									.TS_AppD(0).X1acier = 0

								End If
							Case Else
								'courbe_moment =2 c'est à dire valeur à x= -100al non calculable donc faire tpmax - X = incription X à la sortie de appui droit
								.TS_AppD(0).X1acier = CInt((Math.Truncate(x0(ELU_ELS, i1, 2) - 100 * .al))) / 100 'c'est à dire la valeur de x0 (ELU_ELS,I1,2) Soit -100al

								If .TS_AppD(0).X1acier < 0 Then
									If i1 = 1 Then
										Aff.msg_Avertiss.Add("Travée n°" & i1.ToString & " - Epure lit acier appui droit: Problème de courbe de moment dans module Epure_lit_acier_appui_droit")


									Else
										Dim msg As String
										msg = "Problème de courbe de moment dans module Epure_lit_acier_appui_droit" & System.Environment.NewLine & "Revoir programmation - Les dimensions aciers fausses!"
										Aff.msg_Avertiss.Add(msg)

									End If

									' courbe_moment is ByVal, so setting it to 6 only affects this
									' call: it skips the first layer's lap adjustment below and is
									' passed on to Point_intersection_moment_negatif for the later
									' layers.
									courbe_moment = 6 ' ne marche que si le moment max est en fin du porte à faux ou début de la travée suivante
								End If
						End Select
						If courbe_moment < 6 Then
							' Keeps start plus lap within the span with a 1 cm margin, e.g. Lx
							' 5.00, lap 0.80, start 4.50 becomes 4.19.
							If .TS_AppD(0).X1acier + Lscel_droit(0, 3, i1, 1, σsd, True) > .Lx Then .TS_AppD(0).X1acier = .Lx - Lscel_droit(0, 3, i1, 1, σsd, True) - 0.01 ' incrémentation du lit selon le carrelage.
							.TS_AppD(0).X1acierLS = (CInt(Math.Truncate((.TS_AppD(0).X1acier + Lscel_droit(0, 3, i1, 1, σsd, True)) * 100)) / 100)
							' ELU_ELS was forced to 1 on entry, so the literal 1 here matches the
							' other calls.
							Call Interception_appui_Droit(1, i1, j, Mur, M3d, 0, X1)
							.TS_AppD(0).X1acierLS = (.TS_AppD(0).X1acierLS - X1 / 100) - .a1
							.TS_AppD(0).X1acier = (.TS_AppD(0).X1acier - X1 / 100) - .a1
						End If

					Else

						Call Point_intersection_moment_negatif(ELU_ELS, i1, 3, j, Mur, courbe_moment, x0, x1min, M3d, Ls)
						.TS_AppD(j - 1).X2acier = .Lx
						.TS_AppD(j - 1).X2acierLS = .Lx
						.TS_AppD(j - 1).X1acier = Ls
						' décalage du lit vers le bord de la travée si le chapeau de flexion dépasse la travée.
						If (Ls + Lscel_droit(j - 1, 3, i1, 1, σsd, True)) > .Lx Then
							' shift
							.TS_AppD(j - 1).X1acier = .Lx - Lscel_droit(j - 1, 3, i1, 1, σsd, True) - 0.01
						End If
						.TS_AppD(j - 1).X1acierLS = .TS_AppD(j - 1).X1acier + Lscel_droit(j - 1, 3, i1, 1, σsd, True)
						Dim ent As Integer = CInt(.TS_AppD(j - 1).X1acierLS * 100)
						.TS_AppD(j - 1).X1acierLS = ent / 100


						Call Interception_appui_Droit(ELU_ELS, i1, j, Mur, M3d, 0, X1)

						'décalage de la courbe de moment au point X1 sur l'appui droit
						.TS_AppD(j - 1).X1acierLS = (.TS_AppD(j - 1).X1acierLS - (X1 / 100)) - .a1
						' Shifts the layer by X1 and by a1 on top of the lap computed above.
						.TS_AppD(j - 1).X1acier = (.TS_AppD(j - 1).X1acier - (X1 / 100)) - .a1
					End If

				Next j

			End If

		End With
	End Sub


End Module
