' Builds the reinforcement layout table for one panel of a slab resting on four supports, and sets
' where top reinforcement over those supports starts and ends. Both routines work on the panel
' PlanCont(i1 - 1) and on section j: 1 for the span, 2 for the left support, 3 for the right
' support, 4 for the top and bottom supports. Each section's steel is either a welded-mesh list
' (type 1) or an HA bar-layer list (type 2). Epure_lit_acierSup_4appuis writes the X1/X2 abscissas
' into those lists. Tab_Epure_4Appuis then reads them back into RTF rows, so it only shows the
' support values once the first routine has run for that section.
Imports System.Reflection
Imports System.Resources

Imports To_Rtf


Partial Module Code_Eurocode

#Region "Tableaux"

    ''' <summary>
    ''' Writes the rows for section j of panel i1 (counted from 1) into the open RTF writer. It
    ''' first copies the section's areas and abscissas into local arrays, then writes the area, the
    ''' end abscissa and the anchorage origin for each layer.
    ''' </summary>
    Private Sub Tab_Epure_4Appuis(i1 As Integer, j As Integer, ByRef rtf As RtfAnsiTextWriter)
        Dim k As Integer, l As Integer
        ' Entries 1 to 3 are filled from list entries 0 to 2; entry 0 stays unused. A list holding
        ' more than three layers would go past the array bounds in the copy loops.
        Dim As_1(3) As Double
        Dim As_2(3) As Double
        Dim x1_Act(3) As Double
        Dim x1_ActLS(3) As Double
        Dim x2_Act(3) As Double
        Dim x2_ActLS(3) As Double
        Dim Comm As String

        With PlanCont(i1 - 1)
            'Récupération des données
            Select Case j
                Case 1
                    ' For mesh (type 1), the area is the aci.As_long value at the entry's indTS,
                    ' multiplied by the panel width. Only the first two entries are read. An empty
                    ' list fails at list(0).
                    Select Case .Type_Acier_Travée
                        Case 1
                            Dim list As List(Of Ferraillage_TS) = .TS_trav
                            As_1(1) = aci.As_long(list(0).indTS) * .Ly
                            If list.Count = 2 Then
                                As_1(2) = aci.As_long(list(1).indTS) * .Ly
                            End If
                            For k = 1 To list.Count
                                x1_Act(k) = list(k - 1).X1acier
                                x1_ActLS(k) = list(k - 1).X1acierLS
                                x2_Act(k) = list(k - 1).X2acier
                                x2_ActLS(k) = list(k - 1).X2acierLS
                            Next
                            ' l drives the l > 1 tests when the rows are written. With a single
                            ' layer, only the first layer column is filled.
                            l = list.Count
                            list = Nothing
                        Case 2
                            ' For HA layers, each entry's Aire is taken as the area directly, with
                            ' no width scaling. This differs from the mesh case above.
                            Dim list As List(Of Ferraillage_HA) = .LitInf
                            For k = 1 To list.Count
                                As_1(k) = list(k - 1).Aire
                                x1_Act(k) = list(k - 1).X1acier
                                x1_ActLS(k) = list(k - 1).X1acierLS
                                x2_Act(k) = list(k - 1).X2acier
                                x2_ActLS(k) = list(k - 1).X2acierLS
                            Next
                            l = list.Count
                            list = Nothing
                    End Select
                ' Left support: the copy keeps only each layer's X2 values, placed in the x1
                ' slots, and zeroes the x2 slots. Epure_lit_acierSup_4appuis sets these X2 values
                ' to 0.2·Lx. For example, Lx = 4.00 gives 0.80 in the table.
                Case 2
                    Select Case .Type_Acier_Appui_Gauche
                        Case 1
                            Dim list As List(Of Ferraillage_TS) = .TS_AppG
                            As_1(1) = aci.As_long(list(0).indTS) * .Ly
                            If list.Count = 2 Then
                                As_1(2) = aci.As_long(list(1).indTS) * .Ly
                            End If
                            For k = 1 To list.Count
                                x1_Act(k) = list(k - 1).X2acier
                                x1_ActLS(k) = list(k - 1).X2acierLS
                                x2_Act(k) = 0.0#
                                x2_ActLS(k) = 0.0#
                            Next
                            l = list.Count
                            list = Nothing
                        Case 2
                            Dim list As List(Of Ferraillage_HA) = .LitSupG
                            For k = 1 To list.Count
                                As_1(k) = list(k - 1).Aire
                                x1_Act(k) = list(k - 1).X2acier
                                x1_ActLS(k) = list(k - 1).X2acierLS
                                x2_Act(k) = 0.0#
                                x2_ActLS(k) = 0.0#
                            Next
                            l = list.Count
                            list = Nothing
                    End Select
                ' Right support: the X1 values are read instead of X2. Epure_lit_acierSup_4appuis
                ' sets them to 0.8·Lx, so Lx = 4.00 shows 3.20.
                Case 3
                    Select Case .Type_Acier_Appui_Droit
                        Case 1
                            Dim list As List(Of Ferraillage_TS) = .TS_AppD
                            As_1(1) = aci.As_long(list(0).indTS) * .Ly
                            If list.Count = 2 Then
                                As_1(2) = aci.As_long(list(1).indTS) * .Ly
                            End If
                            For k = 1 To list.Count
                                x1_Act(k) = list(k - 1).X1acier
                                x1_ActLS(k) = list(k - 1).X1acierLS
                                x2_Act(k) = 0.0#
                                x2_ActLS(k) = 0.0#
                            Next
                            l = list.Count
                            list = Nothing
                        Case 2
                            Dim list As List(Of Ferraillage_HA) = .LitSupD
                            For k = 1 To list.Count
                                As_1(k) = list(k - 1).Aire
                                x1_Act(k) = list(k - 1).X1acier
                                x1_ActLS(k) = list(k - 1).X1acierLS
                                x2_Act(k) = 0.0#
                                x2_ActLS(k) = 0.0#
                            Next
                            l = list.Count
                            list = Nothing
                    End Select
                ' Top/bottom supports: the steel type is chosen from Type_Acier_Travée and only
                ' the top (H) lists are read. The mesh area is scaled by Lx instead of Ly, which
                ' matches the Lx divisor used when the area is printed.
                Case 4
                    Select Case .Type_Acier_Travée
                        Case 1
                            Dim list As List(Of Ferraillage_TS) = .TS_AppH
                            As_1(1) = aci.As_long(list(0).indTS) * .Lx
                            If list.Count = 2 Then
                                As_1(2) = aci.As_long(list(1).indTS) * .Lx
                            End If
                            For k = 1 To list.Count
                                x1_Act(k) = list(k - 1).X2acier
                                x1_ActLS(k) = list(k - 1).X2acierLS
                                x2_Act(k) = 0.0#
                                x2_ActLS(k) = 0.0#
                            Next
                            l = list.Count
                            list = Nothing
                        Case 2
                            Dim list As List(Of Ferraillage_HA) = .LitSupH
                            For k = 1 To list.Count
                                As_1(k) = list(k - 1).Aire
                                x1_Act(k) = list(k - 1).X2acier
                                x1_ActLS(k) = list(k - 1).X2acierLS
                                x2_Act(k) = 0.0#
                                x2_ActLS(k) = 0.0#
                            Next
                            l = list.Count
                            list = Nothing
                    End Select
            End Select
        End With

        ' Everything written for this section sits in one RTF group, which is closed at the end of
        ' the routine.
        rtf.WriteStartGroup()
        rtf.FontSize = 12
        rtf.FontSize = 9

        rtf.NewParagraph()

        ' The title, the note on where abscissas are measured from, and the column header row are
        ' written only under this condition. It holds for the span section, for the right support
        ' of the first panel when its LappG is below 0.05, and for the left support of the last
        ' panel when its LappD is below 0.05. Every other section adds its rows under a header
        ' written by an earlier call.
        If j = 1 Or (i1 = 1 And j = 3 And PlanCont(0).LappG < 0.05) Or (i1 = PlanCont.Count And j = 2 And PlanCont(PlanCont.Count - 1).LappD < 0.05) Then
            rtf.Bold = True
            rtf.WriteString("  ■ Epure des aciers")
            rtf.Bold = False
            rtf.NewLine()
            rtf.WriteString("L'origine de l'abscisse est le nu de l'appui gauche (ou l'extrémité de la console gauche pour la 1ière travée dans le cas d'une console).")
            rtf.NewLine()
            rtf.NewParagraph()
            rtf.FontSize = 12
            rtf.FontSize = 9

            'Première ligne Abs( et Unité
            rtf.BeginRow(70, 70, 70, 70, 70)
            ' The cell widths 6000, 900 and 1000 are repeated in every row so that the columns
            ' line up. The header declares three layer columns, but the data rows below fill at
            ' most the first two.
            rtf.DeclareCell(6000, , , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString(" ")
            rtf.EndCell()

            rtf.DeclareCell(900, , , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("Unité")
            rtf.EndCell()

            rtf.DeclareCell(1000, , , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("Lit n°1")
            rtf.EndCell()

            rtf.DeclareCell(1000, , , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("Lit n°2")
            rtf.EndCell()

            rtf.DeclareCell(1000, , , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString("Lit n°3")
            rtf.EndCell()
            rtf.EndRow()
        End If


        ' The first data row gives the section name and its steel area per metre, converted as
        ' explained in the comment below.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(6000, , , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.Bold = True
        Select Case j
            Case 1
                rtf.WriteString("Section en travée")
            Case 2
                rtf.WriteString("Section sur appui gauche")
            Case 3
                rtf.WriteString("Section sur appui droit")
            Case 4
                rtf.WriteString("Section sur appui haut ou bas = identique")
        End Select
        rtf.Bold = False
        rtf.EndCell()

        rtf.DeclareCell(900, , , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("cm²/ml")
        rtf.EndCell()

        If j = 4 Then
            rtf.DeclareCell(1000, , , 10, 10, 10, 10)
            rtf.BeginCell()
            ' The factor 10000 with a division by a span length gives the cm²/ml figure in the
            ' unit column. For example, As_1(1) = 0.0005 with Lx = 2.5 gives 0.0005·10000/2.5 =
            ' 2.00. For j = 4 both layers are divided by Lx, while for the other sections they are
            ' divided by Ly.
            rtf.WriteString((As_1(1) * 10000 / PlanCont(i1 - 1).Lx).ToString("#0.00"))
            rtf.EndCell()
        Else
            rtf.DeclareCell(1000, , , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString((As_1(1) * 10000 / PlanCont(i1 - 1).Ly).ToString("#0.00"))
            rtf.EndCell()
        End If

        ' The second layer column is written only when the section has more than one layer. In
        ' that case the same choice between Lx and Ly is made inline.
        If l > 1 Then
            rtf.DeclareCell(1000, , , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString((As_1(2) * 10000 / If(j = 4, PlanCont(i1 - 1).Lx, PlanCont(i1 - 1).Ly)).ToString("#0.00"))
            rtf.EndCell()
        End If
        rtf.EndRow()

        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(6000, , , 10, 10, 10, 10)
        rtf.BeginCell()
        ' The row caption depends on the section. The support sections (j > 1) use the
        ' fixed-moment, fixed-length anchorage wording, and the span uses the
        ' bars-running-to-the-supports wording.
        If j > 1 Then
            rtf.WriteString("Calcul sur moment forfaitaire - Ancrage sur longueur forfaitaire")
            rtf.EndCell()
        Else
            rtf.WriteString("Armatures en travée filant jusqu'aux appuis")
            rtf.EndCell()
        End If
        rtf.DeclareCell(900, , , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("m")
        rtf.EndCell()

        ' In the span section, the first layer's value always gets " *". The second layer's value
        ' gets it only when its abscissa is 0. For example, x1_ActLS(2) = 0 prints "0.00 *", while
        ' 1.25 prints "1.25".
        If j = 1 Then
            Comm = " *"
        Else
            Comm = ""
        End If
        rtf.DeclareCell(1000, , , 10, 10, 10, 10)
        rtf.BeginCell()
        ' This row prints the LS abscissa and the next row prints the plain one. For the support
        ' sections, Epure_lit_acierSup_4appuis sets both to the same value, so the two rows match
        ' there.
        rtf.WriteString(x1_ActLS(1).ToString("#0.00") & Comm)
        rtf.EndCell()

        If l > 1 Then
            If x1_ActLS(2) = 0 And j = 1 Then
                Comm = " *"
            Else
                Comm = ""
            End If

            rtf.DeclareCell(1000, , , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString(x1_ActLS(2).ToString("#0.00") & Comm)
            rtf.EndCell()
        End If
        rtf.EndRow()

        ' The last row gives the anchorage origin, using x1_Act, which for the support sections
        ' was read from X2 or X1 as described above.
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(6000, , , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("Abscisse origine de l'ancrage")
        rtf.EndCell()
        rtf.DeclareCell(900, , , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString("m")
        rtf.EndCell()
        rtf.DeclareCell(1000, , , 10, 10, 10, 10)
        rtf.BeginCell()
        rtf.WriteString(x1_Act(1).ToString("#0.00"))
        rtf.EndCell()
        If l > 1 Then
            rtf.DeclareCell(1000, , , 10, 10, 10, 10)
            rtf.BeginCell()
            rtf.WriteString(x1_Act(2).ToString("#0.00"))
            rtf.EndCell()
        End If
        rtf.EndRow()

        rtf.WriteEndGroup()

    End Sub


    ''' <summary>
    ''' Sets the start and end abscissas (X1/X2 and their LS copies) of the top reinforcement for
    ''' section j of panel i1, for either mesh or HA layers. Sections 2, 3 and 4 are handled; j = 1
    ''' matches no case, so nothing changes. σsd is passed on to the anchorage routines.
    ''' </summary>
    Private Sub Epure_lit_acierSup_4appuis(i1 As Integer, j As Integer, σsd As Double)
        Dim i As Integer, Ancrage_Adh As Double
        With PlanCont(i1 - 1)
            Select Case j
                Case 2
                    '***************************************************************************
                    '*                    Appui gauche - Armatures supérieures *
                    '***************************************************************************
                    Select Case .Type_Acier_Appui_Gauche
                        Case 1 '--------------------------------------> Treillis soudé
                            ' The first panel, with Aff.Reprise_M0_2_porteur set, also gets an
                            ' anchorage computation over the clear support length. For example,
                            ' LappG = 0.20 and enrLat = 0.03 give Ancrage_Adh = 0.17. Both
                            ' branches then assign the same abscissas, so the flag only adds the
                            ' Ancrage_lit_4appuis call.
                            If i1 = 1 And Aff.Reprise_M0_2_porteur Then
                                'Calcul de l'ancrage des armatures de la première travée sur Appui1
                                Ancrage_Adh = .LappG - .enrLat
                                Ancrage_lit_4appuis(0, i1, 1, Ancrage_Adh, j, 1, σsd, 0, False)
                                For i = 0 To .TS_AppG.Count - 1
                                    .TS_AppG(i).X1acier = 0
                                    .TS_AppG(i).X1acierLS = 0
                                    ' Left-support top bars run from the support face (0) to
                                    ' 0.2·Lx. For example, Lx = 5.00 gives X2acier = 1.00.
                                    .TS_AppG(i).X2acier = 0.2 * .Lx
                                    ' The LS value is copied after X2acier has been set, so it
                                    ' takes the new 0.2·Lx value. Swapping the two lines would
                                    ' copy the old value.
                                    .TS_AppG(i).X2acierLS = .TS_AppG(i).X2acier
                                Next
                            Else
                                For i = 0 To .TS_AppG.Count - 1
                                    .TS_AppG(i).X1acier = 0
                                    .TS_AppG(i).X1acierLS = 0
                                    .TS_AppG(i).X2acier = 0.2 * .Lx
                                    .TS_AppG(i).X2acierLS = .TS_AppG(i).X2acier
                                Next
                            End If
                        Case 2 '---------------------------------------> Lit HA
                            If i1 = 1 And Aff.Reprise_M0_2_porteur Then
                                'Calcul de l'ancrage des armatures de la première travée sur Appui1
                                Ancrage_Adh = .LappG - .enrLat
                                Ancrage_lit_4appuis(0, i1, 1, Ancrage_Adh, j, 1, σsd, 0, False)
                                For i = 0 To .LitSupG.Count - 1
                                    ' Inside this inner With, a leading dot refers to the list, so
                                    ' the panel's Lx has to be reached through PlanCont(i1 - 1).
                                    With .LitSupG
                                        .Item(i).X1acier = 0
                                        .Item(i).X1acierLS = 0
                                        .Item(i).X2acier = 0.2 * PlanCont(i1 - 1).Lx
                                        .Item(i).X2acierLS = .Item(i).X2acier
                                    End With
                                Next
                            Else
                                For i = 0 To .LitSupG.Count - 1
                                    With .LitSupG
                                        .Item(i).X1acier = 0
                                        .Item(i).X1acierLS = 0
                                        .Item(i).X2acier = 0.2 * PlanCont(i1 - 1).Lx
                                        .Item(i).X2acierLS = .Item(i).X2acier
                                    End With
                                Next
                            End If
                    End Select
                Case 3
                    '***************************************************************************
                    '*                    Appui droit - Armatures supérieures *
                    '***************************************************************************
                    Select Case .Type_Acier_Appui_Droit
                        Case 1
                            ' This mirrors the left support, for the last panel, using LappD -
                            ' enrLat as the anchorage length.
                            If i1 = PlanCont.Count And Aff.Reprise_M0_2_porteur Then
                                Ancrage_Adh = .LappD - .enrLat
                                Ancrage_lit_4appuis(0, i1, 1, Ancrage_Adh, j, 1, σsd, 0, False)
                                For i = 0 To .TS_AppD.Count - 1
                                    With .TS_AppD
                                        ' Right-support top bars cover the last fifth of the span.
                                        ' For example, Lx = 5.00 gives X1acier = 4.00 and X2acier
                                        ' = 5.00. Both LS copies are set equal to these values.
                                        .Item(i).X1acier = 0.8 * PlanCont(i1 - 1).Lx
                                        .Item(i).X1acierLS = .Item(i).X1acier
                                        .Item(i).X2acier = PlanCont(i1 - 1).Lx
                                        .Item(i).X2acierLS = .Item(i).X2acier
                                    End With
                                Next
                            Else
                                For i = 0 To .TS_AppD.Count - 1
                                    With .TS_AppD
                                        .Item(i).X1acier = 0.8 * PlanCont(i1 - 1).Lx
                                        .Item(i).X1acierLS = .Item(i).X1acier
                                        .Item(i).X2acier = PlanCont(i1 - 1).Lx
                                        .Item(i).X2acierLS = .Item(i).X2acier
                                    End With
                                Next
                            End If
                        Case 2
                            If i1 = PlanCont.Count And Aff.Reprise_M0_2_porteur Then
                                Ancrage_Adh = .LappD - .enrLat
                                Ancrage_lit_4appuis(0, i1, 1, Ancrage_Adh, j, 1, σsd, 0, False)
                                For i = 0 To .LitSupD.Count - 1
                                    With .LitSupD
                                        .Item(i).X1acier = 0.8 * PlanCont(i1 - 1).Lx
                                        .Item(i).X1acierLS = .Item(i).X1acier
                                        .Item(i).X2acier = PlanCont(i1 - 1).Lx
                                        .Item(i).X2acierLS = .Item(i).X2acier
                                    End With
                                Next
                            Else
                                For i = 0 To .LitSupD.Count - 1
                                    With .LitSupD
                                        .Item(i).X1acier = 0.8 * PlanCont(i1 - 1).Lx
                                        .Item(i).X1acierLS = .Item(i).X1acier
                                        .Item(i).X2acier = PlanCont(i1 - 1).Lx
                                        .Item(i).X2acierLS = .Item(i).X2acier
                                    End With
                                Next
                            End If
                    End Select
                Case 4
                    '***************************************************************************
                    '*                         Appuis haut ou bas *
                    '***************************************************************************
                    If .LappH >= 0.05 Then
                        Ancrage_Adh = .LappH - .enrLat
                        Ancrage_lit(0, i1, 1, Ancrage_Adh, 4, 1, σsd, 36, 0, True)
                    End If
                    If .LappB >= 0.05 Then
                        Ancrage_Adh = .LappB - .enrLat
                        Ancrage_lit(0, i1, 1, Ancrage_Adh, 4, 1, σsd, 36, 0, True)
                    End If

                    '-----> Appuis haut et bas
                    Select Case .Type_Acier_Travée
                        Case 1
                            For i = 0 To .TS_AppH.Count - 1
                                With .TS_AppH
                                    .Item(i).X1acier = 0
                                    .Item(i).X1acierLS = 0
                                    .Item(i).X2acier = 0.2 * PlanCont(i1 - 1).Lx
                                    .Item(i).X2acierLS = .Item(i).X2acier
                                End With
                            Next
                            For i = 0 To .TS_AppB.Count - 1
                                With .TS_AppB
                                    .Item(i).X1acier = 0
                                    .Item(i).X1acierLS = 0
                                    .Item(i).X2acier = 0.2 * PlanCont(i1 - 1).Lx
                                    .Item(i).X2acierLS = .Item(i).X2acier
                                End With
                            Next
                        Case 2
                            For i = 0 To .LitSupH.Count - 1
                                With .LitSupH
                                    .Item(i).X1acier = 0
                                    .Item(i).X1acierLS = 0
                                    .Item(i).X2acier = 0.2 * PlanCont(i1 - 1).Lx
                                    .Item(i).X2acierLS = .Item(i).X2acier
                                End With
                            Next
                            ' The bottom HA layers receive the same values as the top ones. This
                            ' is why the table only reads the H lists for the top-or-bottom
                            ' section.
                            For i = 0 To .LitSupB.Count - 1
                                With .LitSupB
                                    .Item(i).X1acier = 0
                                    .Item(i).X1acierLS = 0
                                    .Item(i).X2acier = 0.2 * PlanCont(i1 - 1).Lx
                                    .Item(i).X2acierLS = .Item(i).X2acier
                                End With
                            Next
                    End Select
            End Select
        End With
    End Sub 'Mise à jour de l'abscisse de l'extrémité du ferraillage (ligne supérieure sur appui)



#End Region




End Module
