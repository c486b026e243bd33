Imports To_Rtf
Imports System.Collections.Generic
Imports System.Math

Module General

    ' ---------------------------- Variables globales
    Public PlanCont As New List(Of Plancher)        ' Le tableau des travées est déclaré ici pour que toutes les procédures puissent y acéder directement
    ''' <summary>
    ''' These lists and the objects below are shared by the whole module. DeSerializeSysKeys assigns
    ''' new instances to them, so other code should read them through these names rather than keep
    ''' its own reference across a load.
    ''' </summary>
    Public Combinaisons As New List(Of Combinaison)    ' Le tableau des combinaisons

    Public Aciers As New List(Of Acier)

    Public bet As New Beton
    Public aci As New Acier
    Public Aff As New clsAffaire
    Public det_Ndc As New Detail_Ndc
    ' ----------------------------------------------------------------------------
    ' 1 -    Fonctions et Procédures liées aux textbox.
    ' ----------------------------------------------------------------------------

    Public Function Cotgt(ByVal A As Double) As Double

        ' ------------------------------------------
        ' BUT :   Calcul de la cotangente d'un angle
        '
        ' IN  :   A   = Angle dont on veut la cotangente
        '
        ' OUT :   Fucntion Cotgt
        '         = - 1 - (Erreur sur donnée angle)
        ' ------------------------------------------

        Dim Quotient As Double = 0
        ' On any exception a message box is shown and 0 is returned, because Quotient keeps its
        ' initial value.
        Dim Refquot As Double

        ' Debut du code de la fonction
        ' *************************
        Try

            ' Calcul du reste du quotien de "A" par PI/2
            Refquot = A Mod (PI / 2)

            ' Teste si ce reste du quotient est nul, ie "A" = n x PI/2,
            ' auquel cas la tangente est infinie et donc la cotangente nulle
            If Math.Truncate(Refquot * 100) > 1 Then
                ' The tangent is used only when A modulo π/2 leaves at least 0.02 rad, which is 2
                ' after ×100 and truncation. Example: A = π/4 leaves 0.785, which truncates to 78
                ' and returns 1/tan = 1. A = π/2 leaves about 0 and returns 0.
                Quotient = 1 / Tan(A)
            Else
                Quotient = 0
            End If


        Catch E_Cotgt As Exception
            ' Une erreur a eu lieu
            MessageBox.Show("erreur sur donnée angle", "Fonction cotangente", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


        ' Affectation du code retour de la fonction
        Cotgt = Quotient


        ' *************************
        ' Fin du code de la fonction

    End Function


    ''' <summary>
    ''' Returns the absolute key code for a digit (48–57), backspace (8), comma (44), or minus (45)
    ''' when positif is False. Anything else returns 0, which callers treat as a rejected key.
    ''' </summary>
    Public Function checkAscii(ByVal keyAscii As Integer, Optional ByVal positif As Boolean = False) As Integer

        ' ------------------------------------------------------
        ' BUT :   Teste si la touche pressée est un chiffre
        '
        ' IN  :   keyAscii    = Le code ASCii de la touche pressée
        '         positif     = boolean pour accepter ou non les valeurs négatives
        '
        ' OUT :   checkAscii  = Le code ASCii de la touche pressée
        '                     ou 0 si le caractère pressé n'est pas un chiffre
        ' ------------------------------------------------------

        checkAscii = Math.Abs(keyAscii)

        If keyAscii < 0 AndAlso Math.Abs(keyAscii) = 44 Then Exit Function ' Touche virgule OK
        If Math.Abs(keyAscii) = 8 Then Exit Function     ' Touche un DEL  OK

        If Math.Abs(keyAscii) = 44 Then Exit Function       ' Touche virgule OK
        If Not positif And Math.Abs(keyAscii) = 45 Then Exit Function    ' Touche moins OK  (Le bouton bloquage de signe doit avoir été enclanché)


        ' Si ce n'est pas un chifre, on renvoit un zéro
        If Math.Abs(keyAscii) < 48 Or Math.Abs(keyAscii) > 57 Then checkAscii = 0

    End Function
    ''' <summary>
    ''' Filters a KeyPress for a numeric TextBox. positif True forbids a minus sign; entier True
    ''' forbids a decimal separator. Characters this routine inserts itself are appended at the end
    ''' of the text, not at the caret, and the key is then cancelled.
    ''' </summary>
    Public Sub Gestion_Keypress(ByRef ee As KeyPressEventArgs, ByVal text1 As TextBox, ByVal positif As Boolean, ByVal entier As Boolean)


        Dim keyAscii As Integer         ' Le code de la touche pressée
        Dim Test_select As Boolean = False

        keyAscii = Asc(ee.KeyChar)

        ' A full selection is cleared before an accepted key is handled, so typing replaces it. An empty
        ' box also matches (0 = 0), so Test_select is True for the first key of any entry.
        If text1.SelectionLength = text1.Text.Length Then
            If keyAscii <> 44 AndAlso (checkAscii(keyAscii, positif) <> 0 OrElse "&é""'(-è_çà".IndexOf(ee.KeyChar) >= 0) Then text1.Clear()
            Test_select = True
        End If

        ' "." is never inserted as typed. Outside integer mode it is appended as ",", except in a
        ' box just cleared, so an entry cannot start with a separator.
        If keyAscii = 46 Then       ' La touche "." est pressée
            If Not Test_select Then
                If Not entier Then
                    text1.Text = text1.Text & ","
                    ' A SelectionStart past the end puts the caret at the end, so the next key
                    ' appends.
                    text1.SelectionStart = Len(text1.Text) + 1
                End If
            End If
            ee.Handled = True

        ElseIf keyAscii = 44 Then
            ' A "," typed directly is refused in a cleared box and in integer mode. Otherwise it
            ' falls through and checkAscii accepts it.
            If Test_select Then
                ee.Handled = True
                Exit Sub
            End If

            If entier Then
                ee.Handled = True
                Exit Sub
            End If
        End If

        ' On teste la validité du code ASCii de la touche pressée.
        If keyAscii = Asc("&") Then
            ' The branches from here map the unshifted characters of the French AZERTY digit row
            ' to digits, so numbers can be typed without Shift: & é " ' ( - è _ ç à give 1 to 0.
            text1.Text = text1.Text & "1"
            text1.SelectionStart = Len(text1.Text) + 1
            ee.Handled = True

        ElseIf keyAscii = Asc("é") Then
            text1.Text = text1.Text & "2"
            text1.SelectionStart = Len(text1.Text) + 1
            ee.Handled = True

        ElseIf keyAscii = Asc("""") Then
            text1.Text = text1.Text & "3"
            text1.SelectionStart = Len(text1.Text) + 1
            ee.Handled = True

        ElseIf keyAscii = Asc("'") Then
            text1.Text = text1.Text & "4"
            text1.SelectionStart = Len(text1.Text) + 1
            ee.Handled = True

        ElseIf keyAscii = Asc("(") Then
            text1.Text = text1.Text & "5"
            text1.SelectionStart = Len(text1.Text) + 1
            ee.Handled = True

        Else
            ' "-" is the 6 key on that row. It becomes "6" only when negatives are forbidden;
            ' otherwise it reaches checkAscii and is kept as a minus sign.
            If positif Then
                If keyAscii = Asc("-") Then
                    text1.Text = text1.Text & "6"
                    text1.SelectionStart = Len(text1.Text) + 1
                    ee.Handled = True
                    Exit Sub
                End If
            End If

            If keyAscii = Asc("è") Then
                text1.Text = text1.Text & "7"
                text1.SelectionStart = Len(text1.Text) + 1
                ee.Handled = True

            ElseIf keyAscii = Asc("_") Then
                text1.Text = text1.Text & "8"
                text1.SelectionStart = Len(text1.Text) + 1
                ee.Handled = True

            ElseIf keyAscii = Asc("ç") Then
                text1.Text = text1.Text & "9"
                text1.SelectionStart = Len(text1.Text) + 1
                ee.Handled = True

            ElseIf keyAscii = Asc("à") Then
                text1.Text = text1.Text & "0"
                text1.SelectionStart = Len(text1.Text) + 1
                ee.Handled = True

            Else        ' Il s'agit d'une lettre (ou autre)

                ' On appelle la fonction checkAscii qui teste si la touche pressée est un chiffre
                keyAscii = checkAscii(keyAscii, positif)

                ' Si keyAscii = 0, le caractère pressé n'est pas un chiffre
                ' et on renvoit un True à l'évènement KeyPress afin d'annuler
                ' la saisie de cette touche
                If keyAscii = 0 Then ee.Handled = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' Verif is only ever set to False here, never back to True. The caller must set it True first,
    ''' and can check several cells through one flag. toto is ByRef and comes back lowercased and
    ''' trimmed, with "." turned into "," and every "-" removed.
    ''' </summary>
    Public Sub Gestion_CelluleDbl(ByRef toto As String, ByRef Verif As Boolean)

        ' ----------------------------------------------------
        ' BUT :   Teste si la cellule ne contient que des chiffres
        '
        ' IN  :   toto    = Le contenu de la cellule
        '         verif   = Booléen
        '
        ' OUT :   toto. Verif
        ' ------------------------------------------

        Dim valeur As Double
        Dim MA_RETOUR As Integer = 0

        'on balaye tous les caractères du contenu de la cellule...
        toto = LCase(toto)
        toto = Trim(toto)
        toto = Replace(toto, ".", ",")
        toto = Replace(toto, "-", "")
        ' TryParse uses the current culture, so "," is a decimal separator only under a culture
        ' that uses it. Because "-" was removed, a negative entry validates as its absolute value.
        If Not Double.TryParse(toto, valeur) Then
            Verif = False
        End If

    End Sub

    ' ----------------------------------------------------------------------------
    ' 3  Lecture des données d'un fichier
    ' ----------------------------------------------------------------------------

    Public Sub Lecture_fichier_Ini(ByVal filename As String, ByRef Verif As Boolean)

        ' --------------------------------------------
        ' BUT:   Lecture du fichier Ini
        '
        ' IN  :   filename  = Le nom complet du fichier
        '         Verif     = boolean de gestion du déroullement normal
        '                     de l'opération
        '
        ' OUT :   
        '         verif
        '
        ' --------------------------------------------

        Dim fichier As System.IO.StreamReader = Nothing
        Dim texte As String ' Une ligne du fichier de lecture
        ' Tableau is reused for every line. Positions a line does not fill keep the words of the
        ' previous line.
        Dim Tableau(20) As String   ' Variable contenant les données lues

        Try
            fichier = System.IO.File.OpenText(filename)

            ' Début de la lecture du fichier
            texte = fichier.ReadLine                                    ' On saute la première ligne
            texte = fichier.ReadLine                                    '  "       "       deuxième
            texte = fichier.ReadLine                                    '  "       "       troisième

            Aff.Redacteur = texte                                  ' On lit toutes les lignes
            texte = fichier.ReadLine
            Aff.Chantier = texte                                  ' On lit toutes les lignes
            ' Folder lines are taken whole, without lowercasing or splitting, so they may contain
            ' spaces.
            texte = fichier.ReadLine                                     ' On lit la ligne de texte de remarque
            Aff.msgResult = texte
            texte = fichier.ReadLine                                     ' On lit la ligne de texte de remarque
            Aff.msgData = texte
            texte = fichier.ReadLine                                    ' On lit toutes les lignes et on passe à la ligne suivante
            LectureGen(texte, Tableau)
            ' The first two words of the line. LectureGen has already turned the first "." of each
            ' word into ",".
            Aff.i_result = CInt(Tableau(1))
            Aff.i_data = CInt(Tableau(2))

            texte = fichier.ReadLine
            texte = fichier.ReadLine
            LectureGen(texte, Tableau)
            Aff.Reco_Fr = CBool(Tableau(1))

            texte = fichier.ReadLine
            texte = fichier.ReadLine
            LectureGen(texte, Tableau)
            Aff.Editeur = CInt(Tableau(1))

        Catch e As Exception

            MessageBox.Show("Erreur lors de la lecture du fichier: " & Environment.NewLine & "Exception: " & e.Message() & e.StackTrace, "General: Module lecture fichier ini", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            ' Fields read before the failure stay assigned. Verif is only set False, so the caller
            ' initializes it True.
            Verif = False

        Finally
            If fichier IsNot Nothing Then
                fichier.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Splits a line into titi(1), titi(2), ... after lowercasing and trimming. Runs of spaces
    ''' count as one separator because each remainder is trimmed: "1   3" gives "1" and "3". Entries
    ''' past the last word keep values from earlier calls.
    ''' </summary>
    Private Sub LectureGen(ByVal toto As String, ByRef titi As String())

        Dim nb() As Integer

        toto = LCase(toto)
        toto = Trim(toto)
        ' nb has indices 0 to 15, so a line may hold at most 15 words; a 16th raises
        ' IndexOutOfRangeException.
        ReDim nb(15)    ' On dimensionne 
        Dim i As Integer = Len(toto)
        Dim j As Integer = 0    ' Numéro de colonne
        nb(1) = 1

        titi(1) = toto

        Const Blanc = " "

        Dim k As Integer        ' Variable tampon
        Dim varTmp As String

        Do
            j = j + 1

            ' teste s'il existe un blanc dans l'expression
            k = InStr(1, titi(j), Blanc)
            varTmp = titi(j)

            ' S'il y a un blanc dans la chaine
            nb(j) = k
            If k <> 0 Then
                ' Il y a un blanc dans la chaîne
                titi(j) = Microsoft.VisualBasic.Left(varTmp, k - 1)
                titi(j + 1) = Microsoft.VisualBasic.Right(varTmp, i - k)
                titi(j + 1) = Trim(titi(j + 1))
                ' i tracks the length of the remainder, so the next Right() takes everything after
                ' the space.
                i = Len(titi(j + 1))

            End If

        Loop Until nb(j) = 0

        ' On change les . en , dans toutes les expressions de tableau
        For i = 0 To j

            k = InStr(1, titi(i), ".")
            ' The Mid statement replaces only as many characters as the new string has, so just
            ' the first "." of each word becomes ",": "1.2.3" gives "1,2.3".
            If k Then
                ' On vire les .
                Mid(titi(i), k, Integer.MaxValue) = ","
            End If

        Next

        nb = Nothing


    End Sub


    ' ----------------------------------------------------------------------------
    ' 4 -   Variables affectées au démarrage du programme
    ' ----------------------------------------------------------------------------

    Public Sub Variables_generales()

        ' --------------------------------------------
        ' BUT:   Définition des variables globales
        '         les variables spécifiques sont affectées lors de la création
        '         des objet eux-mêmes
        '
        ' --------------------------------------------


        ' Variables de l'application
        With Aff
            ' The default folders depend on the current working directory, not on the program's
            ' folder.
            .msgData = IO.Directory.GetCurrentDirectory & "\Data"          ' Répertoire des données par défaut
            .msgResult = IO.Directory.GetCurrentDirectory & "\Note_de_calcul"           ' Répertoire des résultats par défaut
            .i_data = 1
            .i_result = 1
            .Redacteur = "GalvoVel_Ingenierie"
            .Chantier = "A_définir"
            .Reco_Fr = False
            .Editeur = 1
        End With
        ' **************************************************************************
        ' 
        ' Variables par défaut sur le béton, acier et affaire
        ' **************************************************************************
        With bet
            ' Strengths in MPa: fck 25 is C25/30, and fyk is 500 MPa.
            .fck = 25

            .γcd = 1.5              ' Facteur partiel pour le béton
            .γca = 1.2              ' Facteur partiel pour le béton, cas accidentel

            .Classe = 1             ' Facteur spécifique pour le béton
            .Ciment = 2             ' Facteur spécifique pour le béton
        End With

        With aci
            .γsd = 1.15             ' Facteur principal partiel pour l'acier
            .γsa = 1                ' Facteur principal partiel pour l'acier, cas accidentel
            .fyk = 500
            .classe = 2             ' Classe de ductilité
        End With

        aci.Position_Arma = 1
        ' Duree 0 (10 years) is also accepted by Initialisation_Struct and by the report. Duree 2
        ' leaves the structural class at its base value of 4.
        Aff.Duree = 2       ' 1- 25 ans, 2- 50 ans, 3- 100 ans
        Aff.tinf = 2        ' 1- travures minimale en chapeau, 2- armatures de la maille Ø8 sauf si armature donnée par le calcul
        With aci
            .n_Cont = 15.0      ' Nombre maximum d'armature saisies par le client
            .n_Forcer_Cont = True
            .n_Fl = 15.0      ' Nombre maximum d'armature saisies par le client
            .n_Forcer_Fl = True
        End With

        Aff.St = 1           ' 1- Pas de soulèvement du plancher
        ' 2- Soulèvement du plancher (Utilisé principalement pour calculer la valeur de Alpha
        Aff.Etrier = 2       ' 1- Etriers obligatoires dans tous les canots pour la reprise des efforts tranchants
        ' 2- Les barres filantes traversent les poutres et servent de cadres avec les armatures de continuité

    End Sub

    ' ----------------------------------------------------------------------------
    ' 5 -    Ecriture des hypoyhèses de calcul dans la note de calcul
    ' ----------------------------------------------------------------------------

    Public Sub Ecriture_Hypothese_Note_de_calcul(ByRef rtf As RtfAnsiTextWriter)


        ' -----------------------------------------------------
        '
        ' BUT:   Enregistre la note de calcul relative aux slabs
        '
        ' IN  :   Néant
        '
        ' OUT :   NDC(Affaire).Rtf
        '                     .sus
        '
        ' Calculs faits:
        ' --------------
        ' Necessite que rtf et hypothese en cours
        ' -----------------------------------------------------


        Dim i, j, k As Integer
        ' PlanCont must hold at least one span, because Item(0) is read unconditionally. Spans
        ' with planks need Decoupage_Predalles to have run first, since Prefa_Ly(0) and
        ' Prefa_Lx(0) are printed.
        Dim El As String = String.Empty    ' Cette variable sert au curseur de la note de calcul
        Dim Tableau(10) As String   ' Variable contenant les données lues
        Dim numen(10) As Integer    ' Variable contenant le numéro des colonnes des chaines lues

        '*************************************************************************************
        '  CHAPITRE 1
        ' ******************************************************************************
        Titre_Chap1(rtf)         ' Ecriture du chapitre 1
        ' ****************************************************************************** 

        ' ---------------------------------------------
        ' CHAPITRE 14.1 GEOMETRIE EN ELEVATION DU TOITURE
        ' ---------------------------------------------
        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 10
        rtf.Underline = True        ' Passe en italique
        rtf.WriteString("1 - 2 Caractéristiques géométriques du plancher")
        rtf.Underline = False       ' Sort de l'italique
        rtf.FontSize = 9
        rtf.NewLine()

        ' ---------------------------------------------
        ' Ecriture de l'hypothèse dans le texte
        ' ---------------------------------------------


        Select Case PlanCont.Count
            ' The span count decides the wording. An end support narrower than 2 cm (5 cm from
            ' four spans on) counts as absent, i.e. that end span is a cantilever.
            Case 1
                With PlanCont.Item(0)
                    rtf.WriteString("Plancher isostatique ")
                    rtf.NewLine()
                    ' Lengths are held in metres and ×100 prints centimetres.
                    rtf.WriteString("-  Distance entre nus d'appui: " & (.Lx * 100).ToString & "cm suivant X et " & (.Ly * 100).ToString & "cm suivant Y.")
                    rtf.NewLine()
                    rtf.WriteString("-  Portées utiles: " & (Math.Truncate(.Lcx * 100)).ToString & "cm suivant X et " & (.Lcy * 100).ToString & "cm suivant Y.")
                    rtf.NewLine()

                    ' A plank height under 1 cm means a slab cast in place.
                    If .Prefa_h < 0.01 Then
                        rtf.WriteString("-  Dalle pleine coulée en place - hauteur: " & (.H * 100).ToString & "cm.")
                        rtf.NewLine()
                    Else
                        rtf.WriteString("-  Dalle coulée sur prédalles préfabriquées - hauteur totale: " & (.H * 100).ToString & "cm.")
                        rtf.NewLine()
                        ' Only the first plank is printed. The width is called variable because
                        ' the last plank takes the leftover width.
                        rtf.WriteString("-  Prédalles - nombre: " & (.Prefa_nb).ToString("#") & " - Largeur variable " & Math.Truncate(.Prefa_Ly(0) * 1000) / 1000 & "m; longueur " & Math.Truncate(.Prefa_Lx(0) * 1000) / 1000 & "m; hauteur " & (.Prefa_h * 100).ToString & "cm.")
                        rtf.NewLine()
                    End If

                    rtf.WriteString("Appui gauche: Largeur = " & (.LappG * 100).ToString & "cm" & " - Appui droit: Largeur =" & (.LappD * 100).ToString & "cm" & " - Appui haut: Largeur = " & (.LappH * 100).ToString & "cm" & " - Appui bas: Largeur = " & (.LappB * 100).ToString & "cm.")
                    rtf.NewLine()

                End With

            Case 2
                If PlanCont.Item(0).LappG < 0.02 Then
                    rtf.WriteString("Plancher isostatique avec console gauche")
                    rtf.NewLine()
                ElseIf PlanCont.Item(1).LappD < 0.02 Then
                    rtf.WriteString("Plancher isostatique avec console droite")
                    rtf.NewLine()
                Else
                    rtf.WriteString("Plancher unidirectionnel continue sur 3 appuis")
                    j = 1
                End If

            Case 3
                If PlanCont.Item(0).LappG < 0.02 And PlanCont.Item(2).LappD < 0.02 Then
                    rtf.WriteString("Plancher isostatique avec consoles gauche et droite")
                    rtf.NewLine()
                ElseIf PlanCont.Item(0).LappG < 0.02 Then
                    rtf.WriteString("Plancher unidirectionnel continue sur 3 appuis avec console gauche")
                ElseIf PlanCont.Item(2).LappD < 0.02 Then
                    rtf.WriteString("Plancher unidirectionnel continue sur 3 appuis avec console droite")
                Else
                    rtf.WriteString("Plancher unidirectionnel continue sur 4 appuis")
                End If
                ' j = 1 requests the per-span geometry block below. A single span and the two-span
                ' cantilever cases leave j at 0. j is reused later as a loop counter.
                j = 1

            Case Else
                If PlanCont.Item(0).LappG < 0.05 Then k = -1 Else k = 0
                If PlanCont.Item(PlanCont.Count - 1).LappD < 0.05 Then i = -1 Else i = 0
                ' Supports = spans + 1, minus one for each end without a support. Example: 5 spans
                ' with a left cantilever give 5 + 1 − 1 = 5.
                rtf.WriteString("Plancher unidirectionnel continue sur " & (PlanCont.Count + 1 + k + i).ToString & " appuis")
                rtf.NewLine()
        End Select


        ' ---------------------------------------------
        ' Ecriture de la Géométrie du plancher par travée
        ' ---------------------------------------------

        If j = 1 Then
            ' L'utilisateur n'a pas retenu d'appuis intermédiaires, la Géométrie doit être définifie par travée
            rtf.WriteString(" - Portée: ")
            rtf.NewLine()
            With PlanCont
                For i = 0 To (.Count - 1)
                    With .Item(i)

                        ' ---------------
                        ' Ecriture de la géométrie de la travée
                        rtf.WriteString(" - Travée n°" & (i + 1).ToString & ": " & (.Lx).ToString("#0.00") & " m suivant X et " & (.Ly).ToString("#0.00") & " m suivant Y.")
                        rtf.NewLine()

                        ' ---------------
                        ' Description du type de dalle
                        If .Prefa_h >= 0.04 Then
                            ' In the per-span block, planks are reported from a height of 4 cm.
                            rtf.WriteString("-  Dalle coulée en oeuvre sur prédalles préfabriquées - hauteur totale: " & (.H * 100).ToString & "cm.")
                            rtf.NewLine()
                            rtf.WriteString("-  Prédalle  - nombre: " & (.Prefa_nb).ToString("#") & " - Largeur variable " & (.Prefa_Ly(0)).ToString("#0.000") & "m; longueur " & (.Prefa_Lx(0)).ToString("#0.000") & "m; hauteur " & (.Prefa_h * 100).ToString & "cm.")
                            rtf.NewLine()
                        Else
                            rtf.WriteString("          Dalle pleine coulée en place - hauteur: " & (.H * 100).ToString & "cm.")
                            rtf.NewLine()
                        End If

                        ' ---------------
                        ' Ecriture la largeur d'appui à gauche et à droite de la travée
                        rtf.WriteString("          Appui gauche: " & (.LappG * 100).ToString & " cm - Appui droit: " & (.LappD * 100).ToString & "cm - Appui haut: " & (.LappH * 100).ToString & "cm - Appui bas: " & (.LappB * 100).ToString & "cm.")
                        rtf.NewLine()
                    End With
                Next
            End With
            rtf.NewLine()
        End If

        rtf.WriteEndGroup()         ' Fin du sauvetage de la TOC


        ' ----------------------------------------------------------------------------
        '  Création du chapitre 2: Les matériaux
        ' ----------------------------------------------------------------------------
        Chap_Materiaux(rtf)     ' Ecriture du chapitre 2

        ' ----------------------------------------------------------------------------
        '  CHAPITRE 4: Les autres informations
        ' ----------------------------------------------------------------------------
        Chap_Environnement(rtf)     ' Ecriture du chapitre 4

        ' ---------------------------------------------
        ' CHAPITRE 1.5 : Chargement 
        ' ---------------------------------------------
        rtf.WriteStartGroup()         ' Début du sauvetage de la TOC
        rtf.FontSize = 12
        rtf.FontSize = 10
        rtf.Underline = True        ' Passe en italique
        rtf.WriteString("1 - 5 Chargement")
        rtf.Underline = False       ' Sort de l'italique
        rtf.NewLine()
        rtf.NewLine()
        rtf.WriteString("-  Cas de charge par travée   -   Unités: daN/m² pour les charges et m pour les longueurs.")
        rtf.NewLine()
        rtf.NewParagraph()
        rtf.FontSize = 9

        ' The header widths 600 + 1600 + 800 + 1000 + 6 × 800 add up to 8800, the width of the
        ' single span-title cell below, so that cell spans the whole table.
        rtf.BeginRow(70, 70, 70, 70, 70)        ' Lignes de 5 colonnes
        rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("Cas")
        rtf.EndCell()
        rtf.DeclareCell(1600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("Nature")
        rtf.EndCell()
        rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("Schéma")
        rtf.EndCell()
        rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("Application")
        rtf.EndCell()
        rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("P1 ou P")
        rtf.EndCell()
        rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("P2")
        rtf.EndCell()
        rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("a")
        rtf.EndCell()
        rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("b")
        rtf.EndCell()
        rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("c")
        rtf.EndCell()
        rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("d")
        rtf.EndCell()
        rtf.EndRow()

        For i = 1 To PlanCont.Count

            rtf.BeginRow(70, 70, 70, 70, 70)        ' Lignes de 5 colonnes
            rtf.DeclareCell(8800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
            rtf.BeginCell(True)
            rtf.WriteString("Travée n°" & i.ToString)
            rtf.EndCell()
            rtf.EndRow()

            For j = 1 To PlanCont(i - 1).Chge.Count
                With PlanCont(i - 1).Chge

                    rtf.BeginRow(70, 70, 70, 70, 70)    ' Lignes de 5 colonnes
                    rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                    rtf.BeginCell(True)
                    rtf.WriteString(.Item(j - 1).Num.ToString)
                    rtf.EndCell()


                    ' A Nature outside 1–9 leaves El holding the text of the previous cell. The
                    ' same holds for suspendue outside 1–2.
                    Select Case (.Item(j - 1).Nature)
                        Case 1
                            El = "Permanente"
                        Case 2
                            El = "Exploit. Cat. A/B"
                        Case 3
                            El = "Exploit. Cat. C/D"
                        Case 4
                            El = "Exploit. Cat. E"
                        Case 5
                            El = "Exploit. Cat. F"
                        Case 6
                            El = "Exploit. Cat. G"
                        Case 7
                            El = "Exploit. Cat. H"
                        Case 8
                            El = "Neige"
                        Case 9
                            El = "Vent"
                    End Select

                    rtf.DeclareCell(1600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                    rtf.BeginCell(True)
                    rtf.WriteString(El)
                    rtf.EndCell()

                    rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                    rtf.BeginCell(True)
                    rtf.WriteString(.Item(j - 1).schem.ToString)
                    rtf.EndCell()

                    Select Case (.Item(j - 1).suspendue)
                        Case 1
                            El = "Supérieure"
                        Case 2
                            El = "Inférieure"
                    End Select

                    rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                    rtf.BeginCell(True)
                    rtf.WriteString(El)
                    rtf.EndCell()


                    rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                    rtf.BeginCell(True)
                    ' Loads are held so that ×100 000 gives daN/m²: 0.0025 prints as 250.0.
                    rtf.WriteString((.Item(j - 1).P1 * 1000 * 100).ToString("#,##0.0"))
                    rtf.EndCell()

                    ' schem 1 is a uniform load. Its five P2/a/b/c/d cells get a dash so that
                    ' every row keeps ten cells.
                    Select Case (.Item(j - 1).schem)
                        Case 1      ' Application pléne
                            rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                            rtf.BeginCell(True)
                            rtf.WriteString(" - ")
                            rtf.EndCell()

                            rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                            rtf.BeginCell(True)
                            rtf.WriteString(" - ")
                            rtf.EndCell()

                            rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                            rtf.BeginCell(True)
                            rtf.WriteString(" - ")
                            rtf.EndCell()

                            rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                            rtf.BeginCell(True)
                            rtf.WriteString(" - ")
                            rtf.EndCell()

                            rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                            rtf.BeginCell(True)
                            rtf.WriteString(" - ")
                            rtf.EndCell()

                            rtf.EndRow()
                        Case Else

                            rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                            rtf.BeginCell(True)
                            rtf.WriteString((.Item(j - 1).P2 * 1000 * 100).ToString("#,##0.0"))         ' Charge en daN/m²
                            rtf.EndCell()

                            rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                            rtf.BeginCell(True)
                            rtf.WriteString(.Item(j - 1).a.ToString("#0.000"))                            ' Longueur en m
                            rtf.EndCell()

                            rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                            rtf.BeginCell(True)
                            rtf.WriteString(.Item(j - 1).b.ToString("#0.000"))                            ' Longueur en m
                            rtf.EndCell()

                            rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                            rtf.BeginCell(True)
                            rtf.WriteString(.Item(j - 1).c.ToString("#0.000"))                            ' Longueur en m
                            rtf.EndCell()

                            rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                            rtf.BeginCell(True)
                            rtf.WriteString(.Item(j - 1).d.ToString("#0.000"))                            ' Longueur en m
                            rtf.EndCell()

                            rtf.EndRow()

                    End Select

                End With
            Next
        Next

        rtf.WriteEndGroup()         ' Fin du sauvetage de la TOC

        ' ----------------------------------------------------------------------------
        '  Création du chapitre 9 Les combinaisons
        ' ----------------------------------------------------------------------------
        '
        '   Pas d'appel par abaque
        '
        Chap_Combinaisons(rtf)         ' Ecriture du chapitre 9   9
        ' *******************************************************************************

    End Sub

    ''' <summary>
    ''' Writes the title block and section 1-1. It reads Aff.Redacteur, Aff.Chantier, Aff.Reco_Fr
    ''' and the first span's plank height, so PlanCont must not be empty.
    ''' </summary>
    Private Sub Titre_Chap1(ByRef rtf As RtfAnsiTextWriter)

        ' --------------------------------------------------------
        '
        ' BUT:   Création du chapitre 1 de la note de calcul
        '
        ' IN  :   rtf
        '
        ' OUT :   
        '
        ' Calculs faits:
        ' --------------
        ' Néant
        ' -----------------------------------------------------
        rtf.WriteStartGroup()
        rtf.NewParagraph(RtfAnsiTextWriter.Align.Center)
        rtf.Bold = True
        rtf.FontSize = 18
        rtf.Underline = True
        rtf.WriteString("Dimensionnement d'un plancher en béton armé suivant l'Eurocode 2")
        rtf.NewLine()
        rtf.Bold = False
        rtf.FontSize = 10
        rtf.Underline = False
        rtf.NewParagraph(RtfAnsiTextWriter.Align.Left)
        Dim maDate As Date = Nothing
        maDate = Date.Now
        rtf.WriteString("Note de calcul du ")
        ' Day and month names follow the current culture.
        rtf.WriteString(maDate.ToString("dddd d MMMM yyyy à HH:mm:ss"))
        rtf.NewLine()
        rtf.WriteString("Rédacteur : " & Aff.Redacteur)
        rtf.NewLine()
        rtf.WriteString("Chantier : " & Aff.Chantier)
        rtf.NewLine()
        rtf.WriteString("Logiciel : Plancher BA  -  version " & My.Application.Info.Version.ToString & "   2016 - " & Date.Now.Year.ToString)
        rtf.NewLine()
        rtf.NewLine()
        rtf.FontSize = 12
        rtf.Bold = True
        rtf.Underline = True
        rtf.WriteString("1 - Rappel des hypothèses")
        rtf.Bold = False
        rtf.FontSize = 10
        rtf.Underline = False
        rtf.NewLine()
        rtf.NewLine()
        rtf.Underline = True        ' Passe en italique
        rtf.WriteString("1 - 1 Codes de calcul")
        rtf.Underline = False       ' Sort de l'italique
        rtf.FontSize = 9
        rtf.NewLine()
        rtf.WriteString("-  EN 1992-1-1 d'octobre 2005 et annexe nationale ")
        If Aff.Reco_Fr Then
            rtf.NewLine()
            rtf.WriteString("-  Recommandations professionnelles françaises")
        Else
            rtf.NewLine()
            rtf.WriteString("-  Pas de prise en compte des Recommandations professionnelles françaises - mars 2007.")
        End If

        ' The plank reference is listed only when the first span has a plank height of 1 cm or
        ' more.
        If PlanCont.Item(0).Prefa_h < 0.01 Then
        Else
            rtf.NewLine()
            rtf.WriteString("-  Cahier des Prescriptions Techniques Prédalles - Cahier du CSTB Avril 2016.")
        End If


        rtf.NewLine()

        rtf.WriteEndGroup()

    End Sub
    ''' <summary>
    ''' Section 1-3. The steel line follows Type_Acier_Travée of the first span only: 1 is welded
    ''' mesh, 2 is bars, any other value writes no steel line. Ductility 1/2/3 prints A/B/C.
    ''' </summary>
    Private Sub Chap_Materiaux(ByRef rtf As RtfAnsiTextWriter)

        ' -----------------------------------------------------
        '
        ' BUT:   Création du chapitre 2 de la note de calcul
        '         5 programme général
        ' IN  :   ndc
        '
        ' OUT :   rtf
        '         sus
        '
        ' Calculs faits:
        ' --------------
        ' Néant
        ' -----------------------------------------------------


        Dim El As String = String.Empty     ' Cette variable sert au curseur de la note de calcul

        rtf.WriteStartGroup()         ' Début du sauvetage de la TOC

        ' *******************************************
        ' Ecriture du chapitre 2.3
        ' *******************************************

        rtf.FontSize = 12
        rtf.FontSize = 10
        rtf.Underline = True        ' Passe en italique
        rtf.WriteString("1 - 3 Données sur les matériaux")
        rtf.Underline = False       ' Sort de l'italique
        rtf.FontSize = 9
        rtf.NewLine()

        ' Ecriture du béton
        Select Case bet.Classe
            Case 0
                El = "S"
            Case 1
                El = "N"
            Case 2
                El = "R"
        End Select
        ' dg is held in metres: 0.02 prints as 20 mm. bet.Classe 0/1/2 prints S/N/R; any other
        ' value leaves El empty.
        rtf.WriteString("-  béton - fck = " & bet.fck.ToString & " MPa - diamètre granulat: " & (bet.dg * 1000).ToString & " mm - Classe ciment: " & El)
        rtf.NewLine()

        ' Ecriture de l'acier
        Select Case PlanCont.Item(0).Type_Acier_Travée
            Case 1  ' Ecriture de la maille
                rtf.WriteString("-  armatures treillis soudé haute adhérence conforme EN 10080 - fyk = " & aci.fyk.ToString & " MPa - classe ductilité ")
                Select Case aci.classe
                    Case 1
                        El = "A"
                    Case 2
                        El = "B"
                    Case 3
                        El = "C"
                End Select

                rtf.WriteString(El)
                rtf.NewLine()

            Case 2  ' Ecriture des barres

                rtf.WriteString("-  armatures barres haute adhérence conforme EN 10080 - fyk = " & aci.fyk.ToString & " MPa - classe ductilité ")

                Select Case aci.classe
                    Case 1
                        El = "A"
                    Case 2
                        El = "B"
                    Case 3
                        El = "C"
                End Select

                rtf.WriteString(El)
                rtf.NewLine()

        End Select

        rtf.WriteEndGroup()      ' Fin du sauvetage de la TOC

    End Sub

    ''' <summary>
    ''' Section 1-4 of the report. Besides writing, it computes each span's nominal cover and may
    ''' align covers across spans. It also appends warnings to Aff.msg_Avertiss, so running it twice
    ''' adds the warnings twice.
    ''' </summary>
    Private Sub Chap_Environnement(ByRef rtf As RtfAnsiTextWriter)

        ' -----------------------------------------------------
        '
        ' BUT:   Création du chapitre 4 de la note de calcul
        '         5 programme général
        ' IN  :   rtf
        '
        ' OUT :   ndc
        '         sus
        '
        ' Calculs faits:
        ' --------------
        ' Néant
        ' -----------------------------------------------------

        Dim El As String = String.Empty     ' Cette variable sert au curseur de la note de calcul

        rtf.WriteStartGroup()         ' Début du sauvetage de la TOC

        ' *******************************************
        ' Ecriture du chapitre 1.4
        ' *******************************************
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 10
        rtf.Underline = True        ' Passe en italique
        rtf.WriteString("1 - 4 Autres données")
        rtf.Underline = False       ' Sort de l'italique
        rtf.FontSize = 9
        rtf.NewLine()


        rtf.WriteString("-  Environnement : ")
        rtf.NewLine()

        ' *****************************************************************************
        ' Ecriture des durées de vie et enrobage de la travée
        ' *****************************************************************************

        If PlanCont.Item(0).Enrobage = False Then
            ' The service life line is printed only when the first span has exposure classes.
            rtf.WriteString(" ■ Durée d'utilisation: ")
            Select Case Aff.Duree
                Case 0
                    rtf.WriteString("10 ans")
                    rtf.NewLine()
                Case 1
                    rtf.WriteString("25 ans")
                    rtf.NewLine()
                Case 2
                    rtf.WriteString("50 ans")
                    rtf.NewLine()
                Case 3
                    rtf.WriteString("100 ans")
                    rtf.NewLine()
            End Select
        End If

        For i As Integer = 1 To PlanCont.Count
            ' Enrobage = False means exposure classes were entered for the span. True means none
            ' were; the cover is then not computed here, and the span keeps the covers it already
            ' holds.
            If PlanCont.Item(i - 1).Enrobage = False Then
                El = ""
                rtf.WriteString(" ■ Travée n°" & i.ToString & ": ")
                With PlanCont.Item(i - 1)
                    If .XD1 Then El = " XD1"
                    If .XD2 Then El &= " XD2"
                    If .XD3 Then El &= " XD3"
                    If .XS1 Then El &= " XS1"
                    If .XS2 Then El &= " XS2"
                    If .XS3 Then El &= " XS3"
                    If .XC2 Then El &= " XC2"
                    If .XC3 Then El &= " XC3"
                    If .XC4 Then El &= " XC4"
                    If .X0 Then El &= " X0"
                    If .XC1 Then El &= " XC1"

                    ' Only the X0, XC, XD and XS flags are listed here. A span with only XF or XA
                    ' classes prints "Sans Objet", yet Determination_Enrobage still uses those
                    ' classes for its cover.
                    If El = "" Then El = "Sans Objet"

                End With

                rtf.WriteString(El)
                rtf.NewLine()

                Determination_Enrobage(i)

            Else
                ' On écrit un avertissement pour dire qu'il n'y a pas de caractéristique d'enrobage entrée par l'utilisateur et donc les vérifications ELS n'ont pas été faites
                El = " ■ Travée n°" & i.ToString & ": aucune classe d'exposition n'a été renseignée. La vérification aux Etats Limites de Service et la limitation des ouvertures des fissures ne pourront être évaluées."
                Aff.msg_Avertiss.Add(El)
            End If
        Next

        ' *****************************************************************************
        ' Ecriture des enrobages nominaux du plancher
        ' *****************************************************************************


        If Aff.Harmonisation_Enrobage Then
            ' This must follow the loop above, which computes each span's covers. Taken earlier,
            ' the maximum would come from stored values rather than the ones just computed.
            Harmonisation_Enrobage()
        Else
            ' With a single span there is nothing to align, so no warning is added.
            If PlanCont.Count > 1 Then
                El = "Enrobage: aucune mesure d'harmonisation d'enrobage entre les différentes travées n'a été prise."
                Aff.msg_Avertiss.Add(El)
            End If
        End If

        ' ---------------
        ' On écrit les enrobages nominaux
        rtf.WriteString("-  Enrobage nominal: ")
        rtf.NewLine()
        For i As Integer = 1 To PlanCont.Count
            rtf.WriteString(" ■ Travée n°" & i.ToString & ": inférieur = ")
            With PlanCont.Item(i - 1)
                ' Covers are held in metres: 0.025 prints as 2.5 cm.
                rtf.WriteString((.enrInf * 100).ToString("#0.0") & " cm; latéral = " & (.enrLat * 100).ToString("0.0") & " cm; supérieur = " & (.enrSup * 100).ToString("0.0") & " cm.")
                rtf.NewLine()
            End With
        Next

        ' *****************************************************************************
        ' Recherche de l'ouverture des fissures 
        ' *****************************************************************************
        rtf.WriteString("-  Largeur de fissure admissible : ")

        ' Ouverture retenue

        ' Vérif si Wmax existe
        Dim Vrai As Boolean = False
        ' First pass: does any span carry a class that has a crack-width limit? If none does, one
        ' "Sans objet" is written instead of a line per span.
        For i As Integer = 1 To PlanCont.Count

            With PlanCont.Item(i - 1)

                If .XD1 Or .XD2 Or .XD3 Or .XS1 Or .XS2 Or .XS3 Or .XC2 Or .XC3 Or .XC4 Or .X0 Or .XC1 Then
                    Vrai = True
                    Exit For
                End If

            End With

        Next
        ' ---------------
        ' Ecriture des Wmax
        If Vrai Then
            rtf.NewLine()
            For i As Integer = 1 To PlanCont.Count

                With PlanCont.Item(i - 1)
                    rtf.WriteString(" ■ Travée n°" & i.ToString & ": ")
                    ' The ElseIf order picks the strictest limit when a span has several classes.
                    ' XD/XS (0.20 mm) comes before XC2–XC4 (0.30 mm), which comes before X0/XC1
                    ' (0.40 mm).
                    If .XD1 Or .XD2 Or .XS1 Or .XS2 Or .XS3 Or .XD3 Then
                        rtf.WriteString("Wmax = 0,20 mm")
                        rtf.NewLine()
                    ElseIf .XC2 Or .XC3 Or .XC4 Then
                        rtf.WriteString("Wmax = 0,30 mm")
                        rtf.NewLine()
                    ElseIf .X0 Or .XC1 Then
                        rtf.WriteString("Wmax = 0,40 mm")
                        rtf.NewLine()
                    Else
                        rtf.WriteString("Sans objet")
                        rtf.NewLine()
                    End If

                End With

            Next
        Else
            ' Pas d'ouverture limite donc pas de fissuration connue
            rtf.WriteString("Sans objet")
            rtf.NewLine()
        End If


        ' *****************************************************************************
        ' Tenue au feu
        ' *****************************************************************************

        ' ---------------
        ' Ecriture de la tenue au feu
        rtf.WriteString("-  Classe de la tenue au feu : ")
        ' All spans are written on one line, each label followed by its rating.
        El = String.Empty
        For i As Integer = 1 To PlanCont.Count

            El = El & " travée n°" & i.ToString
            With PlanCont.Item(i - 1)

                Select Case .Feu_REI
                    ' -1 and 0 both mean no fire requirement. A value outside -1..6 adds the span
                    ' label with no rating.
                    Case -1, 0
                        El = El & "= Sans conditions -"
                    Case 1
                        El = El & "= REI30 -"
                    Case 2
                        El = El & "= REI60 -"
                    Case 3
                        El = El & "= REI90 -"
                    Case 4
                        El = El & "= REI120 -"
                    Case 5
                        El = El & "= REI180 -"
                    Case 6
                        El = El & "= REI240 -"
                End Select
            End With

        Next

        rtf.WriteString(El)
        rtf.NewLine()

        rtf.WriteEndGroup()         ' Fin du sauvetage de la TOC

    End Sub
    ''' <summary>
    ''' Combination numbers form consecutive ranges: 1..ELU ULS STR, then up to ELU_EQ ULS EQU, up
    ''' to ELScar SLS characteristic, up to ELSQP SLS quasi-permanent. The Aff fields are cumulative
    ''' upper bounds, not counts. Example: 4, 6, 8, 10 gives 1–4, 5–6, 7–8 and 9–10.
    ''' </summary>
    Private Sub Chap_Combinaisons(ByRef rtf As RtfAnsiTextWriter)

        ' -----------------------------------------------------
        '
        ' BUT:   Création du chapitre 5 de la note de calcul
        '
        ' IN  :   ndc
        '         rtf
        '
        ' OUT :   sus
        '
        ' Calculs faits:
        ' --------------
        ' Néant
        ' -----------------------------------------------------
        ' *******************************************
        Dim i As Integer
        Dim ii As Integer

        rtf.WriteStartGroup()         ' Début du sauvetage de la TOC
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 10
        rtf.WriteString("-  Combinaisons")
        rtf.NewLine()
        rtf.WriteEndGroup()        ' Fin du sauvetage de la TOC

        For i = 1 To Aff.ELU
            rtf.WriteStartGroup()         ' Début du sauvetage de la TOC
            rtf.NewParagraph()
            rtf.FontSize = 12
            rtf.FontSize = 8
            rtf.WriteString("* " & i.ToString & "  -  ELU STR")
            rtf.NewLine()
            rtf.WriteEndGroup()      ' Fin du sauvetage de la TOC
            Affichage_Comb(i, rtf)
            ' ii keeps the last number written so that the next range starts after it. An empty
            ' range leaves ii unchanged; with ELU = 0 the EQU range starts at 1.
            ii = i
        Next

        For i = ii + 1 To (Aff.ELU_EQ)
            rtf.WriteStartGroup()         ' Début du sauvetage de la TOC
            rtf.NewParagraph()
            rtf.FontSize = 12
            rtf.FontSize = 8
            rtf.WriteString("* " & i.ToString & "  -  ELU EQU")
            rtf.NewLine()
            rtf.WriteEndGroup()        ' Fin du sauvetage de la TOC
            Affichage_Comb(i, rtf)
            ii = i
        Next

        For i = ii + 1 To (Aff.ELScar)
            rtf.WriteStartGroup()         ' Début du sauvetage de la TOC
            rtf.NewParagraph()
            rtf.FontSize = 12
            rtf.FontSize = 8
            rtf.WriteString("* " & i.ToString & "  -  ELS caractéristique")
            rtf.NewLine()
            rtf.WriteEndGroup()        ' Fin du sauvetage de la TOC
            Affichage_Comb(i, rtf)
            ii = i
        Next

        For i = ii + 1 To (Aff.ELSQP)
            rtf.WriteStartGroup()         ' Début du sauvetage de la TOC
            rtf.NewParagraph()
            rtf.FontSize = 12
            rtf.FontSize = 8
            rtf.WriteString("* " & i.ToString & "  -  ELS  quasi-permanent")
            rtf.NewLine()
            rtf.WriteEndGroup()        ' Fin du sauvetage de la TOC
            Affichage_Comb(i, rtf)
        Next

    End Sub


    ''' <summary>
    ''' Same report as Ecriture_Hypothese_Note_de_calcul, for two-way isolated slabs. Geometry is
    ''' always listed per span as cast in place. Load rows carry P, Ox, Oy, lx and ly instead of
    ''' P1/P2 and a to d.
    ''' </summary>
    Public Sub Plaque_Ecriture_Entree_Donnees(ByRef rtf As RtfAnsiTextWriter)


        ' -----------------------------------------------------
        '
        ' BUT:   Enregistre la note de calcul relative aux slabs
        '
        ' IN  :   Néant
        '
        ' OUT :   NDC(Affaire).Rtf
        '                     .sus
        '
        ' Calculs faits:
        ' --------------
        ' Necessite que rtf et hypothese en cours
        ' -----------------------------------------------------


        Dim El As String = String.Empty    ' Cette variable sert au curseur de la note de calcul
        Dim Tableau(10) As String   ' Variable contenant les données lues
        Dim i As Integer
        Dim numen(10) As Integer    ' Variable contenant le numéro des colonnes des chaines lues
        Dim j As Integer

        '*************************************************************************************
        '  CHAPITRE 1
        ' ******************************************************************************
        Titre_Chap1(rtf)         ' Ecriture du chapitre 1
        ' ****************************************************************************** 

        ' ---------------------------------------------
        ' CHAPITRE 14.1 GEOMETRIE EN ELEVATION DU TOITURE
        ' ---------------------------------------------
        rtf.WriteStartGroup()
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 10
        rtf.Underline = True        ' Passe en italique
        rtf.WriteString("1 - 2  Caractéristiques géométriques du plancher")
        rtf.Underline = False       ' Sort de l'italique
        rtf.FontSize = 9
        rtf.NewLine()

        ' ---------------------------------------------
        ' Ecriture de l'hypothèse dans le texte
        ' ---------------------------------------------

        rtf.WriteString("Plancher bidirectionnel composé de dalle(s) isostatique(s) ")
        rtf.NewLine()

        ' ---------------------------------------------
        ' Ecriture de la Géométrie du plancher par travée
        ' ---------------------------------------------
        With PlanCont
            For i = 0 To (.Count - 1)
                With .Item(i)

                    ' ---------------
                    ' Ecriture de la géométrie de la travée
                    rtf.WriteString(" - Travée n°" & (i + 1).ToString & ": " & (.Lx).ToString("#0.00") & " m suivant X et " & (.Ly).ToString("#0.00") & " m suivant Y.")
                    rtf.NewLine()

                    rtf.WriteString("          Dalle pleine coulée en place - hauteur: " & (.H * 100).ToString & "cm.")
                    rtf.NewLine()

                    ' ---------------
                    ' Ecriture la largeur d'appui à gauche et à droite de la travée
                    rtf.WriteString("          Appui gauche: " & (.LappG * 100).ToString & " cm - Appui droit: " & (.LappD * 100).ToString & "cm - Appui haut: " & (.LappH * 100).ToString & "cm - Appui bas: " & (.LappB * 100).ToString & "cm.")
                    rtf.NewLine()
                End With
            Next
        End With


        rtf.NewLine()

        rtf.WriteEndGroup()         ' Fin du sauvetage de la TOC


        ' ----------------------------------------------------------------------------
        '  Création du chapitre 2: Les matériaux
        ' ----------------------------------------------------------------------------
        Chap_Materiaux(rtf)     ' Ecriture du chapitre 2

        ' ----------------------------------------------------------------------------
        '  CHAPITRE 4: Les autres informations
        ' ----------------------------------------------------------------------------
        Chap_Environnement(rtf)     ' Ecriture du chapitre 4

        ' ---------------------------------------------
        ' CHAPITRE 5 : Chargement 
        ' ---------------------------------------------
        rtf.WriteStartGroup()         ' Début du sauvetage de la TOC
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 10
        rtf.Underline = True        ' Passe en italique
        rtf.WriteString("1 - 5  Chargement")
        rtf.Underline = False       ' Sort de l'italique
        rtf.NewLine()
        rtf.NewLine()
        rtf.WriteString("-  Cas de charge par travée   -   Unités: daN/m² pour les charges et m pour les longueurs.")
        rtf.NewLine()
        rtf.NewParagraph()
        rtf.FontSize = 9

        rtf.BeginRow(70, 70, 70, 70, 70)        ' Lignes de 5 colonnes
        rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("Cas")
        rtf.EndCell()
        rtf.DeclareCell(1600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("Nature")
        rtf.EndCell()
        rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("Application")
        rtf.EndCell()
        rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("P")
        rtf.EndCell()
        rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("Ox")
        rtf.EndCell()
        rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("Oy")
        rtf.EndCell()
        rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("lx")
        rtf.EndCell()
        rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
        rtf.BeginCell(True)
        rtf.WriteString("ly")
        rtf.EndCell()
        rtf.EndRow()

        For i = 1 To PlanCont.Count
            rtf.BeginRow(70, 70, 70, 70, 70)        ' Lignes de 5 colonnes
            rtf.DeclareCell(8800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
            rtf.BeginCell(True)
            rtf.WriteString("Travée n°" & i.ToString)
            rtf.EndCell()
            rtf.EndRow()
            For j = 1 To PlanCont(i - 1).Chge.Count
                With PlanCont(i - 1).Chge

                    rtf.BeginRow(70, 70, 70, 70, 70)    ' Lignes de 5 colonnes
                    rtf.DeclareCell(600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                    rtf.BeginCell(True)
                    rtf.WriteString(.Item(j - 1).Num.ToString)
                    rtf.EndCell()


                    Select Case (.Item(j - 1).Nature)
                        Case 1
                            El = "Permanente"
                        Case 2
                            El = "Exploit. Cat. A/B"
                        Case 3
                            El = "Exploit. Cat. C/D"
                        Case 4
                            El = "Exploit. Cat. E"
                        Case 5
                            El = "Exploit. Cat. F"
                        Case 6
                            El = "Exploit. Cat. G"
                        Case 7
                            El = "Exploit. Cat. H"
                        Case 8
                            El = "Neige"
                        Case 9
                            El = "Vent"
                    End Select
                    rtf.DeclareCell(1600, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                    rtf.BeginCell(True)
                    rtf.WriteString(El)
                    rtf.EndCell()

                    Select Case (.Item(j - 1).suspendue)
                        Case 1
                            El = "Supérieure"
                        Case 2
                            El = "Inférieure"
                    End Select

                    rtf.DeclareCell(1000, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                    rtf.BeginCell(True)
                    rtf.WriteString(El)
                    rtf.EndCell()


                    rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                    rtf.BeginCell(True)
                    ' Same unit rule as in the other report: 0.0025 prints as 250.0 daN/m².
                    rtf.WriteString((.Item(j - 1).P1 * 1000 * 100).ToString("#,##0.0"))         ' Charge en daN/m²
                    rtf.EndCell()

                    rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                    rtf.BeginCell(True)
                    rtf.WriteString(.Item(j - 1).Ox.ToString("#0.000"))                            ' Longueur en m
                    rtf.EndCell()

                    rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                    rtf.BeginCell(True)
                    rtf.WriteString(.Item(j - 1).Oy.ToString("#0.000"))                            ' Longueur en m
                    rtf.EndCell()

                    rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                    rtf.BeginCell(True)
                    rtf.WriteString(.Item(j - 1).Lx.ToString("#0.000"))                            ' Longueur en m
                    rtf.EndCell()

                    rtf.DeclareCell(800, &HFF000000, RtfAnsiTextWriter.VerticalAlign.Center, 10, 10, 10, 10) ' Déclaration 1ere 
                    rtf.BeginCell(True)
                    rtf.WriteString(.Item(j - 1).Ly.ToString("#0.000"))                            ' Longueur en m
                    rtf.EndCell()

                    rtf.EndRow()

                End With
            Next
        Next

        rtf.WriteEndGroup()         ' Fin du sauvetage de la TOC

        ' ----------------------------------------------------------------------------
        '  Création du chapitre 9 Les combinaisons
        ' ----------------------------------------------------------------------------
        '
        '   Pas d'appel par abaque
        '
        Chap_Combinaisons(rtf)         ' Ecriture du chapitre 9   9
        ' *******************************************************************************

    End Sub

    ' ----------------------------------------------------------------------------
    ' 5 -    Ecriture des hypoyhèses de calcul dans la note de calcul
    '         Routine supplémentaire de calcul
    ' ----------------------------------------------------------------------------

    Private Sub Determination_Enrobage(ByVal Ntrav As Integer)

        ' -------------------------------------------------------
        '
        ' BUT:    Détermination de l'enrobage nominal de la travée en fonction de sa classe structurale 
        '         et des classes d'exposition
        '
        ' IN  :   Ntrav
        '
        ' OUT :   NDC(Affaire).Plancont(Ntrav).enrInf
        '                                     .enrLat
        '                                     .enrSup
        '
        '
        ' Calculs faits:   EN 1992-1-1: Tableau 4.4
        ' -  Enrobage mini des armatures (Clause 4.4.1.2)
        ' -  Classe structurale (Tableau 4.3N)
        ' --------------
        ' Entrées nécessaires : Classe d'exposition
        ' 
        ' -------------------------------------------------------


        Dim Cminb As Double     ' Enrobage minimal lié à la classe d'exposition
        Dim Carmo As Double     ' Enrobage acier arrêt sur cadre
        Dim Cfis As Double      ' Pas d'écart entre travée
        Dim vrai As Boolean     ' Boolean pour avertissement
        Dim Message As String   ' Message écrit éventuel
        ' Cminblim1(1..18) holds one minimum cover per exposure class, in this order: X0, XC1–XC4,
        ' XD1–XD3, XS1–XS3, XF1–XF4, XA1–XA3. Index 0 is unused.
        Dim Cminblim1(18) As Double ' Tableau 4.4 permettant de déterminer l'enrobage lié à la classe d'exposition
        Dim [Structure] As Integer    ' Classe Structurale du plancher (5 valeurs possibles)

        ' Tolérance sur enrobage sauf si prise en compte des enrobages réels 
        Carmo = 0.008
        ' Carmo is the floor of the computed cover: 8 mm, or 13 mm when the aggregate exceeds 32
        ' mm. dg is held in metres.
        If bet.dg > 0.032 Then Carmo += 0.005

        ' Pas d'écart par rapport à la valeur choisie
        Cfis = 0.01             ' Pas d'écart par rapport à la valeur choisie

        ' 2.0 m marks a class that is not present. The scan at the end ignores any value of 0.1 m
        ' or more, so absent classes never raise the result.
        For i As Integer = 1 To 18
            Cminblim1(i) = 2.0
        Next

        ' ---------------------------------------------
        ' Boucle du programme
        ' ---------------------------------------------

        With PlanCont.Item(Ntrav - 1)

            ' vrai is set True here and never cleared in this routine. Every Initialisation_Struct
            ' call below therefore lowers the structural class by 1.
            vrai = True
            ' ******************************************************************************
            ' Classes structurales: Définition de la classe structurale (Tableau 4.3N)
            ' ******************************************************************************
            ' --------------
            ' X0
            ' --------------
            If .X0 Then
                Message = "Travée n°" & Ntrav.ToString & ": l'Annexe Nationale impose, à minima, une classe XC1 pour tout plancher de bâtiment."
                Aff.msg_Avertiss.Add(Message)
                ' Each class starts again from a fresh structural class. Reductions made for one
                ' class therefore do not carry into the next.
                Initialisation_Struct(vrai, [Structure])
                ' Select Case stops at the first match. Below the minimum strength only the
                ' warning is issued, with no reduction. The higher threshold must stay above the
                ' lower one, or the two-step reduction is never reached.
                Select Case bet.fck
                    Case Is >= 50
                        [Structure] -= 2
                    Case Is >= 30
                        [Structure] -= 1
                End Select
                ' classe structurale 4 min mini

                If [Structure] < 1 Then [Structure] = 1
                ' Each class writes only its own slot. Several classes on one span are combined
                ' later by taking the largest cover.
                Tableau_Enrobage44(True, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, [Structure], Cminblim1(1))

            End If

            ' --------------
            ' XC1
            ' --------------
            If .XC1 Then
                If .H <= 0.25 Then vrai = True
                Initialisation_Struct(vrai, [Structure])
                Select Case bet.fck
                    Case Is < 20
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XC1 est C20/25."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 50
                        [Structure] -= 2
                    Case Is >= 30
                        [Structure] -= 1
                End Select
                ' The extra step for Ciment = 1 with fck ≥ 35 applies only to XC1–XC4. The class
                ' can drop below 1 and is then clamped to 1.
                If bet.Ciment = 1 And bet.fck >= 35 Then [Structure] -= 1
                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, True, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, [Structure], Cminblim1(2))

            End If


            ' --------------
            ' XC2
            ' --------------
            If .XC2 Then
                Initialisation_Struct(vrai, [Structure])
                ' Vérifie si le béton est de classe inférieure à la classe d'exposition
                Select Case bet.fck
                    Case Is < 25
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XC2 est C25/30."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 55
                        [Structure] -= 2
                    Case Is >= 30
                        [Structure] -= 1
                End Select

                If bet.Ciment = 1 And bet.fck >= 35 Then [Structure] -= 1
                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, False, True, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, [Structure], Cminblim1(3))

            End If

            ' --------------
            ' XC3
            ' --------------
            If .XC3 Then
                Initialisation_Struct(vrai, [Structure])

                Select Case bet.fck
                    Case Is < 30
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XC3 est C30/37."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 55
                        [Structure] -= 2
                    Case Is >= 30
                        [Structure] -= 1
                End Select
                If bet.Ciment = 1 And bet.fck >= 35 Then [Structure] -= 1
                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, False, False, True, False, False, False, False, False, False, False, False, False, False, False, False, False, False, [Structure], Cminblim1(4))

            End If


            ' --------------
            ' XC4 & XF1
            ' --------------
            If .XC4 Then
                Initialisation_Struct(vrai, [Structure])

                Select Case bet.fck
                    Case Is < 30
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XC4/XF1/XF3 est C30/37."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 60
                        [Structure] -= 2
                    Case Is >= 35
                        [Structure] -= 1
                End Select

                If bet.Ciment = 1 And bet.fck >= 35 Then [Structure] -= 1
                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, False, False, False, True, False, False, False, False, False, False, False, False, False, False, False, False, False, [Structure], Cminblim1(5))

            End If

            ' --------------
            ' XD1
            ' --------------
            If .XD1 Then
                Initialisation_Struct(vrai, [Structure])
                Select Case bet.fck
                    Case Is < 30
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XD1/XD2/XS1/XA1/XA2 est C30/37."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 60
                        [Structure] -= 2
                    Case Is >= 40
                        [Structure] -= 1
                End Select
                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, False, False, False, False, True, False, False, False, False, False, False, False, False, False, False, False, False, [Structure], Cminblim1(6))

            End If

            ' --------------
            ' XD2
            ' --------------
            If .XD2 Then
                Initialisation_Struct(vrai, [Structure])
                Select Case bet.fck
                    Case Is < 30
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XD1/XD2/XS1/XA1/XA2 est C30/37."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 60
                        [Structure] -= 2
                    Case Is >= 40
                        [Structure] -= 1
                End Select
                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, False, False, False, False, False, True, False, False, False, False, False, False, False, False, False, False, False, [Structure], Cminblim1(7))

            End If

            ' --------------
            ' XD3
            ' --------------
            If .XD3 Then
                Initialisation_Struct(vrai, [Structure])
                Select Case bet.fck
                    Case Is < 35
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XD3/XS3/XF2/XF4/XA3 est C35/45."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 70
                        [Structure] -= 2
                    Case Is >= 45
                        [Structure] -= 1
                End Select
                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, False, False, False, False, False, False, True, False, False, False, False, False, False, False, False, False, False, [Structure], Cminblim1(8))

            End If

            ' --------------
            ' XS1
            ' --------------
            If .XS1 Then
                Initialisation_Struct(vrai, [Structure])
                Select Case bet.fck
                    Case Is < 30
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XD1/XD2/XS1/XA1/XA2 est C30/37."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 60
                        [Structure] -= 2
                    Case Is >= 40
                        [Structure] -= 1
                End Select
                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, False, False, False, False, False, False, False, True, False, False, False, False, False, False, False, False, False, [Structure], Cminblim1(9))

            End If

            ' --------------
            ' XS 2
            ' --------------
            If .XS2 Then
                Initialisation_Struct(vrai, [Structure])
                Select Case bet.fck
                    Case Is < 35
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XS2 est C35/45."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 60
                        [Structure] -= 2
                    Case Is >= 40
                        [Structure] -= 1
                End Select

                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, False, False, False, False, False, False, False, False, True, False, False, False, False, False, False, False, False, [Structure], Cminblim1(10))

            End If

            ' --------------
            ' XS 3
            ' --------------
            If .XS3 Then
                Initialisation_Struct(vrai, [Structure])
                Select Case bet.fck
                    Case Is < 35
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XD3/XS3/XF2/XF4/XA3 est C35/45."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 70
                        [Structure] -= 2
                    Case Is >= 45
                        [Structure] -= 1
                End Select
                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, False, False, False, False, False, False, False, False, False, True, False, False, False, False, False, False, False, [Structure], Cminblim1(11))

            End If

            ' --------------
            ' XF1
            ' --------------
            If .XF1 Then
                Initialisation_Struct(vrai, [Structure])
                Select Case bet.fck
                    Case Is < 30
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XC4/XF1/XF3 est C30/37."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 60
                        [Structure] -= 2
                    Case Is >= 35
                        [Structure] -= 1
                End Select
                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, False, False, False, False, False, False, False, False, False, False, True, False, False, False, False, False, False, [Structure], Cminblim1(12))

            End If

            ' --------------
            ' XF2
            ' --------------
            If .XF2 Then
                Initialisation_Struct(vrai, [Structure])
                Select Case bet.fck
                    Case Is < 35
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XD3/XS3/XF2/XF4/XA3 est C35/45."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 70
                        [Structure] -= 2
                    Case Is >= 45
                        [Structure] -= 1
                End Select
                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, False, False, False, False, False, False, False, False, False, False, False, True, False, False, False, False, False, [Structure], Cminblim1(13))

            End If

            ' --------------
            ' XF3
            ' --------------
            If .XF3 Then
                Initialisation_Struct(vrai, [Structure])
                Select Case bet.fck
                    Case Is < 30
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XC4/XF1/XF3 est C30/37."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 60
                        [Structure] -= 2
                    Case Is >= 35
                        [Structure] -= 1
                End Select
                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, False, False, False, False, False, False, False, False, False, False, False, False, True, False, False, False, False, [Structure], Cminblim1(14))

            End If

            ' --------------
            ' XF4
            ' --------------
            If .XF4 Then
                Initialisation_Struct(vrai, [Structure])
                Select Case bet.fck
                    Case Is < 35
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XD3/XS3/XF2/XF4/XA3 est C35/45."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 70
                        [Structure] -= 2
                    Case Is >= 45
                        [Structure] -= 1
                End Select
                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, False, False, False, False, False, False, False, False, False, False, False, False, False, True, False, False, False, [Structure], Cminblim1(15))

            End If

            ' --------------
            ' XA1
            ' --------------
            If .XA1 Then
                Initialisation_Struct(vrai, [Structure])
                Select Case bet.fck
                    Case Is < 30
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XD1/XD2/XS1/XA1/XA2 est C30/37."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 60
                        [Structure] -= 2
                    Case Is >= 40
                        [Structure] -= 1
                End Select
                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, True, False, False, [Structure], Cminblim1(16))

            End If

            ' --------------
            ' XA2
            ' --------------
            If .XA2 Then
                Initialisation_Struct(vrai, [Structure])
                Select Case bet.fck
                    Case Is < 30
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XD1/XD2/XS1/XA1/XA2 est C30/37."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 60
                        [Structure] -= 2
                    Case Is >= 40
                        [Structure] -= 1
                End Select
                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, True, False, [Structure], Cminblim1(17))

            End If


            ' --------------
            ' XA3
            ' --------------
            If .XA3 Then
                Initialisation_Struct(vrai, [Structure])
                Select Case bet.fck
                    Case Is < 35
                        Message = "Travée n°" & Ntrav.ToString & ": La résistance minimale à la compression pour une classe d'exposition XD3/XS3/XF2/XF4/XA3 est C35/45."
                        Aff.msg_Avertiss.Add(Message)
                        ' Plusieurs réductions possibles
                    Case Is >= 70
                        [Structure] -= 2
                    Case Is >= 45
                        [Structure] -= 1
                End Select
                ' classe structurale 4 min mini
                If [Structure] < 1 Then [Structure] = 1
                Tableau_Enrobage44(False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, True, [Structure], Cminblim1(18))

            End If

            ' On vérifie que le tableau ne contient que des Cminb valides
            Cminb = Carmo
            ' Cminb is the largest of Carmo and the covers of the classes present. Example: XC1
            ' only, fck 25, Duree 2, Ciment 2 gives class 4 − 1 = 3 with no strength reduction.
            ' The table gives 0.010, and max(0.008, 0.010) = 0.010.
            For i As Integer = 1 To 18
                If Cminblim1(i) < 0.1 Then       ' Inutile de tester si la valeur de l'acier est mini ou non
                    If Cminb < Cminblim1(i) Then Cminb = Cminblim1(i)
                End If
            Next i


            ' Vérification de l'enrobage minimum
            .enrInf = Cminb + Cfis
            ' Nominal cover = Cminb + Cfis (10 mm), identical at bottom, side and top. The example
            ' above gives 0.010 + 0.010 = 0.020 m. A span with no class flag set gets Carmo + Cfis
            ' = 0.018 m.
            .enrLat = Cminb + Cfis
            .enrSup = Cminb + Cfis

        End With

    End Sub
    ''' <summary>
    ''' Gives every span the largest side cover found over all spans, for bottom, side and top
    ''' alike. Example: side covers of 0.020 and 0.030 m make all six values 0.030. Only enrLat is
    ''' compared, because Determination_Enrobage sets the three covers equal. With an empty PlanCont
    ''' nothing changes.
    ''' </summary>
    Private Sub Harmonisation_Enrobage()

        ' Détermine le niveau d'enrobage latéral le plus grand
        Dim Cminb As Double = 0

        For i As Integer = 1 To PlanCont.Count
            With PlanCont.Item(i - 1)
                If Cminb < .enrLat Then Cminb = .enrLat
            End With
        Next i

        ' En déduit le niveau d'enrobage par travée
        For i As Integer = 1 To PlanCont.Count
            With PlanCont.Item(i - 1)
                .enrInf = Cminb
                .enrLat = Cminb
                .enrSup = Cminb
            End With
        Next i

    End Sub
    ''' <summary>
    ''' Returns the structural class before the strength and cement reductions. It starts at 4,
    ''' drops by 1 for Duree 0 or 1, rises by 2 for Duree 3, then drops by 1 if Compact_Enrobage.
    ''' Example: Duree 3 with Compact_Enrobage gives 4 + 2 − 1 = 5. Any other Duree leaves 4 before
    ''' the compact step.
    ''' </summary>
    Private Sub Initialisation_Struct(ByVal Compact_Enrobage As Boolean, ByRef struct As Integer)

        ' -------------------------------------------------------
        '
        ' BUT:   Initialisation du paramètre struct
        '
        ' IN  :   
        '
        ' OUT :   num
        '         
        '
        ' Calculs faits:   EN 1992-1-1: Tableau 4.4
        ' -  Enrobage mini des armatures (Clause 4.4.1.2)
        ' -  Classe structurale (Tableau 4.3N)
        ' --------------
        ' Entrées nécessaires : Classe d'exposition
        '
        ' -------------------------------------------------------

        ' Cminblim1: EN 1992-1-1: Tableau 4.4

        struct = 4

        ' Duree d'application : Struct =4
        Select Case Aff.Duree
            Case 0      ' 10 ans
                struct -= 1
            Case 1      ' 25 ans
                struct -= 1
            Case 2      ' 50ans
                struct *= 1
            Case 3      ' 100 ans
                struct += 2
        End Select

        ' Modifie la structure en fonction de l'écart de l'enrobage réel pris en compte
        If Compact_Enrobage Then
            struct -= 1
        End If

    End Sub

    ''' <summary>
    ''' Sets Cmindur, in metres, for the one flag passed True at class struct. If several flags were
    ''' True, later lines would override earlier ones. Classes 6 and above share the last row. With
    ''' struct below 1 or no flag True, Cmindur is left untouched, so the caller keeps its 2.0
    ''' sentinel.
    ''' </summary>
    Private Sub Tableau_Enrobage44(ByVal X0 As Boolean, ByVal XC1 As Boolean, ByVal XC2 As Boolean, ByVal XC3 As Boolean, ByVal XC4 As Boolean, ByVal XD1 As Boolean, ByVal XD2 As Boolean, ByVal XD3 As Boolean, ByVal XS1 As Boolean, ByVal XS2 As Boolean, ByVal XS3 As Boolean, ByVal XF1 As Boolean, ByVal XF2 As Boolean, ByVal XF3 As Boolean, ByVal XF4 As Boolean, ByVal XA1 As Boolean, ByVal XA2 As Boolean, ByVal XA3 As Boolean, ByVal struct As Integer, ByRef Cmindur As Double)

        ' -------------------------------------------------------
        '
        ' BUT:   Calcul de l'enrobage minimal lié aux classes d'exposition
        '
        ' IN  :   X0, XC1, XC2, XC3, XC4,
        '         XD1, XD2, XD3, XS1, XS2, XS3,
        '         XF1, XF2, XF3, XF4,
        '         XA1, XA2, XA3,
        '         struct
        '
        ' OUT :   Cmindur
        '         
        '
        ' Calculs faits:   EN 1992-1-1: Tableau 4.4
        ' -  Enrobage mini des armatures (Clause 4.4.1.2)
        ' -  Classe structurale (Tableau 4.3N)
        ' --------------
        ' Entrées nécessaires : Classe d'exposition
        '
        ' -------------------------------------------------------

        Select Case struct

            ' **********************************************
            ' Pour les classes structurales 1-S1
            ' **********************************************

            Case 1
                ' Up to class 3, X0 and XC1 share one value. From class 4 on, XC1 is 5 mm above
                ' X0.
                If X0 Or XC1 Then Cmindur = 0.01
                If XC2 Or XC3 Then Cmindur = 0.01
                If XC4 Or XF1 Or XF3 Then Cmindur = 0.015
                If XD1 Or XS1 Or XA1 Then Cmindur = 0.02
                If XD2 Or XS2 Or XA2 Then Cmindur = 0.025
                If XD3 Or XS3 Or XF2 Or XF4 Or XA3 Then Cmindur = 0.03

                ' **********************************************
                ' Pour les classes structurales 2-S2
                ' **********************************************

            Case 2
                If X0 Or XC1 Then Cmindur = 0.01
                If XC2 Or XC3 Then Cmindur = 0.015
                If XC4 Or XF1 Or XF3 Then Cmindur = 0.02
                If XD1 Or XS1 Or XA1 Then Cmindur = 0.025
                If XD2 Or XS2 Or XA2 Then Cmindur = 0.03
                If XD3 Or XS3 Or XF2 Or XF4 Or XA3 Then Cmindur = 0.035

                ' **********************************************
                ' Pour les classes structurales 3-S3
                ' **********************************************

            Case 3
                If X0 Or XC1 Then Cmindur = 0.01
                If XC2 Or XC3 Then Cmindur = 0.02
                If XC4 Or XF1 Or XF3 Then Cmindur = 0.025
                If XD1 Or XS1 Or XA1 Then Cmindur = 0.03
                If XD2 Or XS2 Or XA2 Then Cmindur = 0.035
                If XD3 Or XS3 Or XF2 Or XF4 Or XA3 Then Cmindur = 0.04

                ' **********************************************
                ' Pour les classes structurales 4-S4
                ' **********************************************

            Case 4
                ' Example: class 4 with XC1 gives 0.015 m, i.e. 15 mm.
                If X0 Then Cmindur = 0.01
                If XC1 Then Cmindur = 0.015
                If XC2 Or XC3 Then Cmindur = 0.025
                If XC4 Or XF1 Or XF3 Then Cmindur = 0.03
                If XD1 Or XS1 Or XA1 Then Cmindur = 0.035
                If XD2 Or XS2 Or XA2 Then Cmindur = 0.04
                If XD3 Or XS3 Or XF2 Or XF4 Or XA3 Then Cmindur = 0.045

                ' **********************************************
                ' Pour les classes structurales 5-S5
                ' **********************************************

            Case 5
                If X0 Then Cmindur = 0.015
                If XC1 Then Cmindur = 0.02
                If XC2 Or XC3 Then Cmindur = 0.03
                If XC4 Or XF1 Or XF3 Then Cmindur = 0.035
                If XD1 Or XS1 Or XA1 Then Cmindur = 0.04
                If XD2 Or XS2 Or XA2 Then Cmindur = 0.045
                If XD3 Or XS3 Or XF2 Or XF4 Or XA3 Then Cmindur = 0.05

                ' **********************************************
                ' Pour les classes structurales 6-S6
                ' **********************************************

            Case Is >= 6
                If X0 Then Cmindur = 0.02
                If XC1 Then Cmindur = 0.025
                If XC2 Or XC3 Then Cmindur = 0.035
                If XC4 Or XF1 Or XF3 Then Cmindur = 0.04
                If XD1 Or XS1 Or XA1 Then Cmindur = 0.045
                If XD2 Or XS2 Or XA2 Then Cmindur = 0.05
                If XD3 Or XS3 Or XF2 Or XF4 Or XA3 Then Cmindur = 0.055
        End Select

    End Sub


    ' ----------------------------------------------------------------------------
    ' 5 -    Ecriture des hypoyhèses de calcul dans la note de calcul
    '         Routine supplémentaire de calcul
    ' ----------------------------------------------------------------------------
    Private Sub Affichage_Comb(ByVal i As Integer, ByRef rtf As RtfAnsiTextWriter)

        ' Writes one line for combination i: for each span, the factored loads that combination
        ' applies, followed by a sketch of the spans and their supports.
        Dim El As String = String.Empty       ' cell temporaire
        ' Tableau and numen are indexed by span number from 1, sized to the number of spans.
        Dim Tableau(PlanCont.Count) As String   ' Variable contenant les données lues
        Dim numen(PlanCont.Count) As Integer    ' Variable contenant le numéro des colonnes des chaines lues

        Dim j As Integer            ' Compteur des colonnes
        ' *******************************************

        ' Initilisation des tableaux
        For j = 1 To PlanCont.Count
            Tableau(j) = String.Empty
            numen(j) = 0
        Next


        ' Recherche des combinaisons par charge
        Dim Comb As Combinaison = New Combinaison
        Dim pp_PlanCont As Plancher = New Plancher
        Dim Charge As Charge = New Charge

        ' Boucle sur chaque combinaison
        For Each Comb In Combinaisons
            ' Boucle sur chaque travée
            For Each pp_PlanCont In PlanCont
                Dim k = PlanCont.IndexOf(pp_PlanCont)
                ' On vérifie que la charge y figure
                For Each Charge In PlanCont.Item(PlanCont.IndexOf(pp_PlanCont)).Chge
                    Dim l = PlanCont.Item(PlanCont.IndexOf(pp_PlanCont)).Chge.IndexOf(Charge)
                    ' Comb.Trav is the 1-based span position. Comb.Charge is the 1-based position
                    ' of the load in that span's Chge list, not its Num.
                    If Comb.Trav = k + 1 And Comb.Charge = l + 1 And Comb.Num = i Then
                        If numen(k + 1) = 0 Then
                            El = String.Empty
                        Else
                            El = "+"
                        End If
                        ' Terms are joined with "+". Factor 1.35 on load 1 and then 1.50 on load 2
                        ' give "1.35.[1]+1.50.[2]".
                        Tableau(k + 1) = Tableau(k + 1) & El & Comb.Pond.ToString("0.00") & ".[" & Comb.Charge.ToString("#") & "]"
                        numen(k + 1) = 1
                    End If
                Next  ' charges

            Next ' TRAVEES

        Next ' Combinaisons

        rtf.WriteStartGroup()         ' Début du sauvetage de la TOC
        rtf.NewParagraph()
        rtf.FontSize = 12
        rtf.FontSize = 8

        For j = 1 To PlanCont.Count
            ' Tabs pad each span's text to a common column: one tab above 18 characters, two for
            ' 10 to 18, three up to 9. The 17-character example above gets two tabs.
            If Tableau(j).Length > 18 Then
                rtf.WriteString(Tableau(j))
                rtf.InsertTab()
            ElseIf Tableau(j).Length > 9 Then
                rtf.WriteString(Tableau(j))
                rtf.InsertTab()
                rtf.InsertTab()
            Else
                rtf.WriteString(Tableau(j))
                rtf.InsertTab()
                rtf.InsertTab()
                rtf.InsertTab()
            End If
        Next

        rtf.NewLine()
        For j = 1 To PlanCont.Count
            rtf.WriteString("__________________________|")
        Next

        rtf.NewLine()
        ' Δ marks a support. The first span draws its left support only when LappG > 5 cm. The
        ' last span draws both its supports when LappD > 5 cm, otherwise nothing. Middle spans
        ' draw their left support. With one span, Case 1 matches first.
        For j = 1 To PlanCont.Count
            Select Case j

                Case 1 ' PREMIERE TRAVEE 
                    If PlanCont.Item(0).LappG > 0.05 Then
                        rtf.WriteString("Δ                               ")
                    Else
                        rtf.WriteString("                                ")
                    End If
                Case PlanCont.Count     ' LA DERNIERE TRAVEE
                    If PlanCont.Item(PlanCont.Count - 1).LappD > 0.05 Then
                        rtf.WriteString("Δ                               Δ")
                    Else
                        rtf.WriteString("                                ")
                    End If
                Case Else
                    rtf.WriteString("Δ                               ")
            End Select
        Next

        rtf.NewLine()
        rtf.WriteEndGroup()        ' Fin du sauvetage de la TOC
    End Sub


    ''' <summary>
    ''' Turns a date-time into one word usable in a file name: "/", ":" and spaces become "_".
    ''' Spaces matter because Lecture_chaine splits index lines on spaces and keeps only the first
    ''' word. Example: "dd/mm/yyyy hh:mm:ss" becomes "dd_mm_yyyy_hh_mm_ss". The input text follows
    ''' the current culture; any other character is kept.
    ''' </summary>
    Public Function Mise_en_Forme_date(ByVal Toto As String) As String

        ' ---------------------------------------------
        '  Remplace les / par des _ et les : par des _ 
        ' ---------------------------------------------
        Dim constr As String

        constr = Replace(Toto, "/", "_")
        Toto = Replace(constr, " ", "_")
        constr = Replace(Toto, ":", "_")

        Mise_en_Forme_date = constr

    End Function
    ' ------------------------------------------------------
    '   Sauvetage des variables sur la configuration du GBK
    '   les données sont sauvegardéees 
    '
    ' Attention: La variable du nom du fichier est rempli lors 
    '            du sauvetage de la config dans le fichier XML
    ' ------------------------------------------------------
    Public Sub SerializeData()

        ' A project is saved as an index text file at Aff.FileName plus five XML files in
        ' the index's folder, where DeSerializeData reads them. The index holds a title line,
        ' then the five base names in the order DeSerializeData reads them back.
        Dim fichier_sauv_Plancont As String = String.Empty
        Dim fichier_sauv_Acier As String = String.Empty
        Dim fichier_sauv_Beton As String = String.Empty
        Dim fichier_sauv_Combinaisons As String = String.Empty
        Dim fichier_sauv_Affaire As String = String.Empty

        Dim fichTexte As System.IO.StreamWriter = Nothing         ' Fichier Affaire

        ' Sérialisation des données dans un fichier texte 
        Try
            ' CreateText overwrites an existing index. Each save creates a new set of XML files
            ' named from the time; earlier sets are not removed.
            fichTexte = System.IO.File.CreateText(Aff.FileName)
            fichTexte.WriteLine("Plancher béton armé - Fichiers de sauvegarde de l'affaire")

            ' Each name calls Date.Now separately. If the second changes between calls, the names
            ' differ in their time part; loading still works because each name is recorded in the
            ' index.
            fichier_sauv_Plancont = "Fichier_Plancont_" & Mise_en_Forme_date(Date.Now)
            fichTexte.WriteLine(fichier_sauv_Plancont)

            fichier_sauv_Acier = "Fichier_Acier_" & Mise_en_Forme_date(Date.Now)
            fichTexte.WriteLine(fichier_sauv_Acier)

            fichier_sauv_Beton = "Fichier_Beton_" & Mise_en_Forme_date(Date.Now)
            fichTexte.WriteLine(fichier_sauv_Beton)

            fichier_sauv_Combinaisons = "Fichier_Combinaisons_" & Mise_en_Forme_date(Date.Now)
            fichTexte.WriteLine(fichier_sauv_Combinaisons)

            fichier_sauv_Affaire = "Fichier_Affaire_" & Mise_en_Forme_date(Date.Now)
            fichTexte.WriteLine(fichier_sauv_Affaire)
            ' Force l'écriture de tous les caractères qui sont toujours dans le
            ' tampon de stockage vers le document de sortie dans de ménager la
            ' fermeture en cas de crash de l'ordinateur
            fichTexte.Flush()
        Catch e As Exception
            MessageBox.Show("Le fichier de sauvegarde ne peut être crée." & Environment.NewLine & "SVP, verifiez que le nom du fichier est correct, et que vouz avez la permission de lire ou d'écrire dans le répertoire indiqué." & Environment.NewLine & Environment.NewLine & "Erreur: " & e.Message, "Sauvegarde des données", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Finally
            If fichTexte IsNot Nothing Then
                fichTexte.Close()
            End If
        End Try


        ' Sérialisation des données dans les fichiers XML
        Dim dossier As String = Strings.Left(Aff.FileName, Math.Max(InStrRev(Aff.FileName, "\"), InStrRev(Aff.FileName, "/")) - 1)
        SerializeSysKeys(dossier & "\" & fichier_sauv_Plancont & ".xml", PlanCont)
        ' Each object is saved separately. A failure is reported by SerializeSysKeys and the
        ' remaining files are still written, so a save can be partial.
        SerializeSysKeys(dossier & "\" & fichier_sauv_Acier & ".xml", aci)
        SerializeSysKeys(dossier & "\" & fichier_sauv_Beton & ".xml", bet)
        SerializeSysKeys(dossier & "\" & fichier_sauv_Combinaisons & ".xml", Combinaisons)
        SerializeSysKeys(dossier & "\" & fichier_sauv_Affaire & ".xml", Aff)


    End Sub

    Private Sub SerializeSysKeys(ByVal Path As String, ByVal Objet As Object)

        ' ------------------------------------------
        '  Global save of the data
        ' ------------------------------------------

        Try
            ' XML serialization
            SaveXmlData(Path, Objet)

        Catch e As Exception
            MessageBox.Show("Problème de sérialisation!" & Environment.NewLine & "Erreur: " & e.Message, "Sauvegarde des données", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub
    ''' <summary>
    ''' The serializer is built from the runtime type of Objet, so Objet must not be Nothing.
    ''' XmlSerializer also needs a public type with a parameterless constructor.
    ''' </summary>
    Private Sub SaveXmlData(ByVal Path As String, ByVal Objet As Object)

        ' ------------------------------------------
        '  Global save of the data
        ' ------------------------------------------

        Dim serialiseur As New Xml.Serialization.XmlSerializer(Objet.GetType)
        Dim finfo As New IO.FileInfo(Path)
        ' Creates the data folder on the first save.
        If Not finfo.Directory.Exists Then
            IO.Directory.CreateDirectory(finfo.DirectoryName)
        End If
        ' FileMode.Create truncates an existing file of the same name.
        Using stream As New IO.FileStream(Path, IO.FileMode.Create, IO.FileAccess.Write)
            serialiseur.Serialize(stream, Objet)
            ' Bien penser à fermer le stream
            stream.Close()
        End Using

    End Sub

    ' ------------------------------------------------------
    '   Chargement des données d'une affaire et des variables
    '   sauvegardéees 
    '
    ' Attention: La variable du nom du fichier est rempli lors 
    '            du sauvetage de la config dans le fichier XML
    ' ------------------------------------------------------
    Public Sub DeSerializeData(ByVal Racine As String, ByRef Verif As Boolean)

        ' Reads the index written by SerializeData and loads the five XML files, replacing the
        ' global objects. Racine is the folder holding the XML files.
        Dim texte As String ' Une ligne du fichier de lecture
        Dim Tableau(20) As String   ' Variable contenant les données lues

        Dim fichier_sauv_Plancont As String = String.Empty
        Dim fichier_sauv_Acier As String = String.Empty
        Dim fichier_sauv_Beton As String = String.Empty
        Dim fichier_sauv_Combinaisons As String = String.Empty
        Dim fichier_sauv_Affaire As String = String.Empty

        Dim fichier As System.IO.StreamReader = Nothing      ' Fichier des points

        ' On détermine quel fichier doit être lu
        ' Si ce n'est pas le cas on sort immédiatement 
        ' de façon à lier ce fichier.
        Try
            ' If the index cannot be read, a message is shown, Verif is set False and nothing is
            ' loaded.
            fichier = System.IO.File.OpenText(Aff.FileName)

            ' Lecture des données. A la sortie de la procèdure, la ligne de lecture est placée sur celle qui suit la dernière ligne de données.
            texte = fichier.ReadLine                                    ' On saute la première ligne
            texte = fichier.ReadLine                                    '  "       "       deuxième

            ' Lecture_chaine lowercases the names. They still find the saved files because Windows
            ' file names are case-insensitive.
            Lecture_chaine(texte, Tableau)
            fichier_sauv_Plancont = Tableau(1)

            texte = fichier.ReadLine                                    '  "       "       deuxième
            Lecture_chaine(texte, Tableau)
            fichier_sauv_Acier = Tableau(1)

            texte = fichier.ReadLine                                    '  "       "       deuxième
            Lecture_chaine(texte, Tableau)
            fichier_sauv_Beton = Tableau(1)

            texte = fichier.ReadLine                                    '  "       "       deuxième
            Lecture_chaine(texte, Tableau)
            fichier_sauv_Combinaisons = Tableau(1)


            texte = fichier.ReadLine                                    '  "       "       deuxième
            Lecture_chaine(texte, Tableau)
            fichier_sauv_Affaire = Tableau(1)

        Catch e As Exception
            MessageBox.Show("Le fichier de sauvegarde ne peut être lu." & Environment.NewLine & "SVP, verifiez que le nom du fichier est correct, et que vouz avez la permission de lire ou d'écrire dans le répertoire indiqué." & Environment.NewLine & Environment.NewLine & "Erreur: " & e.Message, "Lecture des données", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Verif = False
            Exit Sub
        Finally
            If fichier IsNot Nothing Then
                fichier.Close()
            End If
        End Try

        ' Chargement des variables de l'application
        If Racine & "\" <> Aff.msgData Then
            ' Aff is loaded last. The paths in the Else branch are built from Aff.msgData, which
            ' loading Aff replaces.
            DeSerializeSysKeys(Racine & "\" & fichier_sauv_Plancont & ".xml", PlanCont, 1)
            DeSerializeSysKeys(Racine & "\" & fichier_sauv_Acier & ".xml", aci, 2)
            DeSerializeSysKeys(Racine & "\" & fichier_sauv_Beton & ".xml", bet, 3)
            DeSerializeSysKeys(Racine & "\" & fichier_sauv_Combinaisons & ".xml", Combinaisons, 4)
            DeSerializeSysKeys(Racine & "\" & fichier_sauv_Affaire & ".xml", Aff, 5)
        Else
            DeSerializeSysKeys(Aff.msgData & "\" & fichier_sauv_Plancont & ".xml", PlanCont, 1)
            DeSerializeSysKeys(Aff.msgData & "\" & fichier_sauv_Acier & ".xml", aci, 2)
            DeSerializeSysKeys(Aff.msgData & "\" & fichier_sauv_Beton & ".xml", bet, 3)
            DeSerializeSysKeys(Aff.msgData & "\" & fichier_sauv_Combinaisons & ".xml", Combinaisons, 4)
            DeSerializeSysKeys(Aff.msgData & "\" & fichier_sauv_Affaire & ".xml", Aff, 5)
        End If
        Geometrie_Travees()

    End Sub

    ''' <summary>
    ''' Runs each span's Geometrie (a1, a2, Lcx, Lcy, I …, which the project files do not hold), end
    ''' spans numbered as RdM_Poutre numbers them: 1 for the first, 2 for the last.
    ''' </summary>
    Public Sub Geometrie_Travees()
        For Each p As Plancher In PlanCont
            Dim k As Integer = PlanCont.IndexOf(p)
            p.Geometrie(If(k = 0, 1, If(k = PlanCont.Count - 1, 2, 0)))
        Next
    End Sub

    ''' <summary>
    ''' Objet must be the current global of the matching kind, because its runtime type selects the
    ''' serializer. i picks the global that receives the result: 1 PlanCont, 2 aci, 3 bet, 4
    ''' Combinaisons, 5 Aff. Load errors are not caught here and propagate to the caller of
    ''' DeSerializeData.
    ''' </summary>
    Private Sub DeSerializeSysKeys(ByVal Path As String, ByVal Objet As Object, ByVal i As Integer)

        ' ------------------------------------------
        '  Global load of the data
        ' ------------------------------------------

        LoadXmlData(Path, Objet)

        ' The loaded object replaces the global reference. Anything still holding the previous
        ' object keeps the old data.
        Select Case i
            Case 1
                PlanCont = CType(Objet, List(Of Plancher))
            Case 2
                aci = CType(Objet, Acier)
            Case 3
                bet = CType(Objet, Beton)
            Case 4
                Combinaisons = CType(Objet, List(Of Combinaison))
            Case 5
                Aff = CType(Objet, clsAffaire)
        End Select

    End Sub

    ''' <summary>
    ''' Objet is ByRef, so the deserialized instance replaces the caller's variable.
    ''' </summary>
    Private Sub LoadXmlData(ByVal Path As String, ByRef Objet As Object)


        ' ------------------------------------------
        '  Global load of the data
        ' ------------------------------------------

        Dim serialiseur As New Xml.Serialization.XmlSerializer(Objet.GetType)
        Dim finfo As New IO.FileInfo(Path)
        If Not finfo.Directory.Exists Then
            IO.Directory.CreateDirectory(finfo.DirectoryName)
        End If
        ' FileMode.Open throws if the XML file does not exist.
        Using stream As New IO.FileStream(Path, IO.FileMode.Open, IO.FileAccess.Read)
            Objet = serialiseur.Deserialize(stream)
            ' Bien penser à fermer le stream
            stream.Close()
        End Using


    End Sub
    ''' <summary>
    ''' Same word splitting as LectureGen, with comment handling. A line starting with an apostrophe
    ''' returns at once with titi(1) = "'" and the other entries untouched. Elsewhere, text after an
    ''' apostrophe is dropped. nb has 21 slots, so a line may hold at most 20 words.
    ''' </summary>
    Private Sub Lecture_chaine(ByVal toto As String, ByRef titi As String())

        Dim nb() As Integer

        toto = LCase(toto)
        toto = Trim(toto)
        titi(1) = Microsoft.VisualBasic.Left(toto, 1)
        If titi(1) = "'" Then Exit Sub      ' C'est un commentaire


        ReDim nb(20)    ' On dimensionne 
        Dim i As Integer
        Dim k As Integer        ' Variable tampon
        ' Everything from the first apostrophe on is dropped: "fichier_x 'note" yields
        ' "fichier_x".
        k = InStr(1, toto, "'")
        If k Then
            toto = Microsoft.VisualBasic.Left(toto, k - 1)
            toto = Trim(toto)
        End If

        i = Len(toto)
        Dim j As Integer = 0    ' Numéro de colonne
        nb(1) = 1

        titi(1) = toto

        Const Blanc = " "

        Dim varTmp As String

        Do
            j = j + 1
            ' teste s'il existe un blanc dans l'expression
            k = InStr(1, titi(j), Blanc)
            varTmp = titi(j)
            ' S'il y a un blanc dans la chaine
            nb(j) = k
            If k <> 0 Then
                ' Il y a un blanc dans la chaîne
                titi(j) = Microsoft.VisualBasic.Left(varTmp, k - 1)
                titi(j + 1) = Microsoft.VisualBasic.Right(varTmp, i - k)
                titi(j + 1) = Trim(titi(j + 1))
                i = Len(titi(j + 1))
            End If
        Loop Until nb(j) = 0

        ' On change les . en , dans toutes les expressions de tableau
        For i = 0 To j
            k = InStr(1, titi(i), ".")
            If k Then
                ' On vire les .
                Mid(titi(i), k, Integer.MaxValue) = ","
            End If
        Next

        nb = Nothing
    End Sub

    ''' <summary>
    ''' For each span, sets the one-way model (modele_calcul = 1) when one side is more than twice
    ''' the other, or when the span uses planks. For planks it then fills Prefa_Ly, Prefa_Lx,
    ''' Prefa_Num and Prefa_nb. modele_calcul is only ever set to 1 here, never reset.
    ''' </summary>
    Public Sub Decoupage_Predalles()

        ' ----------------------------------------------
        ' But :  Détermination du découpage des prédalles
        ' ----------------------------------------------
        ' 

        Dim pp_Plancont As New Plancher
        Dim nb_Prefa, i, num As Integer
        Dim Largeur_residu, lx_prefa As Double


        For Each pp_Plancont In PlanCont
            With pp_Plancont
                ' Renseigne le type de calcul pour les plancher dalles pleines 
                ' présentées autrement que sous forme de bardage isostatique
                If .Lx > 2 * .Ly Or .Ly > 2 * .Lx Then .modele_calcul = 1

                ' Ensuite, si c'est un plancher constitué de prédalle, on prépare le découpage
                If .Prefa Then
                    ' ---------------------------------------------------------
                    ' On est en présence d'un calcul d'un plancher constitué de dalles préfabriquée
                    ' ---------------------------------------------------------
                    .modele_calcul = 1
                    ' Plank length is the clear span plus the bearing length at each end.
                    lx_prefa = .Lx + .Prefa_ReposG + .Prefa_ReposD
                    ' 
                    nb_Prefa = CInt(Math.Truncate(.Ly / (.Prefa_L + .Prefa_esp)))
                    ' Full planks fit in steps of width plus gap, and the remainder goes to the
                    ' last plank. Example: Ly 5.00, Prefa_L 1.20, Prefa_esp 0.02 gives steps of
                    ' 1.22, 4 planks (4.88) and 0.12 left. Prefa_L + Prefa_esp must be positive:
                    ' with zero the quotient is infinite and CInt throws.
                    Largeur_residu = .Ly - nb_Prefa * (.Prefa_L + .Prefa_esp)
                    num = (PlanCont.IndexOf(pp_Plancont) + 1) * 10

                    ' On prend en compte un découpage régulier
                    ' The plank lists of an earlier calculation are emptied first, or the planks
                    ' would be listed twice.
                    .Prefa_Ly.Clear() : .Prefa_Lx.Clear() : .Prefa_Num.Clear()
                    For i = 0 To nb_Prefa - 1
                        .Prefa_Ly.Add(.Prefa_L)
                        .Prefa_Lx.Add(lx_prefa)
                        ' Plank number = span position × 10 + plank index, so the planks of span 2
                        ' are 21, 22, 23 and so on.
                        num = (PlanCont.IndexOf(pp_Plancont) + 1) * 10 + (i + 1)
                        .Prefa_Num.Add(num)
                    Next

                    ' A last plank of the leftover width is always added, even when that width is
                    ' 0. Prefa_nb is therefore the number of full planks + 1.
                    .Prefa_Ly.Add(Largeur_residu)
                    .Prefa_Lx.Add(lx_prefa)
                    .Prefa_Num.Add(num + 1)
                    .Prefa_nb = nb_Prefa + 1
                End If

            End With
        Next

    End Sub

    ''' <summary>Steel type of a span or support (Type_Acier_*): 1 welded mesh, 2 HA bars.</summary>
    Public Enum TypeAcier
        TS = 1
        HA = 2
    End Enum

    ''' <summary>Slab model (modele_calcul): 1 one-way, 2 two-way.</summary>
    Public Enum typePlancher
        porteur_1sens = 1
        porteur_2sens = 2
    End Enum

End Module
