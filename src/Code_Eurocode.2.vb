Imports System.Math
Imports Plancher_BA_EC2.General

Partial Module Code_Eurocode
    ''' <summary>
    ''' Spans are numbered from 1 and PlanCont from 0, so span i is PlanCont(i−1).
    ''' acier_construction is not resized here and needs at least PlanCont.Count+1 entries.
    ''' </summary>
    Private Sub Initialisation(ByRef acier_construction() As Boolean, ByRef Mur(,,,) As Double, ByRef x1Max(,) As Integer, ByRef ΔM(,) As Double)

        Dim i, nbB, nbTrav As Integer

        '-----Initialisation-------'
        ReDim Mur(1, PlanCont.Count, 3, 4) '(0,,,) ELU,(1,,,) ELS
        ReDim x1Max(3, PlanCont.Count)
        ReDim ΔM(PlanCont.Count, 3)

        nbTrav = PlanCont.Count
        For i = 1 To nbTrav
            acier_construction(i) = True
        Next

        nbB = PlanCont.Count - 1
        For i = 0 To nbB
            With PlanCont(i)
                .TS_trav.Clear()
                .TS_AppB.Clear()
                .TS_AppD.Clear()
                .TS_AppG.Clear()
                .TS_AppH.Clear()
                .LitInf.Clear()
                .LitInf_Y.Clear()
                .LitSupD.Clear()
                .LitSupD_Y.Clear()
                .LitSupG.Clear()
                .LitSupG_Y.Clear()
                .LitSupH.Clear()
                .LitSupB.Clear()
                .TS_trav_Portefeuille.Clear()
            End With
        Next

    End Sub

    '-------------------------------------------------------------------------------------------
    '                 Calcul_al décalage du moment, p177, access 19/01/2009
    ' Entrées :
    '   -i1 : Travée du plancher
    ' Sorties :
    '   -al : Décalage du diagramme des moments [m]
    '-------------------------------------------------------------------------------------------
    Private Sub Valeur_Decalage_Moment(ByRef i1 As Integer)

        With PlanCont(i1 - 1)

            .al = 0.9 * PlanCont(i1 - 1).H 'Valeur par défaut proposée par l'EC2 (§9.2.1.3)
            ' Truncation always rounds down to the centimetre: H=0.23 gives 0.207, stored as 0.20.
            .al = Truncate(.al * 100) / 100

        End With

    End Sub

    'Additif d'armature à partir du nu du mur pour les consoles (Introduction d'une longueur d'ancrage complémentaire)
    Private Sub ancrage_acier_console(i1 As Integer, φHA As Double, ByRef l1 As Double, ByRef l2 As Double, ByRef l3 As Double)

        'l1: pli de la barre en console distance entre le niveau inf de la dalle et le début du pli
        'l2: longueur du cercle du pli
        'l3: la longueur de retour
        Dim angle, r As Double

        angle = PI / 2
        ' φHA must equal an entry of Ø_Norm, or IndexOf returns -1 and the lookup fails. The bend
        ' radius is half the mandrel diameter plus one bar diameter; l2 is the quarter arc and l3
        ' equals the radius.
        r = aci.dmL(aci.Ø_Norm.IndexOf(φHA)) / 2 + φHA
        l2 = angle * r
        l3 = aci.dmL(aci.Ø_Norm.IndexOf(φHA)) / 2 + φHA
        l1 = PlanCont(i1 - 1).H - PlanCont(i1 - 1).enrSup - l3 - Aff.Consol_a

    End Sub
    '-------------------------------------------------------------------------------------------
    '               Calcul_ELU_armature_flexion_poutre_rectangulaire p39-77
    '                       access 22/07/2008
    ' Entrées :
    '   -ELU_ELS : 1=ELU,2=ELS
    '   -i1 : Travée du plancher
    '   -j : Nbr de position où l'on calcul l'enrobage
    '   -Mu : Moment [KN.m]
    '   -d : Position du centre de gravité des aciers tendus par rapport à la fibre extrême tendu [m]
    ' Sorties :
    '   -Ainf [m2] : Section d'acier tendu
    'OPT - AinfC : [m2] : Section d'acier comprimé
    'OPT - fydC : [-] : Limite elastique de l'acier de la déformation majorée des aciers comprimés
    '-------------------------------------------------------------------------------------------
    Private Sub Calcul_ELU_armature_flexion_poutre_rectangulaire(ByVal ELU_ELS As Integer, ByVal i1 As Integer, _
                                                    ByVal j As Integer, ByVal Mu As Double, ByVal d As Double, _
                                                    ByRef Ainf(,,) As Double, Optional ByRef AinfC As Double = 0, Optional ByRef fydC As Double = 0, _
                                                    Optional ByRef str() As Double = Nothing, Optional ByRef message As Integer = 0, Optional ByRef verif As Boolean = True)

        Dim Z, Y, fyd As Double
        Dim Y2lim, ε_Cmax, Pivot_y2lim As Double
        Dim γcd_Pl, γsd_Pl As Double


        'ELU/ELS------------------------------------------------------------------------------------
        Select Case ELU_ELS
            ' An ELU_ELS other than 1 or 2 leaves both factors 0, and c becomes infinite.
            Case 1 'ELU
                'Coefficients de sécurités-------
                γcd_Pl = bet.γcd
                γsd_Pl = aci.γsd
            Case 2 'ELS
                'Coefficients de sécurités-------
                γcd_Pl = bet.γca
                γsd_Pl = aci.γsa
        End Select
        'ELU/ELS------------------------------------------------------------------------------------

        '------m. FLexion Simple-----
        Dim βu As Double = 0.8
        ε_Cmax = 3.5
        Pivot_y2lim = 1.75


        Dim c As Double = bet.fck / γcd_Pl 'Contrainte maximale de compression du béton (flexion simple)
        Dim αlim As Double

        'Acier comprimés et tendus------------------------------------------------------------------------
        Dim fyd_AT As Double 'Résistance de calcul de l'acier tendu au travée
        fyd_AT = aci.fyk / γsd_Pl
        ' str must hold at least 12 entries; the Nothing default fails here.
        str(11) = fyd_AT

        '------Classe des armatures------------------------------------------------------------------------------
        Dim coeff_fyd As Double
        Dim clA As Double
        Select Case aci.classe
            Case 1
                coeff_fyd = 1.05
                clA = 25
            Case 2
                coeff_fyd = 1.08
                clA = 50
            Case 3
                coeff_fyd = 1.15
                clA = 75
        End Select
        '------Classe des armatures-------------------------------------------------------------------------------

        Ainf(ELU_ELS, i1, j) = 0
        Dim α As Double

        Dim ecartY As Double
        Dim μu As Double
        Dim εc As Double

        'Unité en m--------------------
        With PlanCont(i1 - 1)
            'Moment flechissant réduit--------
            μu = Mu / (1 * d ^ 2 * c)
            ' The width is taken as 1, so Mu and Ainf are per metre of slab.
            str(2) = μu

            Dim ecartYmax As Double

            ' Classes 1–3 give εuk=25, 50, 75‰ and k=1.05, 1.08, 1.15, with εud=0.9·εuk. Any other
            ' aci.classe leaves both at 0.
            ecartYmax = clA * 0.9

            ecartY = fyd_AT / aci.Es
            ecartY *= 1000

            ' On the inclined top branch the design stress rises from fyd at the yield strain to
            ' k·fyd at εuk, and is read here at εud. For class B with fyk=500, Es=200000 and
            ' γs=1.15: fyd=434.8, εyd=2.17‰, so 434.8·(1+0.08·42.83/47.83)≈466.
            fyd = fyd_AT + fyd_AT * (coeff_fyd - 1) * (ecartYmax - ecartY) / (clA - ecartY)

            'Position relative limite de l'axe neutre ---------
            αlim = (ε_Cmax) / (ε_Cmax + ecartYmax)

            ' Z is the reduced moment at which the concrete reaches 3.5‰ while the steel is at
            ' εud. For class B, αlim=3.5/48.5=0.072 and Z≈0.056; below it the section works at
            ' pivot A.
            Z = βu * αlim * (1 - βu / 2 * αlim)
            str(1) = Z

            If μu < Z Then

                'Calcul des armatures de la zone tendu
                Y = ecartYmax
                'Position relative de l'axe neutre ---------
                α = (1 - (1 - 2 * μu) ^ 0.5) / βu
                ' α solves μ=βα(1−βα/2), and Y2lim is the lever arm. A μu above 0.5 takes the root
                ' of a negative number and gives NaN.
                Y2lim = d * (1 - βu * α / 2)
                Ainf(ELU_ELS, i1, j) = Mu / (Y2lim * fyd)

                'Raccourcissement du béton
                εc = ecartYmax * α / (1 - α)

                ' εc comes from strain compatibility with the steel at εud; message 22 flags a
                ' concrete strain below 1.75‰.
                If εc < Pivot_y2lim Then
                    message = 22
                End If
                AinfC = -1000
                str(10) = fyd
                fydC = fyd

            Else

                'Position relative de l'axe neutre ---------
                α = (1 - (1 - 2 * μu) ^ 0.5) / βu
                Y2lim = d * (1 - βu * α / 2)
                Ainf(ELU_ELS, i1, j) = Mu / (Y2lim * fyd_AT)

                'Allongement de l'acier tendu
                Y = ε_Cmax * (1 - α) / α

                ' Y is the steel strain with the concrete at 3.5‰; below εyd the tension steel has
                ' not yielded. Ainf is already stored, and execution still reaches the maximum
                ' check.
                If Y < ecartY OrElse Double.IsNaN(Y) Then
                    message = 21
                    MessageBox.Show("Le plancher nécessite des armatures comprimés." + Environment.NewLine + "Calcul arrêté !", "EC2 - module calcul flexion simple ELU:", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    verif = False

                ElseIf Y > ecartYmax Then
                    AinfC = -1000
                    fydC = fyd_AT
                    str(10) = fydC

                Else

                    fydC = fyd_AT + fyd_AT * (coeff_fyd - 1) * (Y - ecartY) / (clA - ecartY)

                    AinfC = Mu / (Y2lim * fydC)
                    str(10) = fydC
                End If
            End If

            '--------------Vérification section maximale acier---------------------
            If Ainf(ELU_ELS, i1, j) > 0.04 * (1 * .H) Then
                ' The limit is 4% of the gross section of a 1 m strip: H=0.20 gives 0.008 m²,
                ' shown as 80 cm². The area is capped at that value.
                Dim msgAvertiss As String = "Vérification section maximale acier: La section d'acier demandée (" + (Ainf(ELU_ELS, i1, j) * 10000).ToString("#,##0.00") + " cm²) pour la travée " + i1.ToString + Environment.NewLine + "est beaucoup trop importante ! Modifiez la largeur ou la hauteur de la dalle."
                Aff.msg_Avertiss.Add(msgAvertiss)
                Ainf(ELU_ELS, i1, j) = 0.04 * (1 * .H)
            End If
            '--------------Vérification section maximale acier---------------------

        End With

        '--------Stockage des données-----
        str(3) = α
        str(4) = Y2lim
        str(5) = Ainf(ELU_ELS, i1, j)
        ' εc is only computed at pivot A, so it stays 0 otherwise.
        str(6) = εc
        str(7) = Y
        str(8) = ecartY
        str(9) = AinfC
        '--------Stockage des données-----

    End Sub

End Module
