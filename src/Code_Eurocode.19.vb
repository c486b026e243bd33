' Builds the RTF report for shear checks on each floor span in General.PlanCont.
' Monolithisme_Prefa samples the ULS shear envelope near both ends of a span and turns the larger
' value into an interface shear stress. It compares that stress with an upper bound and with the
' interface resistance, which comes from roughness coefficients and the normal stress of the
' distributed loads, then hands every intermediate value to Tab_Cisaillement_Reprise to print.
' Effort_Tranchant_Plancher walks the same spans, computes the shear resistance without shear
' reinforcement and its minimum, and passes both to Tab_Tranchant. Both routines read concrete and
' steel data from bet and aci and append to the same writer, so the order of the calls sets the
' order of the report.
Option Strict Off
Option Explicit On

Imports Ferraillage_Section_Mixte_Acier_Béton
Imports Section_BA_Acier
Imports Section_BA_Éléments_Finis
Imports System.IO.Directory
Imports System.IO.Path
Imports System.Math
Imports To_Rtf

Partial Module Code_Eurocode



    ''' <summary>
    ''' For each span, checks shear transfer across the joint between the precast slab and the
    ''' concrete cast on it, warns through Aff.msg_Avertiss when the stress exceeds its bound, and
    ''' writes the detail table plus a free-edge note when either support length is at most 0.05.
    ''' </summary>
    Private Sub Monolithisme_Prefa(ByVal Num_Chap As Integer, ByRef rtf As RtfAnsiTextWriter)


        Dim x As Integer    'Variables de boucles


        Dim β As Double     'Coefficient β eq. 6.24
        Dim z As Double     'Hauteur utile de la section
        '-------------------------------------------------------------------------------------------
        'Contrainte max et résistante de cisaillement à la surface de reprise /interface
        '-------------------------------------------------------------------------------------------
        Dim VEdi As Double
        Dim VRdiMax As Double
        Dim k1 As Integer       'nombre correspondant à la section 0.25*l
        Dim k2 As Integer       'nombre correspondant à la section 0.75*l
        Dim V1 As Double        'Effort tranchant section 0.25*L X1=.25
        Dim V2 As Double        'Effort tranchant section 0.75*L X2=.75

        'Calcul contrainte résistante de cisaillement de calcul au droit surface de reprise
        Dim ρ1 As Double 'Coefficent sollicité par le cisaillement (voir Tab 6-1 eurocode 2)
        Dim ρ2 As Double 'Coefficent permettant de tenir compte de la présence ou non d'armatures transverses à la reprise
        Dim Fctd As Double  'Resistance de calcul à la traction (fctd) AN §3.1.6(2)P
        Dim σn As Double   ' Force normale exercée sur la surface de la reprise
        Dim VRdi As Double  ' Section d'armature de couture nécessaire

        '-----------------------------------------------------
        'Vérification de la transmission du cisaillement par monolitisme
        '------------------------------------------------------
        For x = 1 To General.PlanCont.Count
            rtf.WriteStartGroup()
            rtf.FontSize = 11
            rtf.Underline = True
            ' The sub-heading number is the span index plus one and the span label is the index
            ' itself, so with Num_Chap = 5 the first span prints "5 - 2  Travée n°1".
            rtf.WriteString(Num_Chap.ToString & " - " & (x + 1).ToString & "  Travée n°" & x.ToString)
            rtf.Underline = False
            rtf.FontSize = 9
            rtf.NewLine()
            rtf.WriteEndGroup()

            ' PlanCont is zero-based while x runs from 1, hence x - 1.
            With General.PlanCont(x - 1)
                β = 1
                '--------------------------------------------------
                'Effort tranchant à la surface de reprise - Appui
                '--------------------------------------------------
                'V = Effort tranchant extérieur conservatif à la surface de reprise.

                If .LappG <= 0.05 Then
                    ' A left support length of at most 0.05 takes the depth over the right
                    ' support. Otherwise a right support length of at most 0.05 takes the depth
                    ' over the left support. Otherwise the span depth dInf is used. The left test
                    ' wins when both are small.
                    z = .dSupD
                ElseIf .LappD <= 0.05 Then
                    z = .dSupG
                Else
                    z = .dInf
                End If


                ' The shear arrays are indexed by position times 100, so a1 = 0.5 gives index 50,
                ' and Lcx = 4.2 with a2 = 0.5 gives index 370. Truncate drops any fraction rather
                ' than rounding, so a product just below an integer falls to the lower index.
                k1 = CInt(Truncate(.a1 * 100))              'Section 0.25 * Lx
                k2 = CInt(Truncate((.Lcx - .a2) * 100))     'Section 0.75 * Lx

                'Contraintes de cisaillement
                V1 = Math.Max(Abs(.VMaxELU(k1)), Abs(.VminELU(k1)))   'Effort tranchant 0.25*Lcx
                V2 = Math.Max(Abs(.VMaxELU(k2)), Abs(.VminELU(k2)))   'Effort tranchant 0.75*Lcx

                ' The more loaded of the two end sections governs the interface stress.
                Dim VpEDI As Double = Math.Max(V1, V2)

                ' With β = 1, V = 0.1 and z = 0.2, the stress is 0.1 / 0.18 ≈ 0.556. The factor 1
                ' is the width the stress is taken over.
                VEdi = β * VpEDI / (0.9 * z * 1)                'contrainte de cisaillement à l'interface paragraphe 6.2.5 (202) EC2
                ' Example with fck = 25 and γcd = 1.5: 0.3 × (1 − 0.1) × 25 / 1.5 = 4.5.
                VRdiMax = 0.3 * (1 - bet.fck / 250) * bet.fck / bet.γcd

                ' Exceeding the bound only adds a warning; the rest of the computation and the
                ' table still run for this span.
                If VEdi > VRdiMax Then
                    Dim msg As String = "Plancher préfabriquée - vérification au cisaillement le long de la surface de reprise" & " - travée n°" & x.ToString
                    msg &= System.Environment.NewLine & "  β = 1 à titre conservatoire"
                    msg &= System.Environment.NewLine & " Vedi (= " & (VEdi * 1000).ToString("#,##0.0") & " KN) > VrdMax = 0,5.ν.fcd (= " & (VRdiMax * 1000).ToString("#,##0.0") & " KN)."
                    msg &= System.Environment.NewLine & "La contrainte de cisaillement dépasse la limite autorisée par L'EN1992-1-1 eq6.23. Augmenter la surface géométrique ou les performances du béton."
                    Aff.msg_Avertiss.Add(msg)
                End If

                ' Any other value of Prefa_Reprise leaves ρ1 and ρ2 unchanged. They are declared
                ' outside the span loop, so they keep the previous span's values, or 0 on the
                ' first span.
                Select Case .Prefa_Reprise
                    Case 1 'Reprise rugueuse 
                        ρ1 = 0.2                                             'Coefficent sollicité par le cisaillement (voir 6.2.5(2) EC2)
                        ρ2 = 0.6                                             'Coefficent permettant de tenir compte de la présence ou non d'armatures transverses à la reprise 
                    Case 2                           'reprise indentée
                        ρ1 = 0.45
                        ρ2 = 0.7
                End Select

                'Contrainte normale sur surface de reprise
                '----------------------------------------------------------------

                Fctd = bet.fctk05 / bet.γcd                             'AN §3.1.6(2)P
                σn = 0.0
                '--------------------------------------------------------
                'Détermination de la force normale résultante sur la surface
                '---------------------------------------------------
                For Each CH As Charge In General.PlanCont(x - 1).Chge
                    ' Only loads with Nature 1 and schem 1 contribute to σn; every other load is
                    ' skipped.
                    If CH.Nature = 1 And CH.schem = 1 Then      'Charges réparties permanentes ou temporaires
                        'Partie Permanente ici le poids propre de la prédalle
                        Select Case CH.suspendue
                            ' The first downward load found sets σn and ends the scan. For P1 =
                            ' 0.005 and Prefa_h = 0.05: 1.35 × (0.005 − 0.00125) ≈ 0.00506.
                            Case 1                                  'Charges vers le bas
                                σn = 1.35 * (CH.P1 - 0.025 * .Prefa_h) / 1
                                Exit For
                            ' An upward load gives a negative σn and zeroes ρ1 but does not stop
                            ' the scan. A later downward load therefore overwrites σn, while ρ1
                            ' stays 0 for the rest of this span.
                            Case 2                                  'Charges vers le haut
                                σn = -1.35 * CH.P1 / 1
                                ρ1 = 0                              ' 6.25 EC2 ρ1 =0 si la charge soulève
                        End Select
                    End If
                Next

                ' Interface resistance without stitching steel; its first term equals ρ1 × Fctd.
                Dim VRdi1 As Double = ρ1 * bet.fctk05 / bet.γcd + ρ2 * σn 
                VRdi = 0
                ' VRdi stays 0 when the resistance suffices, which is why the table's steel row is
                ' only printed in the same case.
                If VEdi > VRdi1 Then
                    VRdi = (VEdi - ρ1 * bet.fctk05 / bet.γcd - ρ2 * σn) * 1      'Effort tranchant repris par l'armature de couture
                    ' The excess stress is divided by ρ2 × fyk / γsd to give a steel area.
                    ' Example: excess 0.2, ρ2 = 0.6, fyk = 500, γsd = 1.15 gives 0.2 / 260.87 ≈
                    ' 0.000767, printed as 7.67 cm²/m².
                    VRdi /= (ρ2 * General.aci.fyk /General.aci.γsd)                  'Armature de couture nécessaire
                End If
                ' Arguments are positional: ρ1 arrives as c, ρ2 as µ, VRdi1 as the table's VRdi,
                ' and the steel area as A.
                Tab_Cisaillement_Reprise(β, z, V1, V2, VEdi, VRdiMax, ρ1, Fctd, ρ2, σn, VRdi1, VRdi, rtf)

                ' Same 0.05 threshold used to pick z; either free edge triggers the note.
                If .LappG <= 0.05 Or .LappD <= 0.05 Then
Msg_Bord_libre:
                    rtf.WriteStartGroup()
                    rtf.NewParagraph()
                    rtf.FontSize = 12 : rtf.FontSize = 9
                    rtf.WriteString("Bord libre sur cette travée: prévoir armatures longitudinales et transversales comme définies au §9.3.1,4 de l'EN1992-1-1")
                    rtf.NewLine()
                    rtf.WriteString("Disposition non implémentée dans cette version logicielle.")
                    rtf.NewLine()
                    rtf.WriteEndGroup()
                End If

            End With
        Next

    End Sub
    ''' <summary>
    ''' Writes one table row per value in fixed order. The widths of the four cells add up to 8800,
    ''' which is the width of the single merged cell that holds the conclusion.
    ''' </summary>
    Private Sub Tab_Cisaillement_Reprise(ByVal β As Double, ByVal z As Double, ByVal V1 As Double, ByVal V2 As Double, ByVal VEdi As Double, ByVal VRdiMax As Double, _
                                        ByVal c As Double, ByVal Fctd As Double, ByVal µ As Double, ByVal σn As Double, ByVal VRdi As Double, ByVal A As Double, _
                                        ByRef rtf As RtfAnsiTextWriter)

        ' Marks whichever end section supplied VEdi. On a tie (V1 = V2) the left one is marked,
        ' which matches Math.Max returning the common value.
        Dim β_G As String = String.Empty
        Dim β_D As String = String.Empty
        ' V2 > V1 means the right end governs.
        If V2 > V1 Then
            β_D = " - valeur retenue pour VEdi"
        Else
            β_G = " - valeur retenue pour VEdi"
        End If

        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12 : rtf.FontSize = 9
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Variables") : rtf.EndCell()
        rtf.DeclareCell(600, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Unité") : rtf.EndCell()
        rtf.DeclareCell(1000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Valeur") : rtf.EndCell()
        rtf.DeclareCell(6000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Observations") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("z") : rtf.EndCell()
        rtf.DeclareCell(600, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("cm") : rtf.EndCell()
        ' Shows the lever arm 0.9 × z converted to centimetres, not z itself; z = 0.18 prints
        ' 16.2.
        rtf.DeclareCell(1000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString((0.9 * z * 100).ToString("#0.0")) : rtf.EndCell()
        rtf.DeclareCell(6000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("bras de levier des forces internes de la section composite eq. 6.24") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("β") : rtf.EndCell()
        rtf.DeclareCell(600, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(" ") : rtf.EndCell()
        rtf.DeclareCell(1000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(β.ToString("#0.0")) : rtf.EndCell()
        rtf.DeclareCell(6000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("facteur correctif eq. 6.24") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Ved_G") : rtf.EndCell()
        rtf.DeclareCell(600, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("kN") : rtf.EndCell()
        ' Multiplying by 1000 gives the value shown in kN.
        rtf.DeclareCell(1000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString((V1 * 1000).ToString("#,##0.0")) : rtf.EndCell()
        rtf.DeclareCell(6000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("║Ved║ au nu de l'appui gauche" & β_G) : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Ved_D") : rtf.EndCell()
        rtf.DeclareCell(600, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("kN") : rtf.EndCell()
        rtf.DeclareCell(1000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString((V2 * 1000).ToString("#,##0.0")) : rtf.EndCell()
        rtf.DeclareCell(6000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("║Ved║ au nu de l'appui droit" & β_D) : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(" VEdi") : rtf.EndCell()
        rtf.DeclareCell(600, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("MPa") : rtf.EndCell()
        rtf.DeclareCell(1000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(VEdi.ToString("#0.00")) : rtf.EndCell()
        rtf.DeclareCell(6000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Contrainte de cisaillement à l'interface eq 6.24") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Vrdi Max") : rtf.EndCell()
        rtf.DeclareCell(600, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("MPa") : rtf.EndCell()
        rtf.DeclareCell(1000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(VRdiMax.ToString("#0.00")) : rtf.EndCell()
        rtf.DeclareCell(6000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Borne haute cisaillement résistant (eq 6.25) limité à 0,15 MPa si fonction diaphragme (cf §10.9.3(12) ") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("c") : rtf.EndCell()
        rtf.DeclareCell(600, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(" ") : rtf.EndCell()
        rtf.DeclareCell(1000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(c.ToString("#0.00")) : rtf.EndCell()
        rtf.DeclareCell(6000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Coefficient eq 6.25") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Fctd") : rtf.EndCell()
        rtf.DeclareCell(600, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("MPa") : rtf.EndCell()
        rtf.DeclareCell(1000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(Fctd.ToString("#0.00")) : rtf.EndCell()
        rtf.DeclareCell(6000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("suivant §3.1.6(2)P") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("µ") : rtf.EndCell()
        rtf.DeclareCell(600, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(" ") : rtf.EndCell()
        rtf.DeclareCell(1000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(µ.ToString("#0.00")) : rtf.EndCell()
        rtf.DeclareCell(6000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Coefficient eq 6.25") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("σn") : rtf.EndCell()
        rtf.DeclareCell(600, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("MPa") : rtf.EndCell()
        rtf.DeclareCell(1000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(σn.ToString("#0.00")) : rtf.EndCell()
        rtf.DeclareCell(6000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Contrainte force normale exercée sur surface de reprise") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(1200, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Vrdi") : rtf.EndCell()
        rtf.DeclareCell(600, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("MPa") : rtf.EndCell()
        rtf.DeclareCell(1000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString(VRdi.ToString("#0.00")) : rtf.EndCell()
        rtf.DeclareCell(6000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Contrainte résistante de calcul eq. 6.25") : rtf.EndCell()
        rtf.EndRow()
        rtf.BeginRow(70, 70, 70, 70, 70)
        rtf.DeclareCell(8800, , , 10, 10, 10, 10)
        rtf.BeginCell(True)
        ' This repeats the caller's test against VEdi > VRdi1, so A is non-zero exactly when this
        ' branch prints it.
        If VEdi > VRdi Then
            rtf.WriteString(" VEdi > Vrdi -> nécessité armature de couture sur surface de reprise")
            rtf.EndCell()
            rtf.EndRow()
            rtf.BeginRow(70, 70, 70, 70, 70)
            rtf.DeclareCell(1200, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("As") : rtf.EndCell()
            rtf.DeclareCell(600, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("cm²/m²") : rtf.EndCell()
            ' The area is scaled by 10000 for display in cm²/m².
            rtf.DeclareCell(1000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString((A * 10000).ToString("#0.00")) : rtf.EndCell()
            rtf.DeclareCell(6000, , , 10, 10, 10, 10) : rtf.BeginCell(True) : rtf.WriteString("Acier de couture sur le 1/3 de la prédalle") : rtf.EndCell()
            rtf.EndRow()
        Else
            rtf.WriteString(" VEdi ≤ Vrdi -> Plancher sans armature de couture à la surface de reprise")
            rtf.EndCell()
            rtf.EndRow()
        End If
        rtf.WriteEndGroup()
    End Sub
    ''' <summary>
    ''' For each span, chooses the depth and the longitudinal reinforcement ratio from the same
    ''' free-edge rule as Monolithisme_Prefa. It then computes the design shear resistance without
    ''' shear reinforcement and its minimum value, and passes both with the end shears to
    ''' Tab_Tranchant.
    ''' </summary>
    Private Sub Effort_Tranchant_Plancher(ByVal Num_Chap As Integer, ByRef verif As Boolean, ByRef rtf As RtfAnsiTextWriter)


        ' CRd,c is taken as 0.18 divided by the concrete safety factor, for example 0.12 with γcd
        ' = 1.5.
        Dim a As Double             'Coefficient CRd,c §6.2.2(1) EC2
        Dim K As Double
        Dim ρ1 As Double            'Rapport définie au §6.2.2(1) de l'EC2
        Dim z As Double             'Hauteur utile
        Dim fdyd As Double
        Dim VRd As Double
        '-----------------------------------------
        'Vérification de l'effort tranchant
        '======================================
        fdyd = aci.fyk / aci.γsd

        'Effort tranchant maximal sans armatures d'âmes
        a = 0.18 / bet.γcd

        Dim k1 As Double = 0.6 * (1 - bet.fck / 250)                 'k1 = coeff defi au §6.2.2(6) EC2
        Dim ν1 As Double = k1
        Dim VRdmax1 As Double = bet.fck / bet.γcd                       'borne supérieure eq(6.9EC2)
        '------------------------------------------------------
        'Taux minimal d'armatures d'effort tranchant eq(9.5N) EC2
        '------------------------------------------------------
        Dim ρ_W As Double = 0.08 * bet.fck ^ 0.5 / General.aci.fyk
        For i As Integer = 1 To PlanCont.Count

            rtf.WriteStartGroup()
            rtf.FontSize = 12
            rtf.Underline = True
            ' Same heading numbering as in Monolithisme_Prefa: span index plus one, then the span
            ' index.
            rtf.WriteString(Num_Chap.ToString & " - " & (i + 1).ToString & "  Travée n°" & i.ToString)
            rtf.NewLine() : rtf.NewLine()
            rtf.FontSize = 9 : rtf.Bold = True
            rtf.WriteString("Vérification de l'effort tranchant résistant de calcul")
            rtf.NewLine()
            rtf.Underline = False : rtf.Bold = False
            rtf.WriteEndGroup()

            With General.PlanCont(i - 1)
                If .LappG <= 0.05 Then
                    z = .dSupD
                    ' Type 1 reads a steel area from aci.As_long, looked up by the index of the
                    ' first mesh. Any other type divides the area of the first bar layer by Ly.
                    ' Only element 0 of each collection is used.
                    If .Type_Acier_Appui_Droit = 1 Then
                        ρ1 = General.aci.As_long(.TS_AppD(0).indTS)
                    Else
                        ρ1 = .LitSupD(0).Aire / .Ly
                    End If
                ElseIf .LappD <= 0.05 Then
                    z = .dSupG
                    If .Type_Acier_Appui_Gauche = 1 Then
                        ρ1 = General.aci.As_long(.TS_AppG(0).indTS)
                    Else
                        ρ1 = .LitSupG(0).Aire / .Ly
                    End If
                Else
                    z = .dInf
                    If .Type_Acier_Travée = 1 Then
                        ρ1 = General.aci.As_long(.TS_trav(0).indTS)
                    Else
                        ρ1 = .LitInf(0).Aire / .Ly
                    End If
                End If

                Dim k2 As Integer = CInt(Truncate(.a1 * 100))              'Section 0.25 * Lx
                Dim k3 As Integer = CInt(Truncate((.Lcx - .a2) * 100))     'Section 0.75 * Lx

                'Contraintes de cisaillement
                Dim V1 As Double = Math.Max(Abs(.VMaxELU(k2)), Abs(.VminELU(k2)))   'Effort tranchant 0.25*Lcx
                Dim V2 As Double = Math.Max(Abs(.VMaxELU(k3)), Abs(.VminELU(k3)))   'Effort tranchant 0.75*Lcx

                Dim VpEDI As Double = Math.Max(V1, V2)

                ' The factor K is 1 + √(200/d) with d in millimetres, capped at 2. z = 0.25 gives
                ' 1 + √0.8 ≈ 1.894, while z = 0.18 gives about 2.054 and is capped to 2.
                K = 1 + (200 / (z * 1000)) ^ 0.5               'K=1+Raciner de (200/[d mm])
                If K > 2 Then
                    K = 2
                End If
                ' Minimum resistance coefficient, proportional to √fck.
                Dim ρ_L As Double = 0.22666666666666668 * bet.fck ^ 0.5
                ρ1 /= 1 * z
                If ρ1 > 0.02 Then
                    ρ1 = 0.02
                End If
                ' Simplifies to ρ_L × z × 1000.
                Dim VRDmin As Double = ρ_L * 1000 * z * 1000 / 1000
                ' Example: fck = 25, γcd = 1.5, K = 2, ρ1 = 0.005, z = 0.18 gives 0.12 × 2 ×
                ' 12.5^(1/3) × 180 ≈ 100.2.
                Dim VRdc As Double = a * K * (100 * ρ1 * bet.fck) ^ (1 / 3) * 1000 * (z * 1000) / 1000
                ' The larger of the two values governs.
                VRd = Math.Max(VRDmin, VRdc)

                ' Tab_Tranchant receives VRdc and VRDmin separately rather than their maximum VRd.
                Tab_Tranchant(i, V1, V2, z, VRdc, VRDmin, rtf)
            End With
        Next

    End Sub

End Module
