' Writes the crack-control check for one slab of the continuous floor in General.PlanCont, whose
' slabs are built on precast planks, into an RTF report. Moments shifted by Decalage_moment are
' read at midspan and at each inner support. Each moment goes to
' Verification_armature_flexion_ELS, and the flexural stress it returns is compared with fctmfl.
' The first location that fails writes an NS verdict, sets Prefa_Fissuration to False and ends the
' procedure, while each passing location sets it to True. Each location's text sits in its own RTF
' group nested inside one outer group, and every exit path closes the groups it opened.
Imports To_Rtf
Imports System.Math
Partial Module Code_Eurocode

#Region "Méthode Eurocode 2"

#Region "Procedures diverses"

    Private Sub Fissuration_Predalle(dalle As Plancher, Mmax(,,) As Double, Mmin(,,) As Double, m1d(,,) As Double, m2d(,,) As Double, m3d(,,) As Double, ByRef rtf As RtfAnsiTextWriter, ByRef Prefa_Fissuration As Boolean)

        ' Fixed first index used for every moment array read here and passed to Decalage_moment.
        Dim i As Integer = 4
        ' The second dimension runs up to PlanCont.Count, so the 1-based slab number
        ' IndexOf(dalle) + 1 indexes these arrays directly.
        Dim Decal_M(4, General.PlanCont.Count) As Integer
        Dim App_critique(4, General.PlanCont.Count, 2) As Integer
        Dim X_Av_Critique(4, General.PlanCont.Count) As Integer

        rtf.WriteStartGroup()
        rtf.NewParagraph()
        ' Size 12 is replaced at once by 9, so only 9 applies to the text that follows.
        rtf.FontSize = 12
        rtf.FontSize = 9
        rtf.WriteString("Vérification de la maitrise de la fissuration pour les planchers à prédalles suivant les conditions de l'article 3.4.2.1 du CPT.")
        rtf.NewLine()

        Dim Sigmabc_QP As Double, Sigmas_QP As Double, Sigmafl_QP As Double, fctmfl As Double, M As Double
        Dim Fibre As Integer

        With dalle
            ' Fills Decal_M for this slab before the loop reads it in the span case.
            Decalage_moment(i, Mmax, Mmin, General.PlanCont.IndexOf(dalle) + 1, 0, App_critique, Decal_M, X_Av_Critique, m1d, m2d, m3d)

            For Fibre = 1 To 3

                ' For the first slab with a left support under 0.05, the loop variable jumps to 3,
                ' so only the right-support case runs for that slab.
                If General.PlanCont.IndexOf(dalle) + 1 = 1 And .LappG < 0.05 Then Fibre = 3
                ' For the last slab with a right support under 0.05, this exits on the first pass
                ' before any group is opened, so no location is checked.
                If General.PlanCont.IndexOf(dalle) + 1 = General.PlanCont.Count And .LappD < 0.05 Then Exit For

                rtf.WriteStartGroup()
                rtf.NewParagraph()
                rtf.FontSize = 12
                rtf.FontSize = 9

                Select Case Fibre
                    Case 1
                        rtf.WriteString("En travée:")
                        rtf.NewLine()
                        ' The span moment is read from Mmax at the shifted position that
                        ' Decalage_moment stored in Decal_M.
                        M = Mmax(i, General.PlanCont.IndexOf(dalle) + 1, Decal_M(i, General.PlanCont.IndexOf(dalle) + 1))

                        Verification_armature_flexion_ELS(General.PlanCont.IndexOf(dalle) + 1, Fibre, M, 15, 0, 0, Sigmabc_QP, 0, Sigmas_QP, "", fctmfl, Sigmafl_QP, 1, False)

                        ' The comparison is strict, so a stress equal to fctmfl passes.
                        If Sigmafl_QP > fctmfl Then
                            rtf.WriteString("σfl (= " & Sigmafl_QP.ToString("#0.00") & "MPa) > fctmfl (= " & fctmfl.ToString("#0.00") & "MPa) - NS")
                            rtf.NewLine()
                            rtf.WriteString("La vérification de la maitrise de la fissuration doit être conduite suivant les dispositions du §7.3 de l'EN1992-1-1.")
                            rtf.NewLine()
                            ' The inner group and then the outer group are closed here, because
                            ' Exit Sub skips the closing call at the end of the procedure.
                            rtf.WriteEndGroup()
                            Prefa_Fissuration = False
                            rtf.WriteEndGroup()
                            Exit Sub
                        Else
                            rtf.WriteString("σfl (= " & Sigmafl_QP.ToString("#0.00") & "MPa) < fctmfl (= " & fctmfl.ToString("#0.00") & "MPa) - OK")
                            rtf.NewLine()
                            rtf.WriteString("La vérification de la maitrise de la fissuration est assurée suivant les dispositions du §3.4 du CPT")
                            rtf.NewLine()
                            rtf.WriteString("Fibre comprimé béton: σbc (= " & Sigmabc_QP.ToString("#0.00") & "MPa - Traction sur armature: " & Sigmas_QP.ToString("#0.00") & "MPa")
                            rtf.NewLine()
                            ' Later locations overwrite this flag, so its final value comes from
                            ' the last check that ran. If no check runs, the caller's value is
                            ' kept.
                            Prefa_Fissuration = True
                            rtf.WriteEndGroup()
                        End If

                    Case 2
                        ' The first slab has no left support to check, so only the group opened
                        ' for this pass is closed.
                        If General.PlanCont.IndexOf(dalle) = 0 Then
                            rtf.WriteEndGroup()
                            Exit Select
                        End If
                        rtf.WriteString("Sur appui gauche:")
                        rtf.NewLine()
                        ' The left-support moment is taken at the first abscissa of m2d, and its
                        ' sign is flipped before the stress check.
                        M = -m2d(i, General.PlanCont.IndexOf(dalle) + 1, 0)

                        Verification_armature_flexion_ELS(General.PlanCont.IndexOf(dalle) + 1, Fibre, M, 15, 0, 0, Sigmabc_QP, 0, Sigmas_QP, "", fctmfl, Sigmafl_QP, 1, False)


                        If Sigmafl_QP > fctmfl Then
                            rtf.WriteString("σfl (= " & Sigmafl_QP.ToString("#0.00") & "MPa) > fctmfl (= " & fctmfl.ToString("#0.00") & "MPa) - NS")
                            rtf.NewLine()
                            rtf.WriteString("La vérification de la maitrise de la fissuration doit être conduit suivant les dispositions du §7.3 de l'EN1992-1-1.")
                            rtf.NewLine()
                            rtf.WriteEndGroup()
                            Prefa_Fissuration = False
                            rtf.WriteEndGroup()
                            Exit Sub
                        Else
                            rtf.WriteString("σfl (= " & Sigmafl_QP.ToString("#0.00") & "MPa) < fctmfl (= " & fctmfl.ToString("#0.00") & "MPa) - OK")
                            rtf.NewLine()
                            rtf.WriteString("La vérification de la maitrise de la fissuration est assurée suivant les dispositions du §3.4 du CPT")
                            rtf.NewLine()
                            rtf.WriteString("Fibre comprimé béton: σbc (= " & Sigmabc_QP.ToString("#0.00") & "MPa - Traction sur armature: " & Sigmas_QP.ToString("#0.00") & "MPa")
                            rtf.NewLine()
                            Prefa_Fissuration = True
                            rtf.WriteEndGroup()
                        End If

                    Case 3
                        ' The last slab has no right support to check.
                        If General.PlanCont.IndexOf(dalle) = General.PlanCont.Count - 1 Then
                            rtf.WriteEndGroup()
                            Exit Select
                        End If
                        rtf.WriteString("Sur appui droit:")
                        rtf.NewLine()
                        ' The right-support moment is taken at the end of the span in centimetre
                        ' steps. For example, Lcx = 4.257 gives 425.7, truncated to index 425.
                        M = -m3d(i, General.PlanCont.IndexOf(dalle) + 1, Truncate(.Lcx * 100))

                        Verification_armature_flexion_ELS(General.PlanCont.IndexOf(dalle) + 1, Fibre, M, 15, 0, 0, Sigmabc_QP, 0, Sigmas_QP, "", fctmfl, Sigmafl_QP, 1, False)

                        If Sigmafl_QP > fctmfl Then
                            rtf.WriteString("σfl (= " & Sigmafl_QP.ToString("#0.00") & "MPa) > fctmfl (= " & fctmfl.ToString("#0.00") & "MPa) - NS")
                            rtf.NewLine()
                            rtf.WriteString("La vérification de la maitrise de la fissuration doit être conduit suivant les dispositions du §7.3 de l'EN1992-1-1.")
                            rtf.NewLine()
                            rtf.WriteEndGroup()
                            Prefa_Fissuration = False
                            rtf.WriteEndGroup()
                            Exit Sub
                        Else
                            rtf.WriteString("σfl (= " & Sigmafl_QP.ToString("#0.00") & "MPa) < fctmfl (= " & fctmfl.ToString("#0.00") & "MPa) - OK")
                            rtf.NewLine()
                            rtf.WriteString("La vérification de la maitrise de la fissuration est assurée suivant les dispositions du §3.4 du CPT")
                            rtf.NewLine()
                            rtf.WriteString("Fibre comprimé béton: σbc (= " & Sigmabc_QP.ToString("#0.00") & "MPa - Traction sur armature: " & Sigmas_QP.ToString("#0.00") & "MPa")
                            rtf.NewLine()
                            Prefa_Fissuration = True
                            rtf.WriteEndGroup()
                        End If
                End Select
            Next
        End With
        ' Closes the outer group opened at the start; this is reached only when no location
        ' failed.
        rtf.WriteEndGroup()
    End Sub

#End Region

#End Region

End Module
