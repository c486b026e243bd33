' Drives a floor design program from its main MDI window. It creates, opens and saves projects
' held in shared lists and objects such as PlanCont and Aff. It runs the calculation, writes the
' RTF note and opens result plans in one drawing child window. New and open reset those shared
' objects and the configuration, then refresh the data child window. Calcul checks the data,
' branches on the calculation model and enables the results commands. Plan commands set Niveau,
' plus Titre for single panels, before showing or refreshing frmdessin1, and Parcours_Predalle
' moves two position pairs through the panels of each span.
Option Explicit On

Imports System
Imports System.Math
Imports System.IO
Imports To_Rtf
Imports Microsoft.Win32
Imports System.IO.Compression
Imports System.Reflection

Partial Public Class frmPlancher
    ''' <summary>
    ''' Full path of the last RTF note written by the calculation. A new project resets it to empty,
    ''' and the note command opens whatever path it holds at that moment.
    ''' </summary>
    Private Fichier_NotedeCalcul As String = String.Empty
    ''' <summary>
    ''' These result arrays are kept at form level. The beam branch of the calculation passes them
    ''' to Calcul_RdM_Poutre and Calcul_EC2_2_Appuis, the curves command passes them to FrmCourbe,
    ''' and a new project sets every one of them to Nothing.
    ''' </summary>
    Private M(,,), Mmax(,,), Mmin(,,), m1d(,,), m2d(,,), m3d(,,), Mur(,,,) As Double
    Private V(,,), ΔM(,) As Double
    Private x1MAX(,) As Integer
    ''' <summary>
    ''' NumTrav and NumPredal hold the span and panel the next forward browse starts from. Both are
    ''' 1-based, so they index PlanCont and Prefa_modele minus one.
    ''' </summary>
    Private NumTrav As Integer = 0
    Private NumPredal As Integer = 0
    ''' <summary>
    ''' NumTrav1 and NumPredal1 hold the span and panel currently displayed, which the title is
    ''' built from. They are Public, so other classes can read the position being drawn.
    ''' </summary>
    Public NumTrav1 As Integer = 0
    Public NumPredal1 As Integer = 0
    ''' <summary>
    ''' Parcours_Predalle(True) adds this value to NumPredal and then sets it back to 0, while the
    ''' backward branch sets it to 1. A forward step taken right after a backward one therefore
    ''' starts one panel further on.
    ''' </summary>
    Private Parcours As Integer = 0 '0: sens direct 1: retour en arrière avec _1

    ''' <summary>
    ''' The single drawing child window reused by every plan command. A new instance is created only
    ''' when no open form is named "frmDessin".
    ''' </summary>
    Dim frmdessin1 As frmDessin
    ''' <summary>
    ''' Public plan selector, set before the drawing window is shown or refreshed: 0 after a new
    ''' project, 1 bottom bars of a solid floor, 2 top bars, 3 panel layout, 4 a single panel, 5
    ''' bottom bars on panels.
    ''' </summary>
    Public Niveau As Integer = 0
    ''' <summary>
    ''' Caption of the panel being drawn, built by the browse handlers. For example, "Prédalles n°11
    ''' - 12 - 14" means panels 2 and 4 of span 1 share the model of panel 1.
    ''' </summary>
    Public Titre As String = String.Empty
    Private m_ChildFormNumber As Integer  'Variable servant à compter le nombre de fenêtres ouvertes

    ''' <summary>
    ''' Starts a new floor. It clears previous results, replaces the project data when a floor
    ''' exists, resets and reloads the configuration into it (defaults when cfg_PlancherBA_EC2.ini
    ''' is missing or unreadable), then refreshes the data window.
    ''' </summary>
    Private Sub ShowNewForm(ByVal sender As Object, ByVal e As EventArgs) Handles btnNouveauProjet.Click, NewToolStripMenuItem.Click

        '' Création d'un nouveau plancher: on positionne
        '' Les variables dans leur état initial

        Dim Ind_Fichier_ini As Boolean = True 'On suppose que le fichier cfg_PlancherBA_EC2.ini est présent
        Dim Fichier_cfg As String = String.Empty 'Fichier de configuration cfg_PlancherBA_EC2.ini
        Fichier_NotedeCalcul = String.Empty

        '' Initialisation des variables
        Effacement_Résultats()
        ' The browse positions and the plan level go back to zero, and a fresh drawing instance
        ' that is never shown replaces the old reference. No plan command then picks up state from
        ' the previous floor.
        NumTrav = 0
        NumPredal = 0
        frmdessin1 = New frmDessin
        Niveau = 0

        '' effacement des résultats antérieurs s'ils existent pour commencer de neuf
        M = Nothing : Mmax = Nothing : Mmin = Nothing : m1d = Nothing : m2d = Nothing : m3d = Nothing : Mur = Nothing
        ' With the result arrays at Nothing, the curves window can no longer be handed results
        ' that belong to the floor being discarded.
        V = Nothing
        ΔM = Nothing : x1MAX = Nothing

        ' The shared lists and objects are replaced only when a floor already exists. With an
        ' empty PlanCont they stay as they are, so the current Aff keeps its data and results
        ' folder settings.
        If PlanCont.Count >= 1 Then
            PlanCont = New List(Of Plancher)
            Combinaisons = New List(Of Combinaison)
            Aciers = New List(Of Acier)
            bet = New Beton
            aci = New Acier
            Aff = New clsAffaire
            det_Ndc = New Detail_Ndc
        End If
        Try
            '' on réinitialise les variables générales contenues dans le module Principal
            Variables_generales()

            '' Test de l'existence du fichier de configuration
            Fichier_cfg = IO.Directory.GetCurrentDirectory & "\cfg_PlancherBA_EC2.ini"
            ' The configuration file is looked up in the current working directory, the same base
            ' Load uses to create the Data, Note_de_calcul and Aide folders.
            If Not IO.File.Exists(Fichier_cfg) Then
                '' Le fichier de configuration n'a pas été trouvé
                Ind_Fichier_ini = False
            End If
            If Ind_Fichier_ini Then
                Lecture_fichier_Ini(Fichier_cfg, Ind_Fichier_ini)
            End If
            If Ind_Fichier_ini Then
            Else
                Variables_generales()
                MessageBox.Show("Appel à la configuration par défaut", _
                "Module démarrage", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            ' Any exception while resetting or reading also ends in the defaults. The new project
            ' goes on with them instead of stopping.
            MessageBox.Show("Erreur lors du chargement du logiciel:" & Environment.NewLine _
            & "Exception: " & ex.Message, "Module général", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Variables_generales()
            MessageBox.Show("Appel à la configuration par défaut", "Module démarrage", _
             MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Try
        End Try

        ' With no file attached to the new project, the title bar shows that nothing is loaded.
        Text = "Plancher en béton armé : [ aucun fichier chargé ]"

        ' OfType keeps only the data windows among the MDI children. Each one redisplays the data
        ' and loads, then repaints its picture box, so the emptied project shows at once.
        For Each f In Me.MdiChildren.OfType(Of frmDonnees)()
            f.Affichage_Données()
            f.Affichage_Charges()
            f.Pb1.Refresh()
        Next
    End Sub

    Private Sub OpenFile(ByVal sender As Object, ByVal e As EventArgs) Handles OpenToolStripMenuItem.Click, btnProjetExistant.Click
        Dim OpenFileDialog As New OpenFileDialog
        Try
            With OpenFileDialog
                ' The dialog starts in the project's data folder when Aff holds one, otherwise in
                ' the user's Documents folder.
                If Aff.msgData <> String.Empty Then
                    .InitialDirectory = Aff.msgData
                Else
                    .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                End If
                .FileName = ""
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = "txt"
                .DereferenceLinks = True  '' si nom de fic est un raccourci détermine la dest val si true sinon la val du raccourci lui-même
                .Title = "Ouvrir le projet"
                .FilterIndex = 1
                .Filter = "Fichiers textes (*.txt)|*.txt|Tous les fichiers (*.*)|*.*"

                .Multiselect = False
                ' RestoreDirectory puts the process's current directory back after the dialog
                ' closes. Load and ShowNewForm build their folder and configuration paths from
                ' that directory.
                .RestoreDirectory = True
                .ShowHelp = True
                .ShowReadOnly = False
                .ReadOnlyChecked = False

                '' Affichage  et retour si ok
                If .ShowDialog(Me) = DialogResult.OK Then
                    ' Results and their windows are cleared only after a file has been picked, so
                    ' cancelling the dialog leaves the current floor untouched.
                    Effacement_Résultats()

                    ' The shared objects are replaced before the chosen name is stored. A new
                    ' clsAffaire created after the assignment would lose the name.
                    If PlanCont.Count >= 1 Then
                        PlanCont = New List(Of Plancher)
                        Combinaisons = New List(Of Combinaison)
                        Aciers = New List(Of Acier)
                        bet = New Beton
                        aci = New Acier
                        Aff = New clsAffaire
                        det_Ndc = New Detail_Ndc
                    End If

                    Aff.FileName = .FileName
                    ' nomf is passed ByRef to Lecture_chaine and comes back as the bare file name,
                    ' and Racine receives the folder. Aff.FileName keeps the full path.
                    Dim nomf = Aff.FileName
                    Dim Racine As String = String.Empty
                    Dim vrai As Boolean = True
                    Lecture_chaine(nomf, Racine, vrai)
                    If vrai Then
                        ' DeSerializeData works from Racine and reports through vrai. On failure
                        ' the title says no file is loaded, and the data windows are not
                        ' refreshed.
                        DeSerializeData(Racine, vrai)
                        If Not vrai Then Text = "Plancher en béton armé : [aucun fichier chargé ]" : Exit Sub
                        ' The title shows only the bare file name, for example "[Ex1.txt ]",
                        ' because Lecture_chaine has already shortened nomf.
                        Text = "Plancher en béton armé : [" & nomf & " ]"
                        For Each f In Me.MdiChildren.OfType(Of frmDonnees)()
                            f.Affichage_Données()
                            f.Affichage_Charges()
                            f.Pb1.Refresh()
                        Next
                    Else
                        ' When splitting the path failed, the title changes only if no span is
                        ' loaded. Otherwise the previous caption stays.
                        If PlanCont.Count = 0 Then
                            Text = "Plancher en béton armé : [ aucun fichier de données ]"
                        End If
                    End If
                End If
            End With
        Catch ex As Exception
            ' Any exception while choosing or reading the file resets the title. The message then
            ' shows the stack and the name in Aff.FileName.
            Text = "Plancher en béton armé : [aucun fichier chargé ]"
            MessageBox.Show("Erreur lors de la lecture du fichier: " & Environment.NewLine & _
                ex.Message & ex.StackTrace, "Ouverture de fichier data: " & Aff.FileName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Splits a full path at its last backslash (or slash). toto comes back as the file name alone, and Racine
    ''' as the folder with its trailing backslash. Example: "C:\Data\Ex1.txt" is 15 characters with
    ''' its last "\" at position 8, so it gives Racine "C:\Data\" (8 characters) and toto "Ex1.txt"
    ''' (7). With no backslash InStrRev returns 0, leaving Racine empty and toto as the whole
    ''' trimmed string. Verif is only ever set to False here.
    ''' </summary>
    Private Sub Lecture_chaine(ByRef toto As String, ByRef Racine As String, ByRef Verif As Boolean)
        ''Cette procedure decoupe le chemin complet d'un fichier par sa racine.
        Try
            Dim d As String
            Dim l As Integer
            Dim x As Integer
            Dim n As Integer
            d = String.Empty
            x = 0
            toto = Trim(toto)
            l = Len(toto)
            n = l
            ' Math.Max keeps whichever separator comes last. "C:/a\b.txt" has "\" at 5 and "/" at
            ' 3, so the cut falls after position 5 and gives "b.txt".
            x = Math.Max(InStrRev(toto, "\"), InStrRev(toto, "/")) ' recherche caractère "\" (ou "/")
            l = l - x
            d = toto           ' Affectation à d de toute la chaine initiale
            ' n becomes the full length minus the name length, which equals x, the separator
            ' position. Left then keeps the separator at the end of Racine.
            n = n - l          ' Détermination longueur de la chaine contenant la racine
            toto = Strings.Right(toto, l)  ' récupère les l derniers caractères (nom du fichier)
            Racine = Strings.Left(d, n)
        Catch ex As Exception
            MessageBox.Show("Erreur lors de la lecture du la chaine " & toto.ToString & Environment.NewLine _
            & ex.Message & ex.StackTrace, "Module Lecture_Chaine", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            ' Verif is only cleared, and only on an exception. The caller must set it to True
            ' before the call to detect a failure.
            Verif = False
        End Try

    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToolStripMenuItem.Click, btnSaveProjetExistant.Click
        ''procedure d'enregistrement
        Try
            '' Si aucun projet en cours (non nommé) 
            If Aff.FileName = String.Empty Then
                ' A project with no name yet gets one through an InputBox, placed in Aff.msgData
                ' with a .txt extension: "Exemple 1" becomes msgData & "\Exemple 1.txt". An empty
                ' answer, as Cancel returns, still yields msgData & "\.txt".
                Dim msg As String = "Validez le nom de l'affaire" ' Définition du message.
                Dim title As String = "Plancher en béton armé" ' Définition du titre.
                Dim defaut As String = "Exemple 1" ' Définition de la position par défaut.
                '------------------Saisie dans une InputBox et tratiement de la saisie----------------------------
                Aff.FileName = InputBox(msg, title, defaut)
                Aff.FileName = Aff.msgData + "\" + Aff.FileName + ".txt"
            End If
            ' Etant donné que le plancher a un nom, on le sauve dans un fichier 
            SerializeData()
        Catch ex As Exception
            MessageBox.Show("Erreur:" & Environment.NewLine & ex.Message & Environment.NewLine & ex.StackTrace, _
            Text, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        ''procedure d'enregistrement avec choix du nom
        Try
            ' Cancelling leaves Aff.FileName as it was and saves nothing. OK stores the chosen
            ' path before SerializeData runs, so later plain saves go to the same file without
            ' asking.
            Dim SaveFileDialog As New SaveFileDialog
            With SaveFileDialog
                .Title = "Enregistrer le projet sous ..."
                If Aff.msgData <> String.Empty Then
                    .InitialDirectory = Aff.msgData
                Else
                    .InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                End If
                .Filter = "Fichiers texte (*.txt)|*.txt|Tous les fichiers (*.*)|*.*"
                .FilterIndex = 1
                .RestoreDirectory = True

                '------------ Affichage  et retour si ok
                If .ShowDialog(Me) = DialogResult.OK Then
                    '----------------------- tratiement de la saisie du non du plancher---------------------------------
                    Aff.FileName = .FileName
                    SerializeData()
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Erreur:" & Environment.NewLine & ex.Message & Environment.NewLine & ex.StackTrace, _
            Text, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub PrintToolStripButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImprimer.Click
        ''impression de la note de calcul
        Try
            ' The document printed is the Pdoc shared through the frmDessin class, the same one
            ' the preview command uses. PrintDialog1 only lets the user pick and set up the
            ' printer for it.
            PrintDialog1.Document = frmDessin.Pdoc
            ' Cancelling the print dialog prints nothing. On OK the standard controller is wrapped
            ' in PrintControllerWithStatusDialog, which shows a page progress dialog while the job
            ' runs.
            If PrintDialog1.ShowDialog() = DialogResult.OK Then
                ' A preview leaves its own controller on the document, which would print into the
                ' preview again; the page is landscape before the job is opened.
                frmDessin.Pdoc.PrintController = New PrintControllerWithStatusDialog(New Printing.StandardPrintController())
                frmDessin.Pdoc.DefaultPageSettings.Landscape = True
                frmDessin.Pdoc.Print()
            End If
        Catch ex As Exception
            MessageBox.Show("Erreur lors de l'impression:" & Environment.NewLine & ex.Message _
                                & Environment.NewLine & ex.StackTrace, "Impression ...", MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try
    End Sub


    Private Sub PrintPreviewToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnVisualiser.Click
        ''Visualisaiton avant impression
        Try
            ' A new preview dialog is created on each click, bound to the same shared document
            ' that printing uses.
            Dim PrintPreviewDialog As New PrintPreviewDialog
            PrintPreviewDialog.Document = frmDessin.Pdoc
            ' Under Mono the document keeps the controller of the previous preview, which left
            ' every later preview blank: it starts again from the default one.
            frmDessin.Pdoc.PrintController = Nothing
            ' Landscape is set on the shared document itself, so it is still set when that
            ' document is printed later.
            PrintPreviewDialog.Document.DefaultPageSettings.Landscape = True
            PrintPreviewDialog.ShowDialog()
        Catch ex As Exception
            MessageBox.Show("Erreur lors de la visualisation avant impression:" & Environment.NewLine _
            & ex.Message & Environment.NewLine & ex.StackTrace, "Impression ...", MessageBoxButtons.OK, _
            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub PrintSetupToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click, QuitterToolStripMenuItem.Click
        ' Me.Close raises FormClosing, so quitting from either menu item also asks for
        ' confirmation there.
        Me.Close()
    End Sub

    Private Sub GéométrieToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGeometrie.Click
        ' Closing the default instance disposes it, so Show then builds a fresh form that reads
        ' the current data. An already open window with older field values is not brought back.
        frmGeodalle.Close()
        frmGeodalle.Show()
    End Sub

    Private Sub ChargesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCharge.Click
        ' Charges, materials, reinforcement and environment all need at least one span in
        ' PlanCont. Each of these commands stops with the same message until geometry has been
        ' entered.
        If PlanCont.Count = 0 Then
            MessageBox.Show("Vous devez d'abord renseigner la géométrie du plancher pour pouvoir accéder aux autres menus.", _
           "Entrée des données", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            ' As for the geometry window, Close followed by Show yields a fresh instance. Any
            ' exception while building it is reported as missing definitions.
            frmCharge.Close()
            frmCharge.Show()
        Catch ex As Exception
            MessageBox.Show("Affichage formulaire Charge impossible!" & Environment.NewLine & _
                            "Définitions manquantes.", "Affichage formulaire Charges", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Try
        End Try
    End Sub

    Private Sub MatériauxToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMateriaux.Click
        If PlanCont.Count = 0 Then
            MessageBox.Show("Vous devez d'abord renseigner la géométrie du plancher pour pouvoir accéder aux autres menus.", _
           "Entrée des données", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            ' The materials window is rebuilt the same way after the geometry check. A failure
            ' while building it only shows a warning.
            frmMateriaux.Close()
            frmMateriaux.Show()
        Catch ex As Exception
            MessageBox.Show("Affichage formulaire Matériaux impossible!" & Environment.NewLine & _
                            "Définitions manquantes.", "Affichage formulaire Matériaux", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Try
        End Try
    End Sub

    Private Sub FerraillageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFerraillage.Click
        If PlanCont.Count = 0 Then
            MessageBox.Show("Vous devez d'abord renseigner la géométrie du plancher pour pouvoir accéder aux autres menus.", _
           "Entrée des données", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            ' The reinforcement window is rebuilt on each call after the geometry check. A
            ' constructor or load failure becomes a warning about missing definitions.
            frmFerraillage.Close()
            frmFerraillage.Show()
        Catch ex As Exception
            MessageBox.Show("Affichage formulaire Ferraillage impossible!" & Environment.NewLine & _
                            "Définitions manquantes.", "Affichage formulaire Ferraillage", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Try
        End Try
    End Sub

    Private Sub EnvironnementToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuModelisation.Click
        If PlanCont.Count = 0 Then
            MessageBox.Show("Vous devez d'abord renseigner la géométrie du plancher pour pouvoir accéder aux autres menus.", _
           "Entrée des données", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Try
            ' The environment window follows the same close-then-show pattern behind the geometry
            ' check.
            frmEnvironnement.Close()
            frmEnvironnement.Show()
        Catch ex As Exception
            MessageBox.Show("Affichage formulaire Environnement impossible!" & Environment.NewLine & _
                            "Définitions manquantes.", "Affichage formulaire Environnement", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Try
        End Try
    End Sub

    Private Sub CalculToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCalcul.Click

        Dim Verif As Boolean = True
        ' The results menu is disabled first, so a run that stops early leaves it off. With no
        ' span, nothing else happens.
        mnuResultat.Enabled = False
        If PlanCont.Count = 0 Then Exit Sub
        Const Ht_Retombée = 0.3
        Dim Pren As Integer
        Dim PoidsP As Double  'Poids Propres dalles + Revêtement + Poids rdm
        Dim Ec, L2ouL3, D As Double 'Ec=Epaisseur pour Calcul Béton, L2ouL3=Portée courante ; L2=Charge ponct ; L3=Charge Répart.
        Dim Rk(,) As Double  'Rk=Réaction aux appuis 
        Dim Mvar(,,) As Double  'Tableau contenant les moments variables suivant l'espacement demandé
        Dim Md(,) As Integer  'Moments Max de calcul
        Dim moy_Mi(,,) As Double  'moyenne des moments calculés
        Dim vr1, vr2 As Boolean
        Dim NumModele_St_Venant_ = 1


        ' For a prefabricated floor the panels are cut before the data check. When
        ' Aff.Affich_Predal is set, the cut is shown modally, and Annuler ends the run before any
        ' calculation.
        If PlanCont(0).Prefa Then 'Plancher préfabriqué : appel au module de découpage des prédalles
            Decoupage_Predalles()
            If Aff.Affich_Predal Then
                Dim predalDecoup = New frmPredalDecoup
                predalDecoup.ShowDialog()
                If predalDecoup.Annuler Then Exit Sub
            End If
        End If

        ' Vérification_Cohérence_données clears Verif and has already shown its message when data
        ' is missing. Aff.msg_Avertiss is emptied only after the check passes, so the final count
        ' covers this run's warnings alone.
        Vérification_Cohérence_données(Verif)
        If Not Verif Then Exit Sub
        Aff.msg_Avertiss.Clear()

        ' ReDim with (1, 1) gives indices 0 to 1 in each dimension: 2 by 2, or 2 by 2 by 2, as
        ' starting shapes handed to the calculation routines.
        ReDim Rk(1, 1)
        ReDim Mvar(1, 1, 1)
        ReDim Md(1, 1)
        ReDim moy_Mi(1, 1, 1)

        ' The note is built in memory as RTF, with a 12-point serif font, through a StringWriter.
        ' Nothing reaches the disk until the calculation is over and Generate has been called.
        Dim sw = New StringWriter
        Dim writer = New RtfAnsiTextWriter(sw, New Font(FontFamily.GenericSerif, 12, FontStyle.Regular))

        '' hypothèses et formules d'EC2 pour la note du calcul
        Select Case PlanCont(0).modele_calcul
            Case 1
                '' Ecriture des hypothèses préalables de calcul
                Ecriture_Hypothese_Note_de_calcul(writer)
                '' Calcul d'une poutre
                ''-- appel au module du calcul de RdM 
                Try
                    ' When the beam calculation clears Verif, the plan, print and panel buttons
                    ' are hidden. The EC2 step below is still called with the same Verif.
                    Calcul_RdM_Poutre(M, Mmax, Mmin, m1d, m2d, m3d, Mur, x1MAX, V, ΔM, Md, Mvar, moy_Mi, Pren, Rk, Verif)
                    If Verif = False Then
                        btnImprimer.Visible = False
                        btnVisualiser.Visible = False
                        btnFerInf.Visible = False
                        btnFerSup.Visible = False
                        btnCalepinagePredal.Visible = False
                        BtnPredal.Visible = False
                        btnPredalPrecedent.Visible = False
                        btnPredalSuivant.Visible = False
                    End If

                Catch ex As Exception
                    ' An exception in the beam calculation ends the whole run before the note is
                    ' written, so no RTF file is produced.
                    MessageBox.Show("Calcul arrêté." & Environment.NewLine & _
                                    ex.Message & Environment.NewLine & ex.StackTrace, "Module Calcul RdM", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
                '' -- Appel au module du calcul EC2 et mise en page de la note de calcul pour une poutre -- 
                Try
                    ' The EC2 step writes its part of the note into the shared writer and reports
                    ' through Verif. A False result keeps the results menu disabled and the result
                    ' buttons hidden.
                    Calcul_EC2_2_Appuis(Mmax, Mmin, Mvar, Pren, Rk, M, V, Md, moy_Mi, m1d, m2d, m3d, Mur, x1MAX, ΔM, writer, Verif)
                    If Verif = False Then
                        mnuResultat.Enabled = False
                        btnImprimer.Visible = False
                        btnVisualiser.Visible = False
                        btnFerInf.Visible = False
                        btnFerSup.Visible = False
                        btnCalepinagePredal.Visible = False
                        BtnPredal.Visible = False
                        btnPredalPrecedent.Visible = False
                        btnPredalSuivant.Visible = False
                    End If
                Catch ex As Exception
                    ' An exception in the EC2 step hides every result button and ends the run,
                    ' again before any note file is written.
                    btnImprimer.Visible = False
                    btnVisualiser.Visible = False
                    btnFerInf.Visible = False
                    btnFerSup.Visible = False
                    btnCalepinagePredal.Visible = False
                    BtnPredal.Visible = False
                    btnPredalPrecedent.Visible = False
                    btnPredalSuivant.Visible = False
                    MessageBox.Show("Calcul arrêté." & Environment.NewLine & _
                                    ex.Message & Environment.NewLine & ex.StackTrace, "Module Calcul EC2", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try

            Case 2
                '' Calcul d'une plaque
                '' -- Ecriture des hypothèses préalables de calcul -- 
                Plaque_Ecriture_Entree_Donnees(writer)

                '' -- Appel au module du calcul de la plaque selon Lagrange -- 
                '' Cas d'une plaque selon Lagrange
                Try
                    ' Both plate steps write into the same writer one after the other.
                    ' calcul_EC2_4_Appuis reports its outcome through Verif, which decides below
                    ' whether results are enabled.
                    Calcul_Lagrange_Navier(writer)
                    calcul_EC2_4_Appuis(writer, Verif)
                    If Verif = False Then

                    End If
                Catch ex As Exception
                    ' An exception in either plate step hides the result buttons and ends the run
                    ' before the note is written.
                    btnImprimer.Visible = False
                    btnVisualiser.Visible = False
                    btnFerInf.Visible = False
                    btnFerSup.Visible = False
                    btnCalepinagePredal.Visible = False
                    BtnPredal.Visible = False
                    btnPredalPrecedent.Visible = False
                    btnPredalSuivant.Visible = False
                    MessageBox.Show("Calcul arrêté." & Environment.NewLine & _
                                    ex.Message & Environment.NewLine & ex.StackTrace, "Module Calcul Lagrange", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
        End Select
        '' Génération du document rtf et enregistrement
        Dim nom_fic_RTF As String = "Plancher_BA_" & Mise_en_Forme_date(CStr(Date.Now)) & ".rtf"
        ' The file name comes from the current date and time formatted by Mise_en_Forme_date, and
        ' the file goes into Aff.msgResult. WriteAllText replaces a file of the same name already
        ' there.
        Fichier_NotedeCalcul = Aff.msgResult & "\" & nom_fic_RTF
        ' Generate is called before the StringWriter is read, so the file holds what Generate
        ' produced from everything written above.
        writer.Generate()
        IO.File.WriteAllText(Fichier_NotedeCalcul, sw.ToString())

        ' Only a run with Verif still True enables results. Whether span 0 is prefabricated then
        ' decides between the panel plans and the plain top and bottom reinforcement plans.
        If Verif Then
            mnuResultat.Enabled = True
            btnImprimer.Visible = True
            btnVisualiser.Visible = True
            btnFerInf.Visible = True
            btnFerSup.Visible = True
            '' Trouver les plans à afficher
            If PlanCont(0).Prefa Then
                PlanFerraillageHautToolStripMenuItem.Visible = False
                PlanFerraillageBasToolStripMenuItem.Visible = False
                PlanCalepinagePrédallesToolStripMenuItem.Visible = True
                PrédallesToolStripMenuItem.Visible = True
                PlanArmaturesSurPrédallesToolStripMenuItem.Visible = True
                PlanFerraillageSupérieurSurPrédallesToolStripMenuItem.Visible = True
                btnFerInf.ToolTipText = "Cliquez pour faire afficher les aciers complémentaires sur prédalles"
                btnFerSup.ToolTipText = "Cliquez pour faire afficher le plan de ferraillage supérieur sur prédalles"
                btnCalepinagePredal.Visible = True
                BtnPredal.Visible = True
                btnPredalPrecedent.Visible = False
                btnPredalSuivant.Visible = False
                ' The browse position starts at span 1, panel 1 for the panel commands that
                ' follow.
                NumTrav = 1
                NumPredal = 1
            Else
                PlanFerraillageHautToolStripMenuItem.Visible = True
                PlanFerraillageBasToolStripMenuItem.Visible = True
                PlanCalepinagePrédallesToolStripMenuItem.Visible = False
                PrédallesToolStripMenuItem.Visible = False
                PlanArmaturesSurPrédallesToolStripMenuItem.Visible = False
                PlanFerraillageSupérieurSurPrédallesToolStripMenuItem.Visible = False
                btnFerInf.ToolTipText = "Cliquez pour faire afficher le plan de Ferraillage des armatures  Inférieures"
                btnFerSup.ToolTipText = "Cliquez pour faire afficher le plan de Ferraillage des armatures supérieures"
                btnCalepinagePredal.Visible = False
                BtnPredal.Visible = False
                btnPredalPrecedent.Visible = False
                btnPredalSuivant.Visible = False
            End If

            '' Passage au module dessin pour affichage du résultat
            Try
                Dim Vr As Boolean = False
                ' The loop looks for an open form named "frmDessin". When one is found, frmdessin1
                ' is kept as it is; otherwise a new maximised child is created. Niveau is set to 3
                ' or 1 before the window is shown.
                For Each frm As Form In Application.OpenForms
                    If (frm.Name = "frmDessin") Then
                        Vr = True : Exit For : End If
                Next
                If Vr Then
                Else
                    frmdessin1 = New frmDessin
                    frmdessin1.MdiParent = Me
                    frmdessin1.WindowState = FormWindowState.Maximized
                End If
                If PlanCont(0).Prefa Then
                    Niveau = 3 'affichage du calepinage de prédalle
                Else
                    Niveau = 1
                End If
                frmdessin1.Show()  ' puis on l'affiche
            Catch ex As Exception
                MessageBox.Show("Problème affichage support: " & Environment.NewLine & ex.Message & _
                                ex.StackTrace, "appel au module Dessin", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        ' The closing message appears whenever the Select ended without an exception, even after
        ' Verif went False. Only its text and icon depend on whether any warnings were collected.
        If Aff.msg_Avertiss.Count = 0 Then
            MessageBox.Show("Calcul terminé !" & Environment.NewLine & Environment.NewLine & _
                            "Aucun avertissement.", "Plancher BA EC2", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Calcul terminé !" & Environment.NewLine & _
                            "Attention: voir les avertissements.", "Plancher BA EC2", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If


    End Sub

    Private Sub NoteDeCalculToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
                                            Handles NoteDeCalculToolStripMenuItem.Click
        Try
            ' Aff.Editeur picks the viewer: 1 is the built-in editor, 2 and 3 are external editors
            ' found through the registry. Any other value opens nothing.
            Select Case Aff.Editeur
                Case 1 ' Editeur de texte intégré
                    Dim NewEditeur As New Editeur.frmEdit
                    ' The built-in editor receives the path directly. An empty path, as left by a
                    ' new project, is passed as it is.
                    NewEditeur.Affichage_frmEdit(Fichier_NotedeCalcul)
                Case 2 'WordPad
                    ''-----------------------Appel à WordPad pour visualiser le fic rtf--------------------------------
                    Dim RKWP As RegistryKey
                    ' The editor's key is looked up under HKEY_CLASSES_ROOT. When it is absent, a
                    ' warning is shown and nothing is started.
                    RKWP = My.Computer.Registry.ClassesRoot.OpenSubKey("wordpad.exe")
                    If RKWP Is Nothing Then
                        MessageBox.Show("WordPad inaccessible!" & Environment.NewLine & _
                        "Impossible d'afficher la note de calcul", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    Dim pro1 As String = My.Application.Info.DirectoryPath
                    '------------------------- options pour affichage-------------------- 
                    Dim starti1 As New ProcessStartInfo("wordpad.exe")
                    starti1.WindowStyle = ProcessWindowStyle.Normal 'Maximized
                    ' Process.Start receives only the path held in Arguments. The note therefore
                    ' opens with the program the system associates with .rtf files.
                    starti1.Arguments = Fichier_NotedeCalcul
                    '-------------------------lancement de l'editeur 
                    Process.Start(starti1.Arguments)

                Case 3 'Word
                    ''-----------------------Appel à word pour visualiser le fic rtf--------------------------------
                    Dim RKWP As RegistryKey
                    ' The second external editor is checked the same way through its class key
                    ' before the note path is handed to Process.Start.
                    RKWP = My.Computer.Registry.ClassesRoot.OpenSubKey("word.application")
                    If RKWP Is Nothing Then
                        MessageBox.Show("Word inaccessible!" & Environment.NewLine & _
                        "Impossible d'afficher la note de calcul", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                    Dim pro1 As String = My.Application.Info.DirectoryPath
                    '------------------------- options pour affichage-------------------- 
                    Dim starti1 As New ProcessStartInfo("word.exe")
                    starti1.WindowStyle = ProcessWindowStyle.Normal 'Maximized
                    starti1.Arguments = Fichier_NotedeCalcul
                    '-------------------------lancement de l'editeur 
                    Process.Start(starti1.Arguments)
            End Select
        Catch ex As Exception
            ' Any failure while opening the note, including a missing file, ends in a warning that
            ' carries the exception text.
            Dim msg As String = "Impossible d'afficher la note de calcul" & Environment.NewLine & _
                                      "Exception: " & ex.Message & ex.StackTrace
            MessageBox.Show(msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Try
        End Try
    End Sub

    Private Sub CourbesDesMomentsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CourbesDesMomentsToolStripMenuItem.Click
        ''Affichage du dessin
        Try
            ' Print and preview are shown before the curves window is created, and hidden again if
            ' building it fails. Each click creates a new FrmCourbe, with 1 as its first argument
            ' and the form-level result arrays.
            btnImprimer.Visible = True
            btnVisualiser.Visible = True
            Dim CoffFerr = New FrmCourbe(1, M, Mmax, Mmin, m1d, m2d, m3d, Mur, x1MAX, ΔM)
            CoffFerr.MdiParent = Me
            CoffFerr.Show()
        Catch ex As Exception
            btnImprimer.Visible = False
            btnVisualiser.Visible = False
            MessageBox.Show("Erreur lors de l'affichage des courbes de Moments " _
                            & Environment.NewLine & ex.Message & ex.StackTrace, _
                                "appel au module Dessin", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PlanFerraillageHautToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
                                             Handles PlanFerraillageHautToolStripMenuItem.Click, btnFerSup.Click
        '' Affichage du plan de Ferraillage du support

        Dim Vr As Boolean = False
        Try
            ' Niveau 2 serves both solid and prefabricated floors. The loop only sets the flag
            ' when a drawing form is found, and that instance is then repainted.
            Niveau = 2
            For Each frm As Form In Application.OpenForms
                If (frm.Name = "frmDessin") Then
                    Vr = True
                End If
            Next
            ' An open drawing window is assumed to be frmdessin1, and only that instance is
            ' refreshed and brought to the front.
            If Vr Then
                frmdessin1.Refresh()
                frmdessin1.Activate()
            Else
                frmdessin1 = New frmDessin
                frmdessin1.MdiParent = Me
                frmdessin1.WindowState = FormWindowState.Maximized
                frmdessin1.Show()
            End If
        Catch ex As Exception
            btnImprimer.Visible = False
            btnVisualiser.Visible = False
            btnFerInf.Visible = False
            btnFerSup.Visible = False
            BtnPredal.Visible = False
            btnPredalPrecedent.Visible = False
            btnPredalSuivant.Visible = False
            MessageBox.Show("Erreur lors de l'affichage du dessin de coffrage ferraillage " _
                            & Environment.NewLine & ex.Message & ex.StackTrace, _
                                "appel au module Dessin", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub PlanFerraillageBasToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
                                             Handles PlanFerraillageBasToolStripMenuItem.Click, btnFerInf.Click
        '' Affichage du plan de Ferraillage du support
        Dim Vr As Boolean = False
        Try
            ' PlanCont(0) decides between 5 and 1. With an empty list this indexing throws, and
            ' the catch hides the result buttons.
            If PlanCont(0).Prefa Then
                Niveau = 5 'Affichage du ferraillage inférieur à compléter sur prédalle le cas échéant
            Else
                Niveau = 1
            End If
            For Each frm As Form In Application.OpenForms
                If (frm.Name = "frmDessin") Then
                    Vr = True
                End If
            Next
            If Vr Then
                frmdessin1.Refresh()
                frmdessin1.Activate()
            Else
                frmdessin1 = New frmDessin
                frmdessin1.MdiParent = Me
                frmdessin1.WindowState = FormWindowState.Maximized
                frmdessin1.Show()
            End If
        Catch ex As Exception
            btnImprimer.Visible = False
            btnVisualiser.Visible = False
            btnFerInf.Visible = False
            btnFerSup.Visible = False
            BtnPredal.Visible = False
            btnPredalPrecedent.Visible = False
            btnPredalSuivant.Visible = False
            MessageBox.Show("Erreur lors de l'affichage du dessin de coffrage ferraillage " _
                            & Environment.NewLine & ex.Message & ex.StackTrace, _
                                "appel au module Dessin", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PlanCalepinagePrédallesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
                                             Handles PlanCalepinagePrédallesToolStripMenuItem.Click, btnCalepinagePredal.Click

        '' Affichage du plan de calepinage
        Dim Vr As Boolean = False
        Try
            ' The previous and next buttons belong to the single-panel view, which sets them again
            ' when it is entered.
            Niveau = 3 'Affichage du calepinage de prédalle
            btnPredalPrecedent.Visible = False
            btnPredalSuivant.Visible = False
            For Each frm As Form In Application.OpenForms
                If (frm.Name = "frmDessin") Then Vr = True
            Next
            If Vr Then
                frmdessin1.Refresh()
                frmdessin1.Activate()
            Else
                frmdessin1 = New frmDessin
                frmdessin1.MdiParent = Me
                frmdessin1.WindowState = FormWindowState.Maximized
                frmdessin1.Show()
            End If
        Catch ex As Exception
            MessageBox.Show("Erreur pour l'affichage du dessin de calepinage " _
                            & Environment.NewLine & ex.Message & ex.StackTrace, _
                                "appel au module Dessin", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PrédallesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
                                             Handles PrédallesToolStripMenuItem.Click, BtnPredal.Click
        '' Affichage du plan de la prédalle numéro 1 de la 1 ère travée

        Dim Vr As Boolean = False
        Try
            Titre = String.Empty
            ' Both position pairs go to span 1, panel 1. One forward step then puts the panel to
            ' draw in NumTrav1 and NumPredal1, and the next panel of a new model in NumTrav and
            ' NumPredal.
            NumPredal = 1
            NumTrav = 1
            NumPredal1 = 1
            NumTrav1 = 1
            Call Parcours_Predalle(True)

            With PlanCont(NumTrav1 - 1)
                Dim i As Integer
                ' Every other panel of the shown span that has the shown panel's model is added,
                ' numbered span*10+panel. For span 1 with models A,A,B,A and panel 1 shown, the
                ' list is " - 12 - 14".
                For i = 1 To .Prefa_nb
                    If i <> NumPredal1 Then
                        If .Prefa_modele(i - 1) = .Prefa_modele(NumPredal1 - 1) Then
                            Titre = Titre & " - " & (NumTrav1 * 10 + i).ToString("#")
                        End If
                    End If
                Next
            End With
            ' With no matching panel the caption is singular, for example "Prédalle n°13".
            ' Otherwise the shown number comes first, followed by the list.
            If Titre = String.Empty Then
                Titre = "Prédalle n°" & (NumTrav1 * 10 + NumPredal1).ToString("#")
            Else
                Titre = "Prédalles n°" & (NumTrav1 * 10 + NumPredal1).ToString("#") & Titre
            End If
            ' The first panel has nothing before it, so only Suivant is shown. Niveau 4 tells the
            ' drawing window to draw one panel.
            btnPredalPrecedent.Visible = False
            btnPredalSuivant.Visible = True
            Niveau = 4 'Affichage de la 1ere prédalle

            For Each frm As Form In Application.OpenForms
                If (frm.Name = "frmDessin") Then
                    Vr = True
                End If
            Next
            If Vr Then
                frmdessin1.Refresh()
                frmdessin1.Activate()
            Else
                frmdessin1 = New frmDessin
                frmdessin1.MdiParent = Me
                frmdessin1.WindowState = FormWindowState.Maximized
                frmdessin1.Show()
            End If
        Catch ex As Exception
            MessageBox.Show("Erreur pour l'affichage du dessin de prédalle " _
                            & Environment.NewLine & ex.Message & ex.StackTrace, _
                                "appel au module Dessin", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Parcours_Predalle(ByVal Sens As Boolean)
        '' Sens=true: calcul des num Predalles
        '' Sens=False: renvoie des numéros précédents

        Dim i, j As Integer
        Dim vr As Boolean = True
        ' Forward: the current start becomes the panel to display, and the search moves the start
        ' to the next panel whose model has not appeared earlier in the span.
        If Sens Then
            NumPredal += Parcours
            ' Going past the last panel of a span moves to panel 1 of the next span. After the
            ' last span it goes back to span 1.
            If NumPredal > PlanCont(NumTrav - 1).Prefa_nb Then
                NumPredal = 1
                NumTrav += 1
                If NumTrav > PlanCont.Count Then NumTrav = 1
            End If
            If NumTrav1 <> NumTrav Then
                NumTrav1 = NumTrav
            End If
            With PlanCont(NumTrav - 1)
                ' For models A,A,B,A starting at panel 1, panel 2 has the same model and is
                ' skipped. Panel 3 (B) has not appeared before, so 1 becomes the shown panel and 3
                ' the next start.
                For i = NumPredal + 1 To .Prefa_nb
                    If .Prefa_modele(i - 1) = .Prefa_modele(NumPredal - 1) Then
                    Else
                        vr = False
                        For j = i - 1 To 1 Step -1
                            If .Prefa_modele(j - 1) = .Prefa_modele(i - 1) Then vr = True : Exit For
                        Next
                        If Not vr Then
                            NumPredal1 = NumPredal
                            NumPredal = i
                            Exit For
                        End If
                    End If
                Next
                ' After a complete loop, i equals Prefa_nb + 1, also when the loop never ran. Then
                ' the current panel is shown and the next start is panel 1 of the following span.
                ' From start 3 in A,A,B,A, panel 4 is already known, so panel 13 is shown.
                If i > .Prefa_nb Then
                    NumPredal1 = NumPredal
                    NumPredal = 1
                    NumTrav1 = NumTrav
                    NumTrav += 1
                End If
            End With
            If NumTrav > PlanCont.Count Then NumTrav = 1
            Parcours = 0
        Else
            '' Calcul des prédalles retour 
            If Not Sens Then
                ' Backward: the position returns to the panel on display, then scans down for the
                ' nearest earlier panel with another model. From 13 (B) in A,A,B,A this reaches
                ' panel 2, captioned "Prédalles n°12 - 11 - 14".
                Parcours = 1
                NumTrav = NumTrav1
                NumPredal = NumPredal1
                With PlanCont(NumTrav - 1)
                    For i = NumPredal - 1 To 1 Step -1
                        If .Prefa_modele(i - 1) = .Prefa_modele(NumPredal - 1) Then
                        Else
                            NumPredal = i
                            NumPredal1 = NumPredal
                            Exit For
                        End If
                    Next
                    ' A loop that completes without stopping leaves i at 0, meaning no earlier
                    ' panel of another model exists in this span. The position then moves to the
                    ' previous span, on its last panel, from which the next forward step goes on. In
                    ' span 1 the panel number is reduced by one instead, with 1 as the lowest value.
                    If i = 0 Then
                        If NumPredal > 1 Then
                            NumPredal -= 1
                        Else
                            NumPredal = 1
                        End If
                        NumTrav -= 1
                        If NumTrav = 0 Then NumTrav = 1 Else NumPredal = PlanCont(NumTrav - 1).Prefa_nb
                        NumTrav1 = NumTrav
                        NumPredal1 = NumPredal
                    End If
                End With
            End If
        End If
    End Sub

    Private Sub PlanArmaturesSurPrédallesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
                                             Handles PlanArmaturesSurPrédallesToolStripMenuItem.Click
        '' Affichage des armatures sur prédalles
        Dim Vr As Boolean = False
        Try
            ' The same level 5 the bottom reinforcement command uses for a prefabricated floor.
            Niveau = 5 'ferraillage inférieur sur prédalle
            For Each frm As Form In Application.OpenForms
                If (frm.Name = "frmDessin") Then
                    Vr = True
                End If
            Next
            If Vr Then
                frmdessin1.Refresh()
                frmdessin1.Activate()
            Else
                frmdessin1 = New frmDessin
                frmdessin1.MdiParent = Me
                frmdessin1.WindowState = FormWindowState.Maximized
                frmdessin1.Show()
            End If
        Catch ex As Exception
            btnImprimer.Visible = False
            btnVisualiser.Visible = False
            btnFerInf.Visible = False
            btnFerSup.Visible = False
            BtnPredal.Visible = False
            btnPredalPrecedent.Visible = False
            btnPredalSuivant.Visible = False
            MessageBox.Show("Erreur lors de l'affichage du dessin de coffrage ferraillage " _
                            & Environment.NewLine & ex.Message & ex.StackTrace, _
                                "appel au module Dessin", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PlanFerraillageSupérieurSurPrédallesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
                                             Handles PlanFerraillageSupérieurSurPrédallesToolStripMenuItem.Click
        '' Affichage du plan de ferraillage supérieur sur prédalles
        Dim Vr As Boolean = False
        Try
            ' Top reinforcement on panels uses level 2, as on solid floors. The main form is
            ' repainted afterwards, and only when no exception occurred, because the catch leaves
            ' with Exit Sub.
            Niveau = 2 'Affichage du ferraillage supérieur
            For Each frm As Form In Application.OpenForms
                If (frm.Name = "frmDessin") Then
                    Vr = True
                End If
            Next
            If Vr Then
                frmdessin1.Refresh()
                frmdessin1.Activate()
            Else
                frmdessin1 = New frmDessin
                frmdessin1.MdiParent = Me
                frmdessin1.WindowState = FormWindowState.Maximized
                frmdessin1.Show()
            End If
        Catch ex As Exception
            btnImprimer.Visible = False
            btnVisualiser.Visible = False
            btnFerInf.Visible = False
            btnFerSup.Visible = False
            BtnPredal.Visible = False
            btnPredalPrecedent.Visible = False
            btnPredalSuivant.Visible = False
            MessageBox.Show("Erreur lors de l'affichage du dessin de coffrage ferraillage " _
                            & Environment.NewLine & ex.Message & ex.StackTrace, _
                                              "appel au module Dessin", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Me.Refresh()
    End Sub

    Private Sub CalculatriceToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
                            Handles mnu1CalculatriceW.Click, BtnCalcW.Click
        '' Affichage de l'outil calculatrice

        Try
            ' The calculator is started through the system. A failure to start it is shown as a
            ' warning, and the program goes on.
            Dim info = New ProcessStartInfo("calc.exe")
            Process.Start(info)
            info.WindowStyle = ProcessWindowStyle.Normal
        Catch ex As Exception
            MessageBox.Show("Problème d'accés à la calculatrice" & Environment.NewLine _
            & "Exception: " & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Try
        End Try
    End Sub

    Private Sub Comb_BarHA_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnu1Comb_BarHA.Click
        '' Affichage de la fiche de combinaison de sections d'armatures HA 
        Dim RKWP As RegistryKey
        Try
            ' The PDF reader's class key is checked before launching. When it is absent, a warning
            ' is shown and nothing is started.
            RKWP = My.Computer.Registry.ClassesRoot.OpenSubKey("acroPDF.PDF")
            If RKWP Is Nothing Then
                MessageBox.Show("Impossible d'accèder à Acrobat Reader!" & Environment.NewLine & _
                "Lecture fiche combinaisons HA abandonnée.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            '----------------------- prépare le lancement de l'editeur 
            Dim starti1 As New ProcessStartInfo("AcroRd32.exe")
            starti1.WindowStyle = ProcessWindowStyle.Normal
            ' The sheet is passed by bare file name, so the started reader has to find it from its
            ' own working folder.
            starti1.Arguments = "BA_combinaisons_de_sections_armatures_HA.pdf"
            '-------------------------lancement de l'editeur 
            Process.Start(starti1)

        Catch ex As Exception
            MessageBox.Show("Problème d'accés au logiciel Adobe Reader" & Environment.NewLine _
            & "Exception: " & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Try
        End Try
    End Sub

    Private Sub Car_TS_ADETS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnu1Car_TS_ADETS.Click
        '' Affichage de caractéristiques treillis soudés ADETS
        '---- vérification existence acrobat----
        Dim ListePdf As String = String.Empty
        ListePdf = CStr(Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Explorer\FileExts\.pdf\OpenWithList", "a", ""))

        Dim RKWP As RegistryKey
        Try
            RKWP = My.Computer.Registry.ClassesRoot.OpenSubKey("acroPDF.PDF")
            If RKWP Is Nothing Then
                MessageBox.Show("Impossible d'accèder à Acrobat Reader!" & Environment.NewLine & _
                "Lecture fiche treillis abandonnée.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            '----------------------- prépare le lancement de l'editeur 
            Dim starti1 As New ProcessStartInfo("AcroRd32.exe")
            starti1.WindowStyle = ProcessWindowStyle.Normal
            ' The welded mesh sheet is opened the same way after the same registry check, also by
            ' bare file name.
            starti1.Arguments = "Treillis.pdf"
            '-------------------------lancement de l'editeur 
            Process.Start(starti1)

        Catch ex As Exception
            MessageBox.Show("Problème d'accés au logiciel Adobe Reader" & Environment.NewLine _
            & "Exception: " & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Try
        End Try
    End Sub

    Private Sub Calculette_BarHA_TS_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnu1Calculette_BarHA_TS.Click
        '' Affichage de la calculette sur les sections d'acier

        Try
            ' Each click creates a new, non-modal section calculator outside the MDI parent, so
            ' several can be open at once.
            Dim calculette = New Section_Acier.frmSectionAcier
            calculette.Show()
        Catch ex As Exception
            Dim msg As String = "Impossible d'afficher la calculette de section d'armatures!" & Environment.NewLine _
                  & "Exception: " & ex.Message & ex.StackTrace
            MessageBox.Show(msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Try
        End Try
    End Sub

    Private Sub ConfigurationDuLogicielToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
                                            Handles ConfigurationDuLogicielToolStripMenuItem.Click
        Try
            ' Show without Close brings back an open configuration window as it is.
            ' MnuConfiguration below closes it first so that a fresh one is built.
            frmConfig.Show()
        Catch ex As Exception
            MessageBox.Show("Affichage formulaire Configuration Logiciel impossible!" & Environment.NewLine _
                            & ex.Message & ex.StackTrace, "Affichage Configuration Logiciel", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Try
        End Try
    End Sub

    Private Sub Config_Ndc_ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) _
                            Handles Config_Ndc_ToolStripMenuItem.Click
        '' Renseigne sur les détails de la note de calcul
        Try
            frmDetailNdc.Show()
            ' TopMost is set after Show, keeping the note details window above the main window and
            ' its children.
            frmDetailNdc.TopMost = True
        Catch ex As Exception
            MessageBox.Show("Affichage formulaire Configuration de la Note de Calcul impossible!" & Environment.NewLine & _
                            ex.Message & ex.StackTrace, "Affichage Configuration Note de calcul", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Try
        End Try
    End Sub

    Private Sub MnuConfiguration_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MnuConfiguration.Click
        Try
            ' Closing first disposes the default instance, so the configuration is shown in a new
            ' form with current values.
            frmConfig.Close()
            frmConfig.Show()
        Catch ex As Exception
            MessageBox.Show("Affichage formulaire Configuration impossible!" & Environment.NewLine _
            & "Erreur:" & Environment.NewLine _
                            & ex.ToString, "Affichage formulaire Configuration", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Try
        End Try
    End Sub

    Private Sub Manuel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Manuel.Click, btnAide.Click
        '' On ouvre le manuel d'utilisation en cliquant
        '' sur le menu d'Aide 
        Dim title As String = String.Empty
        Dim RKWP As RegistryKey

        Try
            '------------------------Appel au logiciel adobe qi visualise les fichiers pdf
            RKWP = My.Computer.Registry.ClassesRoot.OpenSubKey("acroPDF.PDF")
            If RKWP Is Nothing Then
                MessageBox.Show("Impossible d'accèder à Acrobat Reader!" & Environment.NewLine & _
                                "Lecture manuel d'utilisation abandonnée.", _
                                Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' The manual is looked for in the application folder, while the configuration and the
            ' data folders are built from the current working directory.
            Dim pro1 As String = My.Application.Info.DirectoryPath

            ''----------------------- prépare le lancement de l'editeur 
            Dim starti1 As New ProcessStartInfo("AcroRd32.exe")
            starti1.WindowStyle = ProcessWindowStyle.Normal
            ' As for the note, Process.Start receives only the path, so the system opens the
            ' manual with the program associated with .pdf files.
            starti1.Arguments = pro1 & "\Aide_Plancher_BA.pdf" ' Ouvre le fichier 
            '------------------------- lancement de l'editeur --------------------- 
            Process.Start(starti1.Arguments)

        Catch ex As Exception
            Dim msg As String = String.Empty
            msg = "Impossible d'afficher le manuel d'utilisation" & Environment.NewLine _
                  & "Exception: " & ex.Message
            MessageBox.Show(msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Try
        End Try
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutToolStripMenuItem.Click
        '' On ouvre le forme de présentation du logiciel 
        Try
            ' The splash form is closed, then shown again at 432 by 277, centred. If that fails,
            ' the catch repeats the sizing and shows "Version non identifiable" in its label.
            frmSplash.Close()
            ' on redimensionne le formulaire dans l'enregistrement version
            frmSplash.Width = 432
            frmSplash.Height = 277
            frmSplash.StartPosition = FormStartPosition.CenterScreen
            frmSplash.Show()
        Catch ex As Exception
            MessageBox.Show("Affichage Version logicielle impossible!" & Environment.NewLine _
            & "Erreur:" & Environment.NewLine _
                            & ex.ToString, "Affichage version logicielle", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' on redimensionne le formulaire dans l'enregistrement version
            frmSplash.Width = 432
            frmSplash.Height = 277
            frmSplash.StartPosition = FormStartPosition.CenterScreen
            frmSplash.LblVersion.Text = "Version non identifiable"
            frmSplash.Show()
            Exit Try
        End Try
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolBarToolStripMenuItem.Click
        ' The toolbar follows the check state of its menu item, so visibility and check mark stay
        ' in step.
        ToolStrip.Visible = ToolBarToolStripMenuItem.Checked
    End Sub

    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StatusBarToolStripMenuItem.Click
        ' The status bar follows its menu item the same way. Load hides it at startup.
        StatusStrip.Visible = StatusBarToolStripMenuItem.Checked
    End Sub

    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Close all child forms of the parent.
        For Each ChildForm As Form In Me.MdiChildren
            ' Every child is closed here, data window included, unlike Effacement_Résultats, which
            ' spares it.
            ChildForm.Close()
        Next
    End Sub

    Private Sub BtnPredal_Click(sender As Object, e As EventArgs)
        ' The same start as the panel command, but only the main form is repainted. No drawing
        ' window is looked for or created.
        Titre = String.Empty
        NumPredal = 1
        NumTrav = 1
        NumPredal1 = 1
        NumTrav1 = 1
        Call Parcours_Predalle(True)
        With PlanCont(NumTrav1 - 1)
            Dim i As Integer
            For i = 1 To .Prefa_nb
                If i <> NumPredal1 Then
                    If .Prefa_modele(i - 1) = .Prefa_modele(NumPredal1 - 1) Then
                        Titre = Titre & " - " & (NumTrav1 * 10 + i).ToString("#")
                    End If
                End If
            Next
        End With
        If Titre = String.Empty Then
            Titre = "Prédalle n°" & (NumTrav1 * 10 + NumPredal1).ToString("#")
        Else
            Titre = "Prédalles n°" & (NumTrav1 * 10 + NumPredal1).ToString("#") & Titre
        End If
        btnPredalPrecedent.Visible = False
        btnPredalSuivant.Visible = True
        Niveau = 4
        Me.Refresh()
    End Sub

    Private Sub PredalPrecedent_Click(sender As Object, e As EventArgs) Handles btnPredalPrecedent.Click
        Titre = String.Empty
        ' After the backward step, NumTrav equals NumTrav1, so the caption's span and the list's
        ' span are the same.
        Call Parcours_Predalle(False)
        With PlanCont(NumTrav - 1)
            Dim i As Integer
            For i = 1 To .Prefa_nb
                If i <> NumPredal1 Then
                    If .Prefa_modele(i - 1) = .Prefa_modele(NumPredal1 - 1) Then
                        Titre = Titre & " - " & (NumTrav1 * 10 + i).ToString("#")
                    End If
                End If
            Next
        End With
        If Titre = String.Empty Then
            Titre = "Prédalle n°" & (NumTrav1 * 10 + NumPredal1).ToString("#")
        Else
            Titre = "Prédalles n°" & (NumTrav1 * 10 + NumPredal1).ToString("#") & Titre
        End If
        ' Précédent disappears once the display is back at span 1, panel 1. Any other position
        ' keeps it visible.
        If NumTrav1 = 1 And NumPredal1 = 1 Then
            btnPredalPrecedent.Visible = False
        End If
        Niveau = 4
        ' Repainting frmdessin1 directly redraws the panel view with the new position and Titre.
        frmdessin1.Refresh()
    End Sub

    Private Sub PredalSuivant_Click(sender As Object, e As EventArgs) Handles btnPredalSuivant.Click
        Titre = String.Empty
        ' Any forward step makes Précédent available again. The drawing window is repainted with
        ' the new caption.
        Call Parcours_Predalle(True)
        With PlanCont(NumTrav1 - 1)
            Dim i As Integer
            For i = 1 To .Prefa_nb
                If i <> NumPredal1 Then
                    If .Prefa_modele(i - 1) = .Prefa_modele(NumPredal1 - 1) Then
                        Titre = Titre & " - " & (NumTrav1 * 10 + i).ToString("#")
                    End If
                End If
            Next
        End With
        If Titre = String.Empty Then
            Titre = "Prédalle n°" & (NumTrav1 * 10 + NumPredal1).ToString("#")
        Else
            Titre = "Prédalles n°" & (NumTrav1 * 10 + NumPredal1).ToString("#") & Titre
        End If
        btnPredalPrecedent.Visible = True
        Niveau = 4
        frmdessin1.Refresh()
    End Sub

    Private Sub btnCalepinagePredal_Click(sender As Object, e As EventArgs)
        btnPredalPrecedent.Visible = False
        btnPredalSuivant.Visible = False
        ' Back to the layout plan: the panel browse buttons are hidden and the main form is
        ' repainted.
        Niveau = 3
        Me.Refresh()
    End Sub

    Private Sub Vérification_Cohérence_données(ByRef Verif As Boolean)
        Dim msg As String = ""
        Dim x As Integer
        '' S'il n'y a pas de combinaisons à l'ELU, pas de calcul possible !
        Aff.Combinaison_ELU_ELS()
        If Aff.ELU = 0 Then
            msg = msg & "Aucune combinaison à l'Etat Limite Ultime n'a été renseignée. Pas de calcul possible" & Environment.NewLine
            Verif = False
            ' x counts the problems found. Verif is only ever set to False here, so the caller
            ' must start it at True.
            x += 1
        End If

        '' On vérifie qu'il n'y a pas d'incohérence entre Type d'acier et Choix Esp
        For Each pc In PlanCont
            ' Type_Acier_Travée 0 means unset, and 2 selects bars, whose spacing data is checked.
            ' With Choix_Esp 3, an EspMax of 0.05 fails because it is below 0.1.
            If pc.Type_Acier_Travée = 0 Then
                msg = msg & "Le type d'acier (TS ou barres HA) n'a pas été renseigné!" & Environment.NewLine
                Verif = False
                x = x + 1
            End If
            If pc.Type_Acier_Travée = 2 Then
                '' traitement des barres
                If pc.Choix_Esp = 0 Then
                    msg = msg & "Le type d'espacement maximun entre barres n'a pas été renseigné." & Environment.NewLine
                    Verif = False : x = x + 1
                End If
                If pc.Choix_Esp = 3 And pc.EspMax < 0.1 Then
                    msg = msg & "Aucune valeur numérique n'a été renseignée pour ce type d'espacement maximun entre barres." & Environment.NewLine
                    Verif = False : x = x + 1
                End If
                ' The minimum spacing must reach 0.049, so 0.05 passes and 0.04 fails.
                If pc.Espmin < 0.049 Then
                    msg = msg & "Aucune valeur numérique n'a été renseignée pour l'espacement minimum entre barres." & Environment.NewLine
                    Verif = False : x = x + 1
                End If
            End If
            ' The loop stops at the first span after which x is non-zero. A missing ELU
            ' combination already sets x, so the loop then ends after span 1 with the
            ' reinforcement hint added.
            If x >= 1 Then
                msg = msg & "Vous devez revenir dans le Formulaire Ferraillage pour renseigner cette donnée." & Environment.NewLine
                Exit For '1 seul affichage
            End If
        Next
        If x >= 1 Then
            ' All problems found are gathered into one warning, shown once.
            MessageBox.Show(msg, "Vérification cohérence données", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        If Verif = False Then msg = msg & Environment.NewLine & "Veuillez corriger les données pour continuer le calcul."

    End Sub

    ''' <summary>
    ''' The results side as the program starts: the windows of an earlier floor's results closed
    ''' (every child but the data window), Résultats disabled, plan, print and panel buttons hidden.
    ''' </summary>
    Private Sub Effacement_Résultats()
        ' MdiChildren returns an array, so closing windows inside the loop does not disturb the
        ' enumeration. The data window is kept.
        For Each fen In Me.MdiChildren.Where(Function(c) Not TypeOf c Is frmDonnees)
            fen.Close()
        Next
        Me.btnImprimer.Visible = False
        Me.btnVisualiser.Visible = False
        Me.btnCalepinagePredal.Visible = False
        Me.btnFerInf.Visible = False
        Me.btnFerSup.Visible = False
        Me.BtnPredal.Visible = False
        Me.btnPredalPrecedent.Visible = False
        Me.btnPredalSuivant.Visible = False
        Me.mnuResultat.Enabled = False
    End Sub

    Private Sub FrmPlancher_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim Ind_Fichier_ini As Boolean = True ' On suppose que le fichier cfg_PlancherBA_EC2.ini est présent
        Me.StatusStrip.Visible = False
        Effacement_Résultats()
        Dim Informations_enregistrées As Boolean = True
        Dim Fichier_cfg As String = String.Empty 'Fichier de configuration cfg_PlancherBA_EC2.ini
        Try
            ' The Data, Note_de_calcul and Aide folders are created under the current working
            ' directory when missing. Existing folders are left as they are.
            Me.Text = "Plancher en béton armé : [aucun fichier chargé ]"
            '' - Détermination des répertoires de données et du manuel d'utilisation -- 
            '' Test de l'existence du répertoire Data
            If Not My.Computer.FileSystem.DirectoryExists(IO.Directory.GetCurrentDirectory & "\Data") Then
                '' Le répertoire "Data" n'a pas été trouvé donc, on le créé
                My.Computer.FileSystem.CreateDirectory(IO.Directory.GetCurrentDirectory & "\Data")
            End If
            '' Test de l'existence du répertoire Note_de_Calcul
            If Not My.Computer.FileSystem.DirectoryExists(IO.Directory.GetCurrentDirectory & "\Note_de_calcul") Then
                '' Le répertoire "Note_de_Calcul" n'a pas été trouvé donc, on le créé
                My.Computer.FileSystem.CreateDirectory(IO.Directory.GetCurrentDirectory & "\Note_de_calcul")
            End If

            '' Test de l'existence du répertoire Aide
            If Not My.Computer.FileSystem.DirectoryExists(IO.Directory.GetCurrentDirectory & "\Aide") Then
                '' Le répertoire "Aide" n'a pas été trouvé donc, on le créé en décompressant le fichier zip
                '' Il doit impérativement se nommer "Aide.zip"
                Try
                    Dim chem_Z = IO.Directory.GetCurrentDirectory & "\Aide.zip"
                    ' The Aide folder is created before extraction. If Aide.zip is missing or
                    ' unreadable, an empty folder remains and later starts skip the extraction.
                    ' The inner catch keeps startup going.
                    My.Computer.FileSystem.CreateDirectory(IO.Directory.GetCurrentDirectory & "\Aide")
                    Dim chem_R = IO.Directory.GetCurrentDirectory & "\Aide"
                    ZipFile.ExtractToDirectory(chem_Z, chem_R) ' création du répertoire Aide par décompression du fichier zip
                Catch ex As Exception
                    MessageBox.Show("Problème de décompression du fichier Aide.zip" & Environment.NewLine _
                           & "Exception: " & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Try
                End Try
            End If

            '' Test de l'existence du fichier de configuration
            Fichier_cfg = IO.Directory.GetCurrentDirectory & "\cfg_PlancherBA_EC2.ini"
            If Not IO.File.Exists(Fichier_cfg) Then
                '' Le fichier de configuration n'a pas été trouvé donc, on le créé
                Variables_generales()
                ' With no configuration file, the defaults are written to a new one through
                ' frmConfig, so the next start reads that file.
                frmConfig.Ecriture_fichier_Cfg_Ini(Fichier_cfg)
            Else
                '' on réinitialise les variables générales contenues dans le module principal
                Try
                    ' When the file exists, the defaults are set and the file is read over them. A
                    ' reported failure or an exception sets the defaults again.
                    Variables_generales()
                    Lecture_fichier_Ini(Fichier_cfg, Ind_Fichier_ini)
                    If Ind_Fichier_ini Then
                    Else
                        Variables_generales()
                        MessageBox.Show("Appel à la configuration par défaut", "Module démarrage", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Catch ex As Exception
                    MessageBox.Show("Erreur lors du chargement du logiciel:" & Environment.NewLine _
                    & "Exception: " & ex.Message, "Module général", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Variables_generales()
                    MessageBox.Show("Appel à la configuration par défaut", "Module démarrage", _
                     MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Try
                End Try
            End If

            ''----------Initialisation de la 1ère fenêtre enfant ----------------
            Dim ChildForm As New frmDonnees
            ChildForm.MdiParent = Me
            ' The splitter is placed at one eighth of the child's width, for example 100 pixels
            ' for a width of 800.
            ChildForm.SpC1.SplitterDistance = CInt(ChildForm.Width / 8) 'affichage des données en page 0 à 0
            ChildForm.Show()
            ' The child is tiled, then maximised, and its control box is removed. The data window
            ' therefore has no close button, so it stays for the refreshes done by the new-project
            ' and open handlers.
            ChildForm.MdiParent.LayoutMdi(MdiLayout.TileVertical)
            ChildForm.WindowState = FormWindowState.Maximized
            ChildForm.ControlBox = False
        Catch ex As Exception
            ' Any failure in the outer block ends Load with an error message, and the data child
            ' may then not have been created.
            MessageBox.Show("Erreur lors de la lecture du fichier de configuration: " & _
            Environment.NewLine & ex.Message & Environment.NewLine & ex.StackTrace, _
            Text, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Exit Sub
        End Try
    End Sub

    Private Sub frmPlancher_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        '' Emplacement du code de pré-fermeture de l'application
        '' Réponse à la question Quitter l'application ?
        Dim Rep As DialogResult = MessageBox.Show("Voulez-vous quitter l'application ?", "Plancher béton armé", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        ' Only Yes lets the window close. No cancels the closing whether it came from the menu,
        ' the title bar or elsewhere.
        If Rep = DialogResult.Yes Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub
End Class
