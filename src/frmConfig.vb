Imports System.IO
Imports System.Xml

Public Class frmConfig

#Region "Contrôle boutons"

    'Au démarrage du formulaire, vérifie s'il est capable de lancer le logiciel Word et fait la mise
    'en forme des écritures
    Private Sub frmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            'initialisation pour regarder l'existence du logiciel Word ---> Test de la présence de la clé dans la base de
            'registre de Windows (outils système): HKEY_CLASSES_ROOT\Word.Application
            Dim oVerifExistWord As Microsoft.Win32.RegistryKey


            'Au démarrage du formulaire, vérifie s'il est capable de lancer le logiciel Word
            'En effet, la clé "HKEY_CLASSES_ROOT\Word.Application" n'existe pas s'il n'est pas installé.

            'Test de la présence de la clé dans la base de registre de Windows (outils système)
            oVerifExistWord = My.Computer.Registry.ClassesRoot.OpenSubKey("Word.Application")

            ' OpenSubKey returns Nothing when the key is absent, so the Word choice is hidden when
            ' Word is not registered on the machine.
            If oVerifExistWord Is Nothing Then

                RbtnWord.Visible = False

            Else
                oVerifExistWord.Close()
            End If

            'Ajuste les valeurs par défaut dans le formulaire
            Affichage()

        Catch ex As Exception
            MessageBox.Show("Erreur lors de la lecture du fichier de configuration: " & Environment.NewLine & ex.Message & ex.StackTrace, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    'Sauvegarder configuration
    Private Sub BtnSauvegarde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSauvegarde.Click

        Dim Verif As Boolean = True
        Dim filename As String = String.Empty

        Try
            ' The file goes in the process's current directory, which is not necessarily the
            ' folder holding the executable.
            filename = My.Computer.FileSystem.CurrentDirectory & "\cfg_PlancherBA_EC2.ini"

            'Vérification des saisies, si Verif = False, on ne quitte pas le formulaire
            Call Lecture(Verif)
            ' Lecture only ever sets Verif to False. When a check fails, the form stays open and
            ' nothing is written.
            If Verif = False Then Exit Sub

            'écriture du fichier de configuration ini
            Call Ecriture_fichier_Cfg_Ini(filename)

            'On ferme le formulaire
            Me.Dispose()
            Me.Close()

        Catch ex As Exception
            MessageBox.Show("Erreur lors de la lecture du fichier: " & Environment.NewLine & ex.Message & ex.StackTrace, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    'Quitter formulaire sans sauvegarder
    Private Sub BtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnQuit.Click

        'formulaire --->sortie
        Me.Dispose()
        Me.Close()

    End Sub

    'Réinitialisation du fichier de configuration par défaut
    Private Sub BtnReinit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnReinit.Click

        Dim msg As String

        'Vérifie si l'utilisateur veut réinitiliser les données
        msg = "Attention, vous allez modifier vos préférences !!!!" & Environment.NewLine & "Voulez-vous continuer?"

        ' Choosing No changes nothing. Choosing Yes shows the default values in the window; they
        ' are taken by OK or Sauvegarder, and the project's materials stay as they are.
        If MessageBox.Show(msg, "Plancher BA EC2", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
            'réinitialisation = OUI
            Dim b = bet, a = aci, f = AFF
            bet = New Beton : aci = New Acier : AFF = New clsAffaire
            Call Variables_generales()

            'XML par défaut
            Call Affichage()
            bet = b : aci = a : AFF = f

        End If

    End Sub

#End Region


#Region "Gestion Interne"

    'Lecture du formulaire et contrôle de la faisabilité config.
    Private Sub Lecture(ByRef Verif As Boolean)

        Try

            '1/Onglet Général

            'Options de stockage des fichiers de données
            If RbtnDatadefaut.Checked = True Then
                'Répertoire du logiciel
                AFF.msgData = Directory.GetCurrentDirectory & "\Data"
                AFF.i_data = 1
            Else
                'Répertoire personnalisé
                If LblData.Text = String.Empty Then
                    MessageBox.Show("Erreur lors de la lecture du champ de texte concernant le répertoire des données.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Verif = False
                Else

                    ' A custom path equal to the software's Data folder is recorded as the default
                    ' choice (1) rather than as a custom one.
                    If LblData.Text = (Directory.GetCurrentDirectory & "\Data") Then
                        AFF.msgData = LblData.Text
                        AFF.i_data = 1
                    Else
                        AFF.msgData = LblData.Text
                        AFF.i_data = 2
                    End If

                End If
            End If

            'Options de stockage des notes de calcul

            If RbtnResultDefaut.Checked = True Then
                'Répertoire du logiciel
                AFF.msgResult = Directory.GetCurrentDirectory & "\Note_de_calcul"
                AFF.i_result = 1
            Else
                'Répertoire personnalisé
                If lblResult.Text = String.Empty Then
                    MessageBox.Show("Erreur lors de la lecture du champ de texte concernant le répertoire des données.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Verif = False

                Else
                    ' A custom path equal to the software's Note_de_calcul folder is recorded as
                    ' the default choice (1), as for the data folder.
                    If lblResult.Text = (Directory.GetCurrentDirectory & "\Note_de_calcul") Then
                        AFF.msgResult = lblResult.Text
                        AFF.i_result = 1
                    Else
                        AFF.msgResult = lblResult.Text
                        AFF.i_result = 2
                    End If

                End If
            End If


            'Rédacteur et chantier
            If TxtRedacteur.Text = String.Empty Then
                ' An empty name is replaced by "A_definir" so that the line written for it is
                ' never blank.
                AFF.Redacteur = "A_definir"
            Else
                AFF.Redacteur = TxtRedacteur.Text
            End If

            If TxtChantier.Text = String.Empty Then
                AFF.Chantier = "A_definir"
            Else
                AFF.Chantier = TxtChantier.Text
            End If

            '2/Onglet Codes de calculs

            'Prise en compte des recommandations professionelles
            If ChkbReco_Fr.Checked = True Then
                AFF.Reco_Fr = True
            Else
                AFF.Reco_Fr = False
            End If

            '3/Onglet Editeur

            If RbtnEditeurInterne.Checked = True Then AFF.Editeur = 1

            ' The three editor buttons share one tab, so at most one is checked. If none is
            ' checked, AFF.Editeur keeps its previous value.
            If RbtnWordPad.Checked = True Then AFF.Editeur = 2

            If RbtnWord.Checked = True Then AFF.Editeur = 3

        Catch ex As Exception
            MessageBox.Show("Erreur lors de la lecture du formulaire, veuillez le corriger" & Environment.NewLine & ex.Message & ex.StackTrace, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Any exception while reading the form counts as a failed check, which keeps the form
            ' open.
            Verif = False
        End Try


    End Sub

    'Affichage des valeurs par défaut du logiciel
    Private Sub Affichage()

        'Stockage des données dans le formulaire
        'Rédacteur et chantier
        TxtChantier.Text = AFF.Chantier
        TxtRedacteur.Text = AFF.Redacteur

        'Repertoire de sauvegarde des notes de calculs
        If AFF.i_result = 1 Then
            ' Any value other than 1 selects the custom folder.
            RbtnResultDefaut.Checked = True
        Else : RbtnResultPerso.Checked = True
        End If


        'Repertoire de sauvegarde des données
        If AFF.i_data = 1 Then
            RbtnDatadefaut.Checked = True
        Else : RbtndataPerso.Checked = True
        End If

        ' Setting the radio buttons above fires their CheckedChanged handlers, and the default one
        ' rewrites the label with the software folder. The stored paths are therefore copied only
        ' afterwards, so the labels show the saved values.
        LblData.Text = AFF.msgData
        lblResult.Text = AFF.msgResult


        'Onglet Codes de calculs

        'Recommandations professionnelles
        If AFF.Reco_Fr = True Then
            ChkbReco_Fr.Checked = True
        Else : ChkbReco_Fr.Checked = False
        End If

        'Type d'éditeur pour la note de calcul
        'Editeur 1 de base
        Select Case AFF.Editeur
            ' Editor codes are 1 for the internal editor, 2 for WordPad and 3 for Word. Any other
            ' value leaves the buttons as they are.
            Case 1
                RbtnEditeurInterne.Checked = True
            Case 2
                RbtnWordPad.Checked = True
            Case 3
                RbtnWord.Checked = True
        End Select

    End Sub

    'Ecriture du fichier de configuration Ini
    Public Sub Ecriture_fichier_Cfg_Ini(ByVal filename As String)

        'filename = ex: "cfg_PlancherBA_EC2.ini" dans le répertoire du logiciel
        'puisqu'il n'est pas assurer de pouvoir écrire dans le répertoire du logiciel, utiliser si possible;
        ': Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)

        Dim sw As StreamWriter = Nothing

        Try
            'on stocke les données personnalisées dans un fichier Ini
            sw = File.CreateText(filename)

            'remplit le fichier
            sw.WriteLine("Fichier des valeurs par défauts Plancher BA EC2")
            sw.WriteLine("Onglet Général")
            sw.WriteLine(AFF.Redacteur)
            sw.WriteLine(AFF.Chantier)
            sw.WriteLine(AFF.msgResult)
            sw.WriteLine(AFF.msgData)
            ' Both folder choices share one line separated by a space, with the result choice
            ' first and the data choice second (for example "1 2").
            sw.WriteLine(AFF.i_result & " " & AFF.i_data)
            sw.WriteLine("Onglet codes de calcul")
            ' The Boolean is written as its text form, "True" or "False".
            sw.WriteLine(AFF.Reco_Fr)
            sw.WriteLine("Onglet Editeur")
            sw.WriteLine(AFF.Editeur)

            'on vide le buffer sur le fichier
            sw.Flush()

        Catch ex As Exception

            Dim msg As String


            msg = "Le fichier n'a pas pu être ouvert ou écrit" & Environment.NewLine & _
            "Vérifiez que le nom du fichier et son chemin d'accès soient exact" & Environment.NewLine & Environment.NewLine & _
            "Exception: " & ex.Message

            'Affiche le message
            MessageBox.Show(msg, "Module écriture fichier configuration", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' The stream is closed even after a write error, so the file is not left locked.
            If sw IsNot Nothing Then

                'on ferme le flux
                sw.Close()

            End If
        End Try

    End Sub

#End Region

#Region "Contrôle Notes de calcul"

    'Changement du répertoire avec bouton Modifier
    Private Sub BtnResultModif_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnResultModif.Click

        Try

            With FolderBrowserDialog1
                .RootFolder = Environment.SpecialFolder.Desktop
                .Description = "Selectionnez le répertoire pour les notes de calcul"
                .ShowNewFolderButton = True

                If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                    ' An OK result with an empty path leaves the previous label unchanged.
                    If .SelectedPath = String.Empty Then
                        MessageBox.Show("Aucune sélection", "Modification de répertoire ...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        lblResult.Text = .SelectedPath
                    End If

                End If

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Modification de répertoire ...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub
    'Radio button défaut
    Private Sub RbtnResultDefaut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnResultDefaut.CheckedChanged

        ' CheckedChanged also fires when the button is unchecked, so only the checked state resets
        ' the path and disables Modifier.
        If RbtnResultDefaut.Checked Then
            BtnResultModif.Enabled = False
            'Le répertoire par défaut de sauvegarde est le sous répertoire du logiciel
            lblResult.Text = Directory.GetCurrentDirectory & "\Note_de_calcul"
        End If

    End Sub

    'radio button repertoire perso ---> activation des boutons
    Private Sub RbtnResultPerso_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnResultPerso.CheckedChanged

        ' Enabling Modifier here is what lets the user browse only while the custom option is
        ' chosen.
        If RbtnResultPerso.Checked Then
            BtnResultModif.Enabled = True
            BtnResultModif.Focus()
        End If

    End Sub

#End Region

#Region "Contrôle Données ---> fichiers XML"

    'lorsque le répertoire est le répertoire logiciel
    Private Sub RbtnDatadefaut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtnDatadefaut.CheckedChanged

        If RbtnDatadefaut.Checked Then
            BtnDataModif.Enabled = False
            LblData.Text = Directory.GetCurrentDirectory & "\Data"
        End If

    End Sub

    'lorsque le répertoire est défini perso.
    Private Sub RbtndataPerso_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RbtndataPerso.CheckedChanged

        If RbtndataPerso.Checked Then
            BtnDataModif.Enabled = True
            BtnDataModif.Focus()
        End If

    End Sub

    'Modification du lien de répertoire par parcourt
    Private Sub BtnDataModif_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDataModif.Click

        Try

            With FolderBrowserDialog1
                .RootFolder = Environment.SpecialFolder.Desktop
                .Description = "Selectionnez le répertoire pour les fichiers de données"
                .ShowNewFolderButton = True

                If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                    If .SelectedPath = String.Empty Then
                        MessageBox.Show("Aucune sélection", "Modification de répertoire ...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        LblData.Text = .SelectedPath
                    End If

                End If

            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Modification de répertoire ...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

#End Region

    'OK lorsque la validation est faite
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click

        Dim Verif As Boolean = True

        Try

            'Vérification des saisies, si Verif = False, on ne quitte pas le formulaire
            Call Lecture(Verif)
            ' OK keeps the values in AFF for the session but does not write the configuration
            ' file.
            If Verif = False Then Exit Sub

            'On ferme le formulaire
            Me.Dispose()
            Me.Close()

        Catch ex As Exception
            MessageBox.Show("Erreur lors de la lecture du formulaire:  " & Environment.NewLine & ex.Message & ex.StackTrace, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    'Help recommandations françaises
    Private Sub BtnHlpRecoFr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHlpRecoFr.Click

        Dim Form_aide As New frmAide

        'Option ouvre le fichier d'aide dans la case 28
        AFF.FichierAide = 28
        Form_aide.Show()

    End Sub

    'Help CPT_Predal
    Private Sub BtnHlpCPT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHlpCPT.Click

        Dim Form_aide As New frmAide

        'Option ouvre le fichier d'aide dans la case 29
        AFF.FichierAide = 29
        Form_aide.Show()

    End Sub

    Private Sub lblResult_Click(sender As Object, e As EventArgs) Handles lblResult.Click

    End Sub
End Class
