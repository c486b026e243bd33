' Computes, for span i1 stored in General.PlanCont(i1 - 1), where each layer of tensioned bars
' starts and stops: bottom layers in the span, top layers over each support, and end anchorages
' through Ancrage_lit. A position comes from where the moment curve meets a layer's resisting
' moment. It is then moved by the anchorage length Lscel_droit, by the L'' shift from the
' Interception routines and by the left length a1, and clamped to the span. Results are written
' into the layer objects as X1acier/X2acier with LS companions, and warnings go to
' General.Aff.msg_Avertiss. Support loops must run layers in ascending order.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module Code_Eurocode

    '----------------------------------------------------------------------------------------------------
    ' Routine d'harmonisation des barres tendues
    Private Sub Harmonisation_Barre(ByVal ELU_ELS As Integer, ByVal i1 As Integer, ByVal Ainf As Double(,,), ByVal m2d As Double(,,), ByVal m3d As Double(,,),
                                    ByVal courbe_moment As Integer, ByVal x0 As Integer(,,), ByVal x1min As Integer(,), ByVal σsd As Double,
                                    ByRef MuR(,,,) As Double, ByRef acier_construction() As Boolean, ByRef Verif As Boolean)

        ' Code provisoire 
        '===================

        If Ainf(ELU_ELS, i1, 2) > Ainf(ELU_ELS, i1 - 1, 3) Then
            MsgBox("Sub Harmonisation barres" & Environment.NewLine &
                   "section acier appui gauche gauche > section acier appui gauche droit travée suivante - non implémenté")
            Exit Sub
        Else
            MsgBox("Sub Harmonisation barres" & Environment.NewLine &
                   "section acier appui gauche gauche < section acier appui gauche droit travée suivante - non implémenté")
        End If

    End Sub

    '----------------------------------------------------------------------------------------------------
    ' Arrêt des aciers en travée courbe de moment positive 
    Private Sub Epure_lit_acier_en_travee_HA(ByVal ELU_ELS As Integer, ByVal i1 As Integer, ByVal Mur As Double(,,,),
                                             ByVal M1d As Double(,,), ByVal σsd As Double)

        ' lit Inferieur
        '======================
        Dim gauche As Integer
        Dim droit As Integer
        Dim indice_acier As Integer
        Dim X1 As Double
        Dim Lcd(2) As Double
        Dim lprime As Integer
        Dim lprimeprime As Integer

        ' Only the bottom HA layers of this span are edited. i1 counts spans from 1, while
        ' PlanCont is indexed from 0, hence i1 - 1 everywhere.
        With General.PlanCont(i1 - 1).LitInf
            ' With any other number of bottom layers, the routine leaves every position as it was.
            If .Count = 2 Then  ' pas d'arrêt d'aciers

                ' Dans le premier quart de la travée
                gauche = 1
                ' The first pair (gauche 1, droit 2) feeds X1acier and the second pair (gauche 2,
                ' droit 2) feeds X2acier, so the same two routines give both the start and the end
                ' of the layer.
                droit = 2
                indice_acier = Code_Eurocode.Indice_Acier(.Item(1).φHA)

                ' A nonzero L13acier leaves X1acier and X1acierLS as already set. Only a layer
                ' without that length gets its start computed here.
                If .Item(1).L13acier = 0.0 Then
                    Point_intersection_moment_positif(ELU_ELS, i1, droit, gauche, Mur, M1d, X1)
                    .Item(1).X1acier = X1
                    ' The LS start lies inward of X1 by the anchorage length truncated to two
                    ' decimals: X1 = 0.80 and Lscel_droit = 0.456 give 0.80 + 45/100 = 1.25.
                    .Item(1).X1acierLS = X1 + Math.Truncate(100 * Lscel_droit(1, 1, i1, ELU_ELS, σsd, False)) / 100
                    ' lprimeprime comes back in hundredths, which is why it is divided by 100 in
                    ' the shifts that follow.
                    Interception(ELU_ELS, i1, droit, gauche, Mur, M1d, lprime, lprimeprime)
                    ' Both start values move left by L''/100 and by a1: X1acierLS = 1.25,
                    ' lprimeprime = 15 and a1 = 0.20 give 1.25 - 0.15 - 0.20 = 0.90.
                    .Item(1).X1acierLS = _
                        .Item(1).X1acierLS - lprimeprime / 100 - General.PlanCont(i1 - 1).a1
                    .Item(1).X1acier = _
                        .Item(1).X1acier - lprimeprime / 100 - General.PlanCont(i1 - 1).a1
                    ' Clamping comes after the shifts, so a start pushed before the left end is
                    ' held at 0 rather than left negative.
                    If .Item(1).X1acierLS < 0 Then
                        .Item(1).X1acierLS = 0.0
                    End If
                    If .Item(1).X1acier < 0 Then
                        .Item(1).X1acier = 0.0
                    End If
                End If
                ' gauche = 2, with droit still 2, now yields the right-hand intersection used for
                ' the end of the layer.
                gauche = 2
                ' As for the start, a nonzero L23acier keeps the existing end values.
                If .Item(1).L23acier = 0.0 Then
                    Point_intersection_moment_positif(ELU_ELS, i1, droit, gauche, Mur, M1d, X1)
                    .Item(1).X2acier = X1
                    ' The LS end sits inward of X2 by the truncated anchorage length, mirroring
                    ' the start, and is floored at 0 before the L'' shift is applied.
                    .Item(1).X2acierLS = X1 - Math.Truncate(100 * Lscel_droit(1, 1, i1, ELU_ELS, σsd, False)) / 100
                    If .Item(1).X2acierLS < 0 Then .Item(1).X2acierLS = 0.0
                    Interception(ELU_ELS, i1, droit, gauche, Mur, M1d, lprime, lprimeprime)
                    ' End values move right by L''/100 and left by a1. Combined with the start
                    ' shift, the layer is lengthened by L'' at each end.
                    .Item(1).X2acierLS = _
                        .Item(1).X2acierLS + lprimeprime / 100 - General.PlanCont(i1 - 1).a1
                    .Item(1).X2acier = _
                        .Item(1).X2acier + lprimeprime / 100 - General.PlanCont(i1 - 1).a1
                    ' Both end values are capped at the span length Lx: an end of 4.12 on a 4.00
                    ' span becomes 4.00.
                    If .Item(1).X2acierLS > General.PlanCont(i1 - 1).Lx _
                      Then .Item(1).X2acierLS = General.PlanCont(i1 - 1).Lx
                    If .Item(1).X2acier > General.PlanCont(i1 - 1).Lx _
                      Then .Item(1).X2acier = General.PlanCont(i1 - 1).Lx
                End If
            End If
        End With
    End Sub
    '----------------------------------------------------------------------------------------------------
    ' Arrêt des aciers en travée courbe de moment positive 
    Private Sub Epure_lit_acier_en_travee_TS(ByVal ELU_ELS As Integer, ByVal i1 As Integer, ByVal Mur As Double(,,,),
                                             ByVal M1d As Double(,,), ByVal σsd As Double)

        ' lit Inferieur
        '======================
        Dim gauche As Integer
        Dim ua As Integer
        Dim droit As Integer
        Dim X1 As Double
        Dim Lcd(2) As Double
        Dim lprime As Integer
        Dim lprimeprime As Integer

        ' Same arithmetic as the HA bottom layers, applied to the TS_trav layers of the span. A
        ' change to one routine's rounding or shifts must be mirrored in the other to keep the two
        ' kinds of layer consistent.
        With General.PlanCont(i1 - 1)
            ' Any count other than two leaves the TS_trav positions untouched.
            If .TS_trav.Count = 2 Then  ' pas d'arrêt d'aciers
                With .TS_trav

                    ' Dans le premier quart de la travée
                    gauche = 1
                    droit = 2

                    ' A nonzero L13acier keeps the current start, as in the HA routine.
                    If .Item(1).L13acier = 0.0 Then
                        Point_intersection_moment_positif(ELU_ELS, i1, droit, gauche, Mur, M1d, X1)
                        .Item(1).X1acier = X1
                        ' Start plus the anchorage length truncated to hundredths, e.g. X1 = 1.10
                        ' and Lscel_droit = 0.389 give 1.48.
                        .Item(1).X1acierLS = X1 + Math.Truncate(100 * Lscel_droit(1, 1, i1, ELU_ELS, σsd, False)) / 100
                        Interception(ELU_ELS, i1, droit, gauche, Mur, M1d, lprime, lprimeprime)
                        .Item(1).X1acierLS = _
                            .Item(1).X1acierLS - lprimeprime / 100 - General.PlanCont(i1 - 1).a1
                        .Item(1).X1acier = _
                            .Item(1).X1acier - lprimeprime / 100 - General.PlanCont(i1 - 1).a1
                        If .Item(1).X1acierLS < 0 Then
                            .Item(1).X1acierLS = 0.0
                        End If
                        If .Item(1).X1acier < 0 Then
                            .Item(1).X1acier = 0.0
                        End If
                    End If
                    gauche = 2
                    ' gauche is now 2, so the next intersection is the right-hand one used for the
                    ' end.
                    If .Item(1).L23acier = 0.0 Then
                        Point_intersection_moment_positif(ELU_ELS, i1, droit, gauche, Mur, M1d, X1)
                        .Item(1).X2acier = X1
                        .Item(1).X2acierLS =
                                             X1 - Math.Truncate(100 * Lscel_droit(1, 1, i1, ELU_ELS, σsd, False)) / 100
                        If .Item(1).X2acierLS < 0 Then .Item(1).X2acierLS = 0.0
                        Interception(ELU_ELS, i1, droit, gauche, Mur, M1d, lprime, lprimeprime)
                        .Item(1).X2acierLS =
                        .Item(1).X2acierLS + lprimeprime / 100 - General.PlanCont(i1 - 1).a1
                        .Item(1).X2acier =
                       .Item(1).X2acier + lprimeprime / 100 - General.PlanCont(i1 - 1).a1
                        ' The end values are capped at Lx after the L'' shift, so they never pass
                        ' the span end.
                        If .Item(1).X2acierLS > General.PlanCont(i1 - 1).Lx _
                          Then .Item(1).X2acierLS = General.PlanCont(i1 - 1).Lx
                        If .Item(1).X2acier > General.PlanCont(i1 - 1).Lx _
                          Then .Item(1).X2acier = General.PlanCont(i1 - 1).Lx
                    End If
                End With
            End If
        End With
    End Sub

    ' Ancrage des barres tendues
    Private Sub Epure_lit_acier_appui_Haut_Bas(ByVal ELU_ELS As Integer, ByVal i1 As Integer, ByVal σsd As Double)

        ' Each face whose length reaches 0.05 gets its layers anchored over that length minus the
        ' side cover enrLat. When both LappH and LappB qualify, Ancrage_lit runs twice with the
        ' same arguments except x1, top first.
        With General.PlanCont(i1 - 1)
            '   BARRES tendues  en haut 
            ' Premier lit
            Dim x1 As Double
            '--------------------------
            If .LappH >= 0.05 Then
                ' For example, LappH = 0.40 and enrLat = 0.03 give an anchorage length x1 of 0.37.
                ' A length under 0.05 skips the anchorage entirely.
                x1 = .LappH - .enrLat
                Ancrage_lit(0, i1, 1, x1, 4, ELU_ELS, σsd, 36, 0.0, Partie_Courante:=True)
            End If
            '--------------------------
            If .LappB >= 0.05 Then
                x1 = .LappB - .enrLat
                Ancrage_lit(0, i1, 1, x1, 4, ELU_ELS, σsd, 36, 0.0, Partie_Courante:=True)
            End If
        End With
    End Sub

    '----------------------------------------------------------------------------------------------------

    Private Sub Epure_lit_acier_appui_gauche_HA(ByRef verif As Boolean, ByVal ELU_ELS As Integer, ByVal i1 As Integer,
                                                ByVal courbe_moment As Integer, ByVal x0 As Integer(,,), ByVal x1min As Integer(,), ByVal σsd As Double,
                                                ByVal Mur As Double(,,,), ByVal M2d As Double(,,), ByRef acier_construction() As Boolean)

        ' Left support top layers (LitSupG). Three cases are handled: an anchored first-span end,
        ' a last span ending as a cantilever, and the general support with a descending moment
        ' curve.
        With General.PlanCont(i1 - 1)
            Dim x1 As Double
            Dim msg As String
            Dim n As Integer
            Dim indice_acier As Integer
            Dim L21 As Double
            Dim L22 As Double
            Dim L23 As Double
            Dim x2 As Double
            '________________________________________________
            ' appui intermédiaire
            ' appui Extrème mur gauche 
            If i1 = 1 And .LappG >= 0.05 And (General.Aff.Reprise_M0_1_porteur = True Or General.Aff.EncastPartiel_1_porteur) Then
                ' First span with a left support width of at least 0.05 and a moment taken at that
                ' support (either Aff flag). Only the anchorage over LappG - enrLat is computed,
                ' and none of the layer cut-off logic runs. VB And does not short-circuit, so
                ' every condition is evaluated.
                x1 = .LappG - .enrLat
                Ancrage_lit(1, i1, 1, x1, 2, ELU_ELS, σsd, 9, 0.0, Partie_Courante:=False)
            Else
                '________________________________________________
                ' lit supérieur 
                ' appui extrème mur droit
                If i1 = General.PlanCont.Count And .LappD < 0.05 Then ' Cas d'appui Extrême sans recouvrement - cas écran de fondation
                    ' Last span with no right support width: the top layers continue into a
                    ' cantilever. The Select handles only layers 1 to 3, so a fourth or later
                    ' layer keeps its values.
                    For n = 1 To .LitSupG.Count

                        Select Case n
                            Case 1
                                '________________________________________________
                                ' Lit acier supérieur juste au nu
                                If .LitSupG(0).X2acier > .Lx Then
                                    ' If the first top layer already ends past Lx, its two end
                                    ' values are pulled back to Lx - enrLat - L23 from the console
                                    ' anchorage, and a warning is recorded.
                                    indice_acier = Code_Eurocode.Indice_Acier(.LitSupG(0).φHA)
                                    ancrage_acier_console(i1, indice_acier, L21, L22, L23)
                                    .LitSupG(0).X2acier = .Lx - .enrLat - L23
                                    .LitSupG(0).X2acierLS = .Lx - .enrLat - L23
                                    msg = "Travée n°" & i1.ToString & " - Epure lit acier appui gauche: " &
                                    "Problème de courbe de moment dans module Epure_lit_acier_appui_gauche"
                                    General.Aff.msg_Avertiss.Add(msg)
                                Else
                                    ' poursuite de la console
                                    .LitSupG(0).X1acier = 0.0
                                    .LitSupG(0).X1acierLS = 0.0
                                    indice_acier = Code_Eurocode.Indice_Acier(.LitSupG(0).φHA)
                                    ' On rajoute un ancrage de 1/4 de la poutre
                                    If General.Aff.Consol_Equerre = True Then
                                        ancrage_acier_console(i1, indice_acier, L21, L22, L23)
                                    Else
                                        L21 = 0.0
                                        L22 = 0.0
                                        L23 = 0.0
                                    End If
                                    .LitSupG(0).L21acier = L21
                                    .LitSupG(0).L23acier = L23
                                    .LitSupG(0).L22acier = L22
                                    .LitSupG(0).X2acier = .Lx - .enrLat - L23
                                    ' The LS end is further shortened by al and floored at 0. Lx =
                                    ' 4.00, enrLat = 0.03, L23 = 0.25 and al = 0.20 give X2acier =
                                    ' 3.72 and X2acierLS = 3.52.
                                    .LitSupG(0).X2acierLS = .Lx - .enrLat - L23 - .al
                                    If .LitSupG(0).X2acierLS < 0 Then .LitSupG(0).X2acierLS = 0.0
                                End If

                            Case 2, 3
                                '________________________________________________
                                ' lit acier plus bas
                                Point_intersection_moment_negatif(ELU_ELS, i1, 2, n, Mur, courbe_moment, x0, x1min, M2d, x2)
                                ' Layers 2 and 3 stop where the left support negative moment curve
                                ' (index 2, M2d) meets the layer's resisting moment, returned as
                                ' x2.
                                indice_acier = Code_Eurocode.Indice_Acier(.LitSupG(n - 1).φHA)
                                '________________________________________________
                                ' Le BAEL exige que l'effort soit équilibré au droit du premier appui intérieur
                                '==============================================================================
                                ' Donc le droit d'équilibre s'envisage depuis l'extrémité du chargement si celui ci               
                                ' ne se termine pas sur un appui intérieur ou bien du début du chargement,                     
                                ' si celui ci commence sur un appui intérieur                                                  
                                ' ou bien du nu d'un appui intérieur.                                                          
                                '==============================================================================
                                ' Cas d'un rideau 
                                .LitSupG(n - 1).X1acier = 0.0
                                .LitSupG(n - 1).X1acierLS = 0.0
                                ' Both values are truncated to two decimals, with ELU_ELS passed
                                ' to Lscel_droit. x2 = 2.347 and Lscel_droit = 0.512 give X2acier
                                ' = 2.34 and X2acierLS = 1.83.
                                .LitSupG(n - 1).X2acier = Math.Truncate(x2 * 100) / 100
                                .LitSupG(n - 1).X2acierLS =
                                        Math.Truncate((x2 - Lscel_droit(n - 1, 2, i1, ELU_ELS, σsd, True)) * 100) / 100

                                ' Distance LL' calcul
                                Dim lprimeprime As Integer
                                ' Both end values then move right by lprimeprime/100. No a1
                                ' correction is applied in this cantilever case, unlike the
                                ' general branch.
                                Interception_appui_Gauche(ELU_ELS, i1, n, Mur, M2d, 0, lprimeprime)
                                .LitSupG(n - 1).X2acierLS = .LitSupG(n - 1).X2acierLS + lprimeprime / 100

                                ' Distance d'ancrage
                                .LitSupG(n - 1).X2acier = .LitSupG(n - 1).X2acier + lprimeprime / 100
                                ' Layer n-2 was set earlier in this loop. When its LS end falls
                                ' short of this layer's end, it takes this layer's values plus one
                                ' more L''/100, so layers must be visited in ascending order.
                                If .LitSupG(n - 2).X2acierLS < .LitSupG(n - 1).X2acier Then
                                    .LitSupG(n - 2).X2acierLS = .LitSupG(n - 1).X2acierLS + lprimeprime / 100
                                    .LitSupG(n - 2).X2acier = .LitSupG(n - 1).X2acier + lprimeprime / 100
                                End If
                        End Select
                    Next n

                Else
                    ' Travée en Appui Intermédiaire ou appui extrême avec recouvrement
                    '----------------------------------------------------------------
                    For n = 1 To .LitSupG.Count
                        ' Lit Sup au point d'appui gauche, n = 0
                        If n = 1 Then
                            ' Layer 1 over an intermediate support (or a last span with a right
                            ' support width) starts at 0. Its end comes from a precomputed
                            ' abscissa, while deeper layers use their own intersection.
                            .LitSupG(0).X1acier = 0.0
                            .LitSupG(0).X1acierLS = 0.0
                            Select Case courbe_moment

                                ' x1min holds hundredths, and al is scaled by 100 to match before
                                ' truncation: x1min = 125 and al = 0.30 give 155, so X2acier =
                                ' 1.55.
                                Case 1
                                    '_____________________________________________________________________
                                    ' cas d'une console de -a1 a 1/4 de la longueur
                                    ' La LitSup 1 s'ancre au + à 1/4 de la longeur soit à -al + Lx/n + pour ELS ou Lx/n pour ELU
                                    .LitSupG(0).X2acier = Math.Truncate(x1min(ELU_ELS, i1) + 100 * .al) / 100

                                ' The left support reads entry 1 of x0 for this span and state;
                                ' the right support routine reads entry 2.
                                Case Else
                                    ' cas d'une mis en charge sur travée
                                    .LitSupG(0).X2acier = Math.Truncate(x0(ELU_ELS, i1, 1) + 100 * .al) / 100
                                    '___________________________________
                                    ' Test si x1 <> sup longueur y compris console 
                                    If .LitSupG(0).X2acier > .a1 + .Lx + .a2 Then
                                        ' The end is compared with a1 + Lx + a2, so before the a1
                                        ' correction X2acier is measured along a length that
                                        ' includes both end lengths. On the last span no warning
                                        ' is raised.
                                        If i1 = General.PlanCont.Count Then
                                            ' Horizontalité de la courbe
                                        Else
                                            msg = "Problème de courbe de moment dans module Epure_lit_acier_appui_gauche" & Environment.NewLine &
                                             "Revoir programmation - Les dimensions aciers fausses!"
                                            Aff.msg_Avertiss.Add(msg)
                                        End If
                                        ' courbe_moment is passed ByVal, so the value 6 only skips
                                        ' the block below for this call. X2acier then keeps its
                                        ' uncorrected value and X2acierLS is not recomputed.
                                        courbe_moment = 6
                                    End If
                            End Select
                            ' Only layer 1 depends on courbe_moment; deeper layers are processed
                            ' whatever value it has.
                            If courbe_moment < 6 Then
                                '_____________________________________________________________________
                                ' cas d'une mise en charge avec courbe de moment descendante
                                If .LitSupG(0).X2acier - Lscel_droit(0, 2, i1, 1, σsd, True) < 0 _
                                                        Then .LitSupG(0).X2acier = Lscel_droit(0, 2, i1, 1, σsd, True) + 0.01
                                ' The previous line forces X2acier to at least Lscel_droit + 0.01
                                ' so that the LS end stays positive: X2acier = 0.30 with
                                ' Lscel_droit = 0.45 becomes 0.46, and X2acierLS becomes 0.01.
                                ' Lscel_droit is evaluated for state 1 here, while Interception
                                ' receives ELU_ELS.
                                .LitSupG(0).X2acierLS = Math.Truncate(
                                                       (.LitSupG(0).X2acier - Lscel_droit(0, 2, i1, 1, σsd, True)) * 100) / 100
                                ' Recherche du moment Mapp
                                Dim lprimeprime As Integer
                                ' Called with n = 1 for layer 1. Both values then move right by
                                ' L''/100 and left by a1.
                                Interception_appui_Gauche(ELU_ELS, i1, n, Mur, M2d, 0, lprimeprime)
                                ' recherche de L''
                                .LitSupG(0).X2acierLS = .LitSupG(0).X2acierLS + lprimeprime / 100 - .a1
                                .LitSupG(0).X2acier = .LitSupG(0).X2acier + lprimeprime / 100 - .a1
                            End If

                        Else ' Lit Sup n dans la travée 
                            ' Deeper layers round with CInt instead of truncating. x2 = 1.236
                            ' gives 1.24, where Math.Truncate would give 1.23, and CInt rounds
                            ' exact halves to the even integer.
                            Point_intersection_moment_negatif(ELU_ELS, i1, 2, n, Mur, courbe_moment, x0, x1min, M2d, x2)
                            .LitSupG(n - 1).X1acier = 0.0
                            .LitSupG(n - 1).X1acierLS = 0.0
                            .LitSupG(n - 1).X2acier = CInt(x2 * 100) / 100
                            ' Same floor as for layer 1: the end is raised to Lscel_droit + 0.01
                            ' whenever the LS end would be negative.
                            If .LitSupG(n - 1).X2acier - Lscel_droit(n - 1, 2, i1, 1, σsd, True) < 0 _
                               Then .LitSupG(n - 1).X2acier = Lscel_droit(n - 1, 2, i1, 1, σsd, True) + 0.01
                            .LitSupG(n - 1).X2acierLS = .LitSupG(n - 1).X2acier - Lscel_droit(n - 1, 2, i1, 1, σsd, True)
                            .LitSupG(n - 1).X2acierLS = CInt(.LitSupG(n - 1).X2acierLS * 100) / 100

                            ' Distance LL' calcul
                            Dim lprimeprime As Integer
                            Interception_appui_Gauche(ELU_ELS, i1, n, Mur, M2d, 0, lprimeprime)
                            .LitSupG(n - 1).X2acierLS = .LitSupG(n - 1).X2acierLS + lprimeprime / 100 - .a1

                            ' Distance d'ancrage
                            .LitSupG(n - 1).X2acier = .LitSupG(n - 1).X2acier + lprimeprime / 100 - .a1
                        End If

                    Next n
                End If
            End If
        End With
    End Sub

    ' Ancrage des barres tendues
    Private Sub Epure_lit_acier_appui_gauche_TS(ByRef verif As Boolean, ByVal ELU_ELS As Integer, ByVal i1 As Integer,
                                                ByVal courbe_moment As Integer, ByVal x0 As Integer(,,), ByVal x1min As Integer(,), ByVal σsd As Double,
                                                ByVal Mur As Double(,,,), ByVal M2d As Double(,,), ByRef acier_construction() As Boolean)

        With General.PlanCont(i1 - 1)
            Dim x1 As Double
            Dim msg As String
            Dim n As Integer
            Dim x2 As Double
            '________________________________________________
            ' appui extrème gauche 
            If i1 = 1 And .LappG >= 0.05 And General.Aff.Reprise_M0_1_porteur = True Then
                ' Unlike the HA routine, this anchored case requires only Reprise_M0_1_porteur and
                ' passes Partie_Courante True. The routine also returns right after anchoring.
                x1 = .LappG - .enrLat
                Ancrage_lit(1, i1, 1, x1, 2, ELU_ELS, σsd, 9, 0.0, Partie_Courante:=True)
                Exit Sub
            End If
            '________________________________________________
            ' lit inférieur 
            ' appui extrème mur droit
            If i1 = General.PlanCont.Count And .LappD < 0.05 Then ' cas d'un écran de fondation avec rideau
                MessageBox.Show("Epure_lit_acier_appui_gauche_TS - Console droite Non implémenté")
                Exit Sub
            Else
                ' apppui interméediaire d'une travée 
            End If

            ' No Select limits the layer count here, so every TS_AppG layer from the second onward
            ' takes the intersection branch.
            For n = 1 To .TS_AppG.Count
                'Mur vers M0 proche du mur 
                '__________________________________
                If n = 1 Then

                    ' Lit Inf au point d'appui gauche, n = 0
                    .TS_AppG(0).X1acier = 0.0
                    .TS_AppG(0).X1acierLS = 0.0

                    ' Layer 1 takes its end from x1min or from entry 1 of x0, with al added in
                    ' hundredths, exactly as for the HA top layers.
                    Select Case courbe_moment

                        Case 1
                            '_____________________________________________________________________
                            ' cas d'une console de -a1 a 1/4 de la longueur
                            ' La LitSup 1 s'ancre au + à 1/4 de la longeur soit à -al + Lx/n + pour ELS ou Lx/n pour ELU
                            .TS_AppG(0).X2acier = Math.Truncate(x1min(ELU_ELS, i1) + 100 * .al) / 100

                        Case Else
                            ' cas d'une mis en charge sur travée
                            .TS_AppG(0).X2acier = Math.Truncate(x0(ELU_ELS, i1, 1) + 100 * .al) / 100
                            '___________________________________
                            ' Test si x1 <> sup longueur y compris console 
                            If .TS_AppG(0).X2acier > .a1 + .Lx + .a2 Then
                                If i1 = General.PlanCont.Count Then
                                    ' Horizontalité de la courbe
                                Else
                                    msg = "Problème de courbe de moment dans module Epure_lit_acier_appui_gauche" & Environment.NewLine &
                                     "Revoir programmation - Les dimensions aciers fausses!"
                                    Aff.msg_Avertiss.Add(msg)
                                End If
                                ' Local only, as courbe_moment is ByVal. It skips the LS and L''
                                ' computation for layer 1 of this call.
                                courbe_moment = 6
                            End If
                    End Select
                    If courbe_moment < 6 Then
                        '_____________________________________________________________________
                        ' cas d'une mise en charge avec courbe de moment descendante
                        If .TS_AppG(0).X2acier - Lscel_droit(0, 2, i1, 1, σsd, True) < 0 _
                                                Then .TS_AppG(0).X2acier = Lscel_droit(0, 2, i1, 1, σsd, True) + 0.01
                        ' The end was first floored to Lscel_droit + 0.01 for state 1, so this
                        ' truncated LS end is at least 0.01 before the shift.
                        .TS_AppG(0).X2acierLS = Math.Truncate(
                                               (.TS_AppG(0).X2acier - Lscel_droit(0, 2, i1, 1, σsd, True)) * 100) / 100
                        ' Recherche du moment Mapp
                        Dim lprimeprime As Integer
                        ' Both values of layer 1 then move right by L''/100 and left by a1.
                        Interception_appui_Gauche(ELU_ELS, i1, n, Mur, M2d, 0, lprimeprime)
                        ' recherche de L''
                        .TS_AppG(0).X2acierLS = .TS_AppG(0).X2acierLS + lprimeprime / 100 - .a1
                        .TS_AppG(0).X2acier = .TS_AppG(0).X2acier + lprimeprime / 100 - .a1
                    End If
                    '_____________________________________________________________________
                Else
                    ' Lit Inf n dans la travée 
                    Point_intersection_moment_negatif(ELU_ELS, i1, 2, n, Mur, courbe_moment, x0, x1min, M2d, x2)
                    ' Deeper TS layers start at 0 and end at the rounded intersection x2, with the
                    ' same floor and shifts as the HA layers.
                    .TS_AppG(n - 1).X1acier = 0.0
                    .TS_AppG(n - 1).X1acierLS = 0.0
                    .TS_AppG(n - 1).X2acier = CInt(x2 * 100) / 100
                    If .TS_AppG(n - 1).X2acier - Lscel_droit(n - 1, 2, i1, 1, σsd, True) < 0 _
                       Then .TS_AppG(n - 1).X2acier = Lscel_droit(n - 1, 2, i1, 1, σsd, True) + 0.01
                    .TS_AppG(n - 1).X2acierLS = .TS_AppG(n - 1).X2acier - Lscel_droit(n - 1, 2, i1, 1, σsd, True)
                    .TS_AppG(n - 1).X2acierLS = CInt(.TS_AppG(n - 1).X2acierLS * 100) / 100
                    ' Distance LL' calcul
                    Dim lprimeprime As Integer
                    Interception_appui_Gauche(ELU_ELS, i1, n, Mur, M2d, 0, lprimeprime)
                    .TS_AppG(n - 1).X2acierLS = .TS_AppG(n - 1).X2acierLS + lprimeprime / 100 - .a1

                    ' Distance d'ancrage
                    .TS_AppG(n - 1).X2acier = .TS_AppG(n - 1).X2acier + lprimeprime / 100 - .a1
                End If
            Next n
        End With
    End Sub

    '----------------------------------------------------------------------------------------------------
    ' Arrêt des aciers appui de droite
    Private Sub Epure_lit_acier_appui_droit_HA(ByRef verif As Boolean, ByVal ELU_ELS As Integer, ByVal i1 As Integer,
                                               ByVal courbe_moment As Integer, ByVal x0 As Integer(,,), ByVal x1min As Integer(,), ByVal σsd As Double,
                                               ByVal Mur As Double(,,,), ByVal M3d As Double(,,), ByRef acier_construction() As Boolean)

        ' ELU_ELS is ByVal, so the value 1 applies to every call inside this routine while the
        ' caller's value is unchanged.
        ELU_ELS = 1 ' on force l'enrobage en ELU

        With General.PlanCont(i1 - 1)
            Dim x1 As Double
            Dim msg As String
            Dim n As Integer
            Dim indice_acier As Integer
            Dim L11 As Double
            Dim L12 As Double
            Dim L13 As Double
            Dim x3 As Double
            Dim x1_ac As Integer
            '
            '________________________________________________
            ' lit inférieur Appui extrême Droit avec recouvrement
            If i1 = General.PlanCont.Count And .LappD > 0.05 Then
                ' Last span with a right support width over 0.05 (a strict test, while the other
                ' ends test ≥ 0.05). Only the anchorage over LappD - enrLat is computed, with
                ' arguments 2 and 3 where the left support passes 1 and 2.
                x1 = .LappD - .enrLat
                Ancrage_lit(2, i1, 1, x1, 3, ELU_ELS, σsd, 9, 0.0, Partie_Courante:=False)
            Else
                '________________________________________________
                ' lit inférieur 
                ' appui extrême gauche rien à vérifier  
                '________________________________________________
                ' lit inférieur appui intermédiaire 
                If i1 = 1 And .LappG < 0.05 Then
                    ' First span with no left support width: the layers near the right support are
                    ' handled as continuing into a left cantilever. Only layers 1 to 3 are
                    ' processed.
                    For n = 1 To .LitSupD.Count

                        Select Case n
                            Case 1
                                ' Lit acier Supérieur juste au nu c'est Forcement le sup de gauche
                                If .LitSupD(0).X1acier < 0 Then
                                    ' A negative start for the first layer is reset to enrLat +
                                    ' L13 from the console anchorage, in both values, and a
                                    ' warning is recorded.
                                    indice_acier = Code_Eurocode.Indice_Acier(.LitSupD(0).φHA)
                                    ancrage_acier_console(i1, indice_acier, L11, L12, L13)
                                    .LitSupD(0).X1acier = .enrLat + L13
                                    .LitSupD(0).X1acierLS = .enrLat + L13
                                    x1_ac = CInt(Math.Truncate((L12 + L11 + 0.01) * 100))
                                    msg = "Travée n°" & i1.ToString & " - Epure lit acier appui droit: Problème de courbe de moment dans module Epure_lit_acier_appui_droit" & Environment.NewLine &
                                         "Revoir programmation - Les dimensions aciers fausses!"
                                    General.Aff.msg_Avertiss.Add(msg)
                                Else
                                    ' poursuite de la console
                                    .LitSupD(0).X2acier = .Lx
                                    .LitSupD(0).X2acierLS = .Lx
                                    indice_acier = Code_Eurocode.Indice_Acier(.LitSupD(0).φHA)
                                    ' le BAEL ne prévois pas l'ancrage d'armature à la fin d'une console !!!
                                    If General.Aff.Consol_Equerre = True Then
                                        ancrage_acier_console(i1, indice_acier, L11, L12, L13)
                                    Else
                                        L11 = 0.0
                                        L12 = 0.0
                                        L13 = 0.0
                                    End If
                                    .LitSupD(0).L11acier = L11
                                    .LitSupD(0).L13acier = L13
                                    .LitSupD(0).L12acier = L12
                                    .LitSupD(0).X1acier = .enrLat + L13
                                    .LitSupD(0).X1acierLS = .enrLat + L13 + .al
                                    If .LitSupD(0).X1acierLS > .Lx Then .LitSupD(0).X1acierLS = .Lx
                                End If

                            Case 2, 3
                                ' BARRES tendues Lit sup. x1 plus haut ou bas pour ->> n > 1
                                Point_intersection_moment_negatif(ELU_ELS, i1, 3, n, Mur, courbe_moment, x0, x1min, M3d, x3)
                                ' The right support curve (index 3, M3d) gives x3, where layers 2
                                ' and 3 begin; they run to Lx.
                                .LitSupD(n - 1).X2acier = .Lx
                                .LitSupD(n - 1).X2acierLS = .Lx
                                .LitSupD(n - 1).X1acier = Math.Truncate(x3 * 100) / 100
                                indice_acier = Code_Eurocode.Indice_Acier(.LitSupD(n - 1).φHA)
                                ' The LS start is x3 plus the anchorage length, rounded to
                                ' hundredths with CInt: x3 = 2.10 and Lscel_droit = 0.456 give
                                ' 2.556, then 256, then 2.56.
                                .LitSupD(n - 1).X1acierLS = x3 + Lscel_droit(n - 1, 3, i1, ELU_ELS, σsd, True)
                                x1_ac = CInt(.LitSupD(n - 1).X1acierLS * 100)
                                .LitSupD(n - 1).X1acierLS = x1_ac / 100

                                ' Distance LL' calcul
                                Dim lprimeprime As Integer
                                ' Both starts move left by L''/100. No a1 correction is applied in
                                ' this cantilever case.
                                Interception_appui_Droit(ELU_ELS, i1, n, Mur, M3d, 0, lprimeprime)
                                .LitSupD(n - 1).X1acierLS = .LitSupD(n - 1).X1acierLS - lprimeprime / 100

                                ' Distance d'ancrage
                                .LitSupD(n - 1).X1acier = .LitSupD(n - 1).X1acier - lprimeprime / 100
                                ' Mirror of the left support rule. When the previous layer's LS
                                ' start lies past this layer's start, it takes this layer's values
                                ' minus one more L''/100.
                                If .LitSupD(n - 2).X1acierLS > .LitSupD(n - 1).X1acier Then
                                    .LitSupD(n - 2).X1acierLS = .LitSupD(n - 1).X1acierLS - lprimeprime / 100
                                    .LitSupD(n - 2).X1acier = .LitSupD(n - 1).X1acier - lprimeprime / 100
                                End If
                        End Select
                    Next n
                Else
                    ' Travée en Appui Intermédiaire 
                    '________________________________________________
                    ' lit inférieur appui extrême droit ou intermédiaire
                    ' Les barres rentrent dans la zone où la courbe de moment est horizontale aucune vérif 
                    For n = 1 To .LitSupD.Count
                        ' Lit Acier Sup Mur Extrême droit n = 1
                        If n = 1 Then
                            '________________________________________________
                            ' Lit acier Supérieur appui intermédiaire
                            '________________________________________________
                            ' le lit sup est la continuité de l'appui gauche
                            .LitSupD(0).X2acier = .Lx
                            ' Layer 1 over an intermediate support ends at Lx. Its start comes
                            ' from x1min or entry 2 of x0, minus al in hundredths.
                            .LitSupD(0).X2acierLS = .Lx
                            Select Case courbe_moment

                                ' x1min = 310 and al = 0.20 give 310 - 20 = 290, so X1acier =
                                ' 2.90. Only this case floors a negative start at 0.
                                Case 1
                                    ' cas d'une console de -0.as à la moitié de la longueur
                                    ' La Lit des barres continus s'ancre à Lx/2 - Lscel 
                                    .LitSupD(0).X1acier =
                                        CInt(Math.Truncate(x1min(ELU_ELS, i1) - 100 * .al)) / 100
                                    If .LitSupD(0).X1acier < 0 Then .LitSupD(0).X1acier = 0
                                ' The general case reads entry 2 of x0 for the right support.
                                Case Else
                                    ' cas d'une mis en charge sur travée
                                    .LitSupD(0).X1acier =
                                        CInt(Math.Truncate(x0(ELU_ELS, i1, 2) - 100 * .al)) / 100
                                    ' Test si les barres arrêter le lit supérieur
                                    If .LitSupD(0).X1acier < 0 Then
                                        ' A negative start here is not floored. A warning is
                                        ' added, worded for the first span when i1 = 1, and
                                        ' courbe_moment = 6 skips the block below, leaving
                                        ' X1acierLS unchanged.
                                        indice_acier = Code_Eurocode.Indice_Acier(.LitSupD(0).φHA)
                                        If i1 = 1 Then ' recalculer l'ancrage mur1 flexion composée
                                            Aff.msg_Avertiss.Add("Travée n°" & i1.ToString & " - Epure lit acier appui droit: Problème de courbe de moment dans module Epure_lit_acier_appui_droit")
                                        Else
                                            msg = "Problème de courbe de moment dans module Epure_lit_acier_appui_droit" & Environment.NewLine &
                                             "Revoir programmation - Les dimensions aciers fausses!"
                                            Aff.msg_Avertiss.Add(msg)
                                        End If
                                        courbe_moment = 6
                                    End If
                            End Select
                            ' Keeps X1acier + Lscel_droit within Lx by pulling the start back to
                            ' Lx - Lscel_droit - 0.01. With Lx = 4.00, Lscel_droit = 0.50 and
                            ' X1acier = 3.70, the start becomes 3.49 and the LS start 3.99.
                            If courbe_moment < 6 Then
                                ' cas d'une mis en charge avec courbe de moment descendante 
                                If .LitSupD(0).X1acier + Lscel_droit(0, 3, i1, 1, σsd, True) > .Lx _
                                    Then .LitSupD(0).X1acier = .Lx - Lscel_droit(0, 3, i1, 1, σsd, True) - 0.01
                                x1_ac = CInt(Math.Truncate(
                                                (.LitSupD(0).X1acier + Lscel_droit(0, 3, i1, 1, σsd, True)) * 100))
                                .LitSupD(0).X1acierLS = x1_ac / 100

                                ' Recherche de L'L''
                                ' Recherche du moment Mapp
                                Dim lprimeprime As Integer
                                ' State 1 is passed literally, the same value ELU_ELS holds after
                                ' the forcing at the top. Both starts then move left by L''/100
                                ' and a1.
                                Interception_appui_Droit(1, i1, n, Mur, M3d, 0, lprimeprime)
                                ' recherche L'L''
                                .LitSupD(0).X1acierLS = .LitSupD(0).X1acierLS - lprimeprime / 100 - .a1
                                .LitSupD(0).X1acier = .LitSupD(0).X1acier - lprimeprime / 100 - .a1
                            End If

                        Else
                            ' Lit Sup n dans la travée 
                            Point_intersection_moment_negatif(ELU_ELS, i1, 3, n, Mur, courbe_moment, x0, x1min, M3d, x3)
                            .LitSupD(n - 1).X2acier = .Lx
                            .LitSupD(n - 1).X2acierLS = .Lx
                            ' x3 is used as the start without rounding; only X1acierLS is rounded,
                            ' with CInt.
                            .LitSupD(n - 1).X1acier = x3
                            ' The start is pulled back whenever x3 plus the anchorage length would
                            ' pass Lx, as for layer 1.
                            If x3 + Lscel_droit(n - 1, 3, i1, 1, σsd, True) > .Lx _
                              Then .LitSupD(n - 1).X1acier = .Lx - Lscel_droit(n - 1, 3, i1, 1, σsd, True) - 0.01
                            .LitSupD(n - 1).X1acierLS = .LitSupD(n - 1).X1acier + Lscel_droit(n - 1, 3, i1, 1, σsd, True)
                            x1_ac = CInt(.LitSupD(n - 1).X1acierLS * 100)
                            .LitSupD(n - 1).X1acierLS = x1_ac / 100
                            ' Distance LL' calcul
                            Dim lprimeprime As Integer
                            ' Deeper layers get the same L''/100 and a1 shift as layer 1, computed
                            ' from their own intersection for layer n.
                            Interception_appui_Droit(ELU_ELS, i1, n, Mur, M3d, 0, lprimeprime)
                            .LitSupD(n - 1).X1acierLS = .LitSupD(n - 1).X1acierLS - lprimeprime / 100 - .a1

                            ' Distance d'ancrage
                            .LitSupD(n - 1).X1acier = .LitSupD(n - 1).X1acier - lprimeprime / 100 - .a1

                        End If
                    Next n
                End If
            End If
        End With
    End Sub


End Module
