' Writes into an RTF report the reinforcement cut-off table for one section of one span: the span
' itself, the left support or the right support, chosen by j. It first copies the span's
' reinforcement layers from PlanCont into local arrays of area and abscissae. Depending on the
' steel type, these come from the TS lists, with area equal to aci.As_long times Ly, or from the
' layer lists, which carry their own area. It then writes one RTF group of table rows: an optional
' header, steel area per metre, cumulative resisting moment from MuR, the shifted-envelope
' intersection abscissa and the anchorage origin, plus two second-point rows for the span section
' only. The accidental-limit-state routine at the end has an empty body.
Partial Module Code_Eurocode

    Private Sub Tab_Epure(ByVal i1 As Integer, ByVal j As Integer, ByVal MuR As Double(,,,), ByRef rtf As To_Rtf.RtfAnsiTextWriter)

        Dim nba As Integer
        Dim i As Integer
        Dim Aire(3) As Double
        Dim X1Acier(3) As Double
        Dim X1AcierLS(3) As Double
        Dim X2AcierLS(3) As Double
        Dim X2Acier(3) As Double
        Dim text As String

        ' i1 is a 1-based span number, hence the -1 into PlanCont; the local arrays keep layers at
        ' indices 1 to Count, and index 0 is never filled.
        With PlanCont(i1 - 1)

            ' j = 1, 2 and 3 are the span, left-support and right-support sections, matching the
            ' labels written below. A steel type other than 1 or 2 leaves every array at zero and
            ' nba at 0, so only the layer-1 cells are written, showing zeros.
            Select Case j
                Case 1
                    Select Case .Type_Acier_Travée
                        Case 1
                            With .TS_trav
                                ' Item(0) is read without a Count check, so the TS list needs at
                                ' least one entry. Ly is spelled out through PlanCont because
                                ' inside With .TS_trav a bare .Ly would resolve against the list.
                                Aire(1) = aci.As_long(.Item(0).indTS) * PlanCont(i1 - 1).Ly
                                ' The second area is set only when the list has exactly two
                                ' entries; otherwise Aire(2) stays 0.
                                If .Count = 2 Then Aire(2) = aci.As_long(.Item(1).indTS) * PlanCont(i1 - 1).Ly
                                For i = 1 To .Count
                                    X1Acier(i) = .Item(i - 1).X1acier
                                    X1AcierLS(i) = .Item(i - 1).X1acierLS
                                    X2Acier(i) = .Item(i - 1).X2acier
                                    X2AcierLS(i) = .Item(i - 1).X2acierLS
                                Next
                                nba = .Count
                            End With
                        Case 2
                            With .LitInf
                                For i = 1 To .Count
                                    ' Layer lists store their own area, so no Ly factor is applied
                                    ' here; the later division by Ly still applies to this value.
                                    Aire(i) = .Item(i - 1).Aire
                                    X1Acier(i) = .Item(i - 1).X1acier
                                    X1AcierLS(i) = .Item(i - 1).X1acierLS
                                    X2Acier(i) = .Item(i - 1).X2acier
                                    X2AcierLS(i) = .Item(i - 1).X2acierLS
                                Next
                                nba = .Count
                            End With
                    End Select
                Case 2
                    Select Case .Type_Acier_Appui_Gauche
                        Case 1
                            With .TS_AppG
                                Aire(1) = aci.As_long(.Item(0).indTS) * PlanCont(i1 - 1).Ly
                                If .Count = 2 Then Aire(2) = aci.As_long(.Item(1).indTS) * PlanCont(i1 - 1).Ly
                                For i = 1 To .Count
                                    X1Acier(i) = .Item(i - 1).X2acier
                                    X1AcierLS(i) = .Item(i - 1).X2acierLS
                                    ' Supports have no second-point rows (those print only for j =
                                    ' 1), so the X2 slots are cleared rather than copied.
                                    X2Acier(i) = 0
                                    X2AcierLS(i) = 0
                                Next
                                nba = .Count
                            End With
                        Case 2
                            With .LitSupG
                                For i = 1 To .Count
                                    Aire(i) = .Item(i - 1).Aire
                                    X1Acier(i) = .Item(i - 1).X2acier
                                    X1AcierLS(i) = .Item(i - 1).X2acierLS
                                    X2Acier(i) = 0
                                    X2AcierLS(i) = 0
                                Next
                                nba = .Count
                            End With
                    End Select
                Case 3
                    Select Case .Type_Acier_Appui_Droit
                        Case 1
                            With .TS_AppD
                                Aire(1) = aci.As_long(.Item(0).indTS) * PlanCont(i1 - 1).Ly
                                If .Count = 2 Then Aire(2) = aci.As_long(.Item(1).indTS) * PlanCont(i1 - 1).Ly
                                For i = 1 To .Count
                                    ' The right support keeps each item's first point, whereas the
                                    ' left support takes the second point.
                                    X1Acier(i) = .Item(i - 1).X1acier
                                    X1AcierLS(i) = .Item(i - 1).X1acierLS
                                    X2Acier(i) = 0
                                    X2AcierLS(i) = 0
                                Next
                                nba = .Count
                            End With
                        Case 2
                            With .LitSupD
                                For i = 1 To .Count
                                    Aire(i) = .Item(i - 1).Aire
                                    X1Acier(i) = .Item(i - 1).X1acier
                                    X1AcierLS(i) = .Item(i - 1).X1acierLS
                                    X2Acier(i) = 0
                                    X2AcierLS(i) = 0
                                Next
                                nba = .Count
                            End With
                    End Select

            End Select

        End With

        ' Formatting changes made inside this group, such as font size and bold, stay local to the
        ' table, since the group is closed at the end of the sub.
        rtf.WriteStartGroup()

        rtf.FontSize = 12
        rtf.FontSize = 9
        rtf.NewParagraph()

        ' Expanded, the header is written when j = 1, or for the right support of the first span
        ' when PlanCont(0).LappG < 0.05, or for the left support of the last span when its LappD <
        ' 0.05. Other support sections append their rows to the table begun by an earlier call.
        If Not (j <> 1 AndAlso Not (i1 = 1 And j = 3 And PlanCont(0).LappG < 0.05)) OrElse _
             (i1 = PlanCont.Count And j = 2 And PlanCont(PlanCont.Count - 1).LappD < 0.05) Then

            rtf.Bold = True
            rtf.WriteString("  ■ Epure des aciers")
            rtf.Bold = False
            rtf.NewLine()
            rtf.WriteString("L'origine de l'abscisse est le nu de l'appui gauche (ou l'extrémité de la console gauche pour la 1ière travée dans le cas d'une console).")
            rtf.NewLine()
            rtf.NewParagraph()


            rtf.FontSize = 12
            rtf.FontSize = 9
            ' The header declares a third layer column, but data rows write at most two layer
            ' cells, so they can have fewer cells than the header.
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(6000, &HFF000000, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(" ")
            'Entête 1
            rtf.EndCell()
            rtf.DeclareCell(900, &HFF000000, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Unité")
            rtf.EndCell()
            rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Lit n°1")
            rtf.EndCell()
            rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Lit n°2")
            rtf.EndCell()
            rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Lit n°3")
            rtf.EndCell()
            rtf.EndRow()
        End If


        rtf.BeginRow(70, 70, 70, 70, 70)
        'Caracteristique de l'acier
        rtf.DeclareCell(6000, &HFF000000, 0, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.Bold = True
        Select Case j
            Case 1
                rtf.WriteString("Section en travée")
            Case 2
                rtf.WriteString("Section sur appui gauche")
            Case 3
                rtf.WriteString("Section sur appui droit")
        End Select
        rtf.Bold = False
        rtf.EndCell()
        rtf.DeclareCell(900, &HFF000000, 0, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("cm²/ml")
        rtf.EndCell()
        rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' Aire is divided back by Ly and scaled by 10000 for the cm²/ml column. For example,
        ' As_long 0.0005 with Ly 2 gives Aire 0.001, and 0.001 × 10000 / 2 prints 5.00. For TS
        ' items this equals As_long × 10000.
        rtf.WriteString((Aire(1) * 10000 / PlanCont(i1 - 1).Ly).ToString("#0.00"))
        rtf.EndCell()
        If nba > 1 Then
            rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString((Aire(2) * 10000 / PlanCont(i1 - 1).Ly).ToString("#0.00"))
            rtf.EndCell()
        End If
        rtf.EndRow()


        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(6000, &HFF000000, 0, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Cumul Moment Ultime Résistant")
        rtf.EndCell()
        rtf.DeclareCell(900, &HFF000000, 0, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("kN.m")
        rtf.EndCell()
        rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' MuR is indexed (1, span number, section j, layer). The stored value is multiplied by
        ' 1000 for the kN.m column, so 0.0456 prints as 45.6.
        rtf.WriteString((MuR(1, i1, j, 1) * 1000.0).ToString("#0.0"))
        rtf.EndCell()
        If nba > 1 Then
            rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString((MuR(1, i1, j, 2) * 1000.0).ToString("#0.0"))
            rtf.EndCell()
        End If
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(6000, &HFF000000, 0, 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' The fixed-moment label applies to the left support of the first span, and to the right
        ' support of the last span only when Aff.Reprise_M0_1_porteur is set. Every other section
        ' gets the shifted-envelope intersection label.
        If (i1 = 1 And j = 2) OrElse (i1 = PlanCont.Count And j = 3 And Aff.Reprise_M0_1_porteur) Then
            rtf.WriteString("Calcul sur moment forfaitaire - Ancrage sur longueur forfaitaire")
            rtf.EndCell()
        Else
            rtf.WriteString("Interception courbe enveloppe moment sollicitant décalé")
            rtf.EndCell()
        End If
        rtf.DeclareCell(900, &HFF000000, 0, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("m")
        rtf.EndCell()
        Select Case j
            Case 1, 3
                ' For the span section, the first layer's value is always marked with an asterisk.
                ' The second layer's value is marked only when it is 0. Right-support values are
                ' never marked.
                If j = 1 Then text = " *" Else text = ""
                rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString(X1AcierLS(1).ToString("#0.00") & text)
                rtf.EndCell()
                If nba > 1 Then
                    If X1AcierLS(2) = 0 And j = 1 Then text = " *" Else text = ""
                    rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString(X1AcierLS(2).ToString("#0.00") & text)
                    rtf.EndCell()
                End If
            ' Left support values are held in the X1 arrays, which the loading step fills from the
            ' item's second point for j = 2.
            Case 2
                ' On this path text has not been assigned, and concatenating a Nothing string
                ' appends nothing, so no asterisk is written for left-support values.
                rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString(X1AcierLS(1).ToString("#0.00") & text)
                rtf.EndCell()
                If nba > 1 Then
                    rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString(X1AcierLS(2).ToString("#0.00") & text)
                    rtf.EndCell()
                End If
        End Select
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(6000, &HFF000000, 0, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("Abscisse origine de l'ancrage")
        rtf.EndCell()
        rtf.DeclareCell(900, &HFF000000, 0, 10, 10, 10, 10)
        rtf.BeginCell(True)
        rtf.WriteString("m")
        rtf.EndCell()
        ' Both branches print X1Acier. For the left support, that array holds each item's
        ' second-point origin, as filled when the layers were loaded.
        Select Case j
            Case 1, 3
                rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString(X1Acier(1).ToString("#0.00"))
                rtf.EndCell()
                If nba > 1 Then
                    rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString(X1Acier(2).ToString("#0.00"))
                    rtf.EndCell()
                End If
            Case 2
                rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString(X1Acier(1).ToString("#0.00"))
                rtf.EndCell()
                If nba > 1 Then
                    rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
                    rtf.BeginCell(True)
                    rtf.WriteString(X1Acier(2).ToString("#0.00"))
                    rtf.EndCell()
                End If
        End Select
        rtf.EndRow()

        ' These two rows exist only for the span section, which is the only case where the X2
        ' arrays are copied from the items.
        If j = 1 Then

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(6000, &HFF000000, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Interception courbe enveloppe moment sollicitant décalé (2ième point)")
            rtf.EndCell()
            rtf.DeclareCell(900, &HFF000000, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("m")
            rtf.EndCell()
            rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            ' The first layer's second-point value is always marked. The second layer is marked
            ' only when its value is 0, as in the first-point row.
            rtf.WriteString(X2AcierLS(1).ToString("#0.00") & " *")
            rtf.EndCell()
            If nba > 1 Then
                If X2AcierLS(2) = 0 Then text = " *" Else text = ""
                rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString(X2AcierLS(2).ToString("#0.00") & text)
                rtf.EndCell()
            End If
            rtf.EndRow()

            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(6000, &HFF000000, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("Abscisse origine de l'ancrage (2ième point)")
            rtf.EndCell()
            rtf.DeclareCell(900, &HFF000000, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString("m")
            rtf.EndCell()
            rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
            rtf.BeginCell(True)
            rtf.WriteString(X2Acier(1).ToString("#0.00"))
            rtf.EndCell()
            ' With a single layer, this row has one value cell, like every other data row.
            If nba > 1 Then
                rtf.DeclareCell(1000, &HFF000000, 0, 10, 10, 10, 10)
                rtf.BeginCell(True)
                rtf.WriteString(X2Acier(2).ToString("#0.00"))
                rtf.EndCell()
            End If
            rtf.EndRow()

        End If

        rtf.WriteEndGroup()

    End Sub

    ''' <summary>
    ''' The body is empty, so a call returns without changing verif.
    ''' </summary>
    Private Sub Calcul_section_ELU_Accidentel(ByRef verif As Boolean)

    End Sub

End Module
