<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfig))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TbGeneral = New System.Windows.Forms.TabPage()
        Me.TxtChantier = New System.Windows.Forms.TextBox()
        Me.TxtRedacteur = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.LblRedacteur = New System.Windows.Forms.Label()
        Me.GbDonnees = New System.Windows.Forms.GroupBox()
        Me.BtnDataModif = New System.Windows.Forms.Button()
        Me.LblData = New System.Windows.Forms.Label()
        Me.RbtndataPerso = New System.Windows.Forms.RadioButton()
        Me.RbtnDatadefaut = New System.Windows.Forms.RadioButton()
        Me.GbResult = New System.Windows.Forms.GroupBox()
        Me.BtnResultModif = New System.Windows.Forms.Button()
        Me.RbtnResultPerso = New System.Windows.Forms.RadioButton()
        Me.RbtnResultDefaut = New System.Windows.Forms.RadioButton()
        Me.TbCode = New System.Windows.Forms.TabPage()
        Me.BtnHlpCPT = New System.Windows.Forms.Button()
        Me.BtnHlpRecoFr = New System.Windows.Forms.Button()
        Me.ChkbCPT_Predal = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ChkbReco_Fr = New System.Windows.Forms.CheckBox()
        Me.ChkbANF = New System.Windows.Forms.CheckBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.TbEditeur = New System.Windows.Forms.TabPage()
        Me.RbtnWordPad = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.RbtnWord = New System.Windows.Forms.RadioButton()
        Me.RbtnEditeurInterne = New System.Windows.Forms.RadioButton()
        Me.BtnReinit = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BtnSauvegarde = New System.Windows.Forms.Button()
        Me.BtnQuit = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.EP1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TbGeneral.SuspendLayout()
        Me.GbDonnees.SuspendLayout()
        Me.GbResult.SuspendLayout()
        Me.TbCode.SuspendLayout()
        Me.TbEditeur.SuspendLayout()
        CType(Me.EP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TbGeneral)
        Me.TabControl1.Controls.Add(Me.TbCode)
        Me.TabControl1.Controls.Add(Me.TbEditeur)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(578, 412)
        Me.TabControl1.TabIndex = 0
        '
        'TbGeneral
        '
        Me.TbGeneral.Controls.Add(Me.TxtChantier)
        Me.TbGeneral.Controls.Add(Me.TxtRedacteur)
        Me.TbGeneral.Controls.Add(Me.Label22)
        Me.TbGeneral.Controls.Add(Me.LblRedacteur)
        Me.TbGeneral.Controls.Add(Me.GbDonnees)
        Me.TbGeneral.Controls.Add(Me.GbResult)
        Me.TbGeneral.Location = New System.Drawing.Point(4, 22)
        Me.TbGeneral.Name = "TbGeneral"
        Me.TbGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.TbGeneral.Size = New System.Drawing.Size(570, 386)
        Me.TbGeneral.TabIndex = 1
        Me.TbGeneral.Text = "Général"
        Me.TbGeneral.UseVisualStyleBackColor = True
        '
        'TxtChantier
        '
        Me.TxtChantier.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtChantier.Location = New System.Drawing.Point(9, 321)
        Me.TxtChantier.Name = "TxtChantier"
        Me.TxtChantier.Size = New System.Drawing.Size(549, 20)
        Me.TxtChantier.TabIndex = 33
        Me.TxtChantier.Text = "Exemple_1"
        '
        'TxtRedacteur
        '
        Me.TxtRedacteur.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtRedacteur.Location = New System.Drawing.Point(9, 262)
        Me.TxtRedacteur.Name = "TxtRedacteur"
        Me.TxtRedacteur.Size = New System.Drawing.Size(549, 20)
        Me.TxtRedacteur.TabIndex = 32
        Me.TxtRedacteur.Text = "GalvoVel_Ingenierie"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(6, 303)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(58, 13)
        Me.Label22.TabIndex = 31
        Me.Label22.Text = "Chantier:"
        '
        'LblRedacteur
        '
        Me.LblRedacteur.AutoSize = True
        Me.LblRedacteur.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblRedacteur.Location = New System.Drawing.Point(6, 246)
        Me.LblRedacteur.Name = "LblRedacteur"
        Me.LblRedacteur.Size = New System.Drawing.Size(70, 13)
        Me.LblRedacteur.TabIndex = 30
        Me.LblRedacteur.Text = "Rédacteur:"
        '
        'GbDonnees
        '
        Me.GbDonnees.Controls.Add(Me.BtnDataModif)
        Me.GbDonnees.Controls.Add(Me.LblData)
        Me.GbDonnees.Controls.Add(Me.RbtndataPerso)
        Me.GbDonnees.Controls.Add(Me.RbtnDatadefaut)
        Me.GbDonnees.Location = New System.Drawing.Point(6, 126)
        Me.GbDonnees.Name = "GbDonnees"
        Me.GbDonnees.Size = New System.Drawing.Size(558, 100)
        Me.GbDonnees.TabIndex = 24
        Me.GbDonnees.TabStop = False
        Me.GbDonnees.Text = "Répertoire de sauvegarde des fichiers de données:"
        '
        'BtnDataModif
        '
        Me.BtnDataModif.Location = New System.Drawing.Point(179, 42)
        Me.BtnDataModif.Name = "BtnDataModif"
        Me.BtnDataModif.Size = New System.Drawing.Size(75, 23)
        Me.BtnDataModif.TabIndex = 12
        Me.BtnDataModif.Text = "Modifier"
        Me.BtnDataModif.UseVisualStyleBackColor = True
        '
        'LblData
        '
        Me.LblData.AutoEllipsis = True
        Me.LblData.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblData.Location = New System.Drawing.Point(6, 72)
        Me.LblData.Name = "LblData"
        Me.LblData.Size = New System.Drawing.Size(546, 20)
        Me.LblData.TabIndex = 11
        Me.LblData.Text = "C:\users\documents\"
        '
        'RbtndataPerso
        '
        Me.RbtndataPerso.AutoSize = True
        Me.RbtndataPerso.Location = New System.Drawing.Point(6, 45)
        Me.RbtndataPerso.Name = "RbtndataPerso"
        Me.RbtndataPerso.Size = New System.Drawing.Size(136, 17)
        Me.RbtndataPerso.TabIndex = 1
        Me.RbtndataPerso.TabStop = True
        Me.RbtndataPerso.Text = "Répertoire personnalisé"
        Me.RbtndataPerso.UseVisualStyleBackColor = True
        '
        'RbtnDatadefaut
        '
        Me.RbtnDatadefaut.AutoSize = True
        Me.RbtnDatadefaut.Location = New System.Drawing.Point(6, 19)
        Me.RbtnDatadefaut.Name = "RbtnDatadefaut"
        Me.RbtnDatadefaut.Size = New System.Drawing.Size(233, 17)
        Me.RbtnDatadefaut.TabIndex = 0
        Me.RbtnDatadefaut.TabStop = True
        Me.RbtnDatadefaut.Text = "Répertoire par défaut - Répertoire du logiciel"
        Me.RbtnDatadefaut.UseVisualStyleBackColor = True
        '
        'GbResult
        '
        Me.GbResult.Controls.Add(Me.lblResult)
        Me.GbResult.Controls.Add(Me.BtnResultModif)
        Me.GbResult.Controls.Add(Me.RbtnResultPerso)
        Me.GbResult.Controls.Add(Me.RbtnResultDefaut)
        Me.GbResult.Location = New System.Drawing.Point(6, 6)
        Me.GbResult.Name = "GbResult"
        Me.GbResult.Size = New System.Drawing.Size(558, 100)
        Me.GbResult.TabIndex = 23
        Me.GbResult.TabStop = False
        Me.GbResult.Text = "Répertoire de sauvegarde des notes de calcul:"
        '
        'BtnResultModif
        '
        Me.BtnResultModif.Location = New System.Drawing.Point(179, 42)
        Me.BtnResultModif.Name = "BtnResultModif"
        Me.BtnResultModif.Size = New System.Drawing.Size(75, 23)
        Me.BtnResultModif.TabIndex = 12
        Me.BtnResultModif.Text = "Modifier"
        Me.BtnResultModif.UseVisualStyleBackColor = True
        '
        'RbtnResultPerso
        '
        Me.RbtnResultPerso.AutoSize = True
        Me.RbtnResultPerso.Location = New System.Drawing.Point(6, 45)
        Me.RbtnResultPerso.Name = "RbtnResultPerso"
        Me.RbtnResultPerso.Size = New System.Drawing.Size(136, 17)
        Me.RbtnResultPerso.TabIndex = 1
        Me.RbtnResultPerso.TabStop = True
        Me.RbtnResultPerso.Text = "Répertoire personnalisé"
        Me.RbtnResultPerso.UseVisualStyleBackColor = True
        '
        'RbtnResultDefaut
        '
        Me.RbtnResultDefaut.AutoSize = True
        Me.RbtnResultDefaut.Location = New System.Drawing.Point(6, 19)
        Me.RbtnResultDefaut.Name = "RbtnResultDefaut"
        Me.RbtnResultDefaut.Size = New System.Drawing.Size(233, 17)
        Me.RbtnResultDefaut.TabIndex = 0
        Me.RbtnResultDefaut.TabStop = True
        Me.RbtnResultDefaut.Text = "Répertoire par défaut - Répertoire du logiciel"
        Me.RbtnResultDefaut.UseVisualStyleBackColor = True
        '
        'TbCode
        '
        Me.TbCode.Controls.Add(Me.BtnHlpCPT)
        Me.TbCode.Controls.Add(Me.BtnHlpRecoFr)
        Me.TbCode.Controls.Add(Me.ChkbCPT_Predal)
        Me.TbCode.Controls.Add(Me.Label2)
        Me.TbCode.Controls.Add(Me.Label1)
        Me.TbCode.Controls.Add(Me.ChkbReco_Fr)
        Me.TbCode.Controls.Add(Me.ChkbANF)
        Me.TbCode.Controls.Add(Me.RadioButton1)
        Me.TbCode.Location = New System.Drawing.Point(4, 22)
        Me.TbCode.Name = "TbCode"
        Me.TbCode.Size = New System.Drawing.Size(570, 386)
        Me.TbCode.TabIndex = 2
        Me.TbCode.Text = "Codes de calcul"
        Me.TbCode.UseVisualStyleBackColor = True
        '
        'BtnHlpCPT
        '
        Me.BtnHlpCPT.AutoSize = True
        Me.BtnHlpCPT.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpCPT.FlatAppearance.BorderSize = 0
        Me.BtnHlpCPT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpCPT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpCPT.Image = Global.Plancher_BA_EC2.My.Resources.Resources.aide
        Me.BtnHlpCPT.Location = New System.Drawing.Point(425, 212)
        Me.BtnHlpCPT.Name = "BtnHlpCPT"
        Me.BtnHlpCPT.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpCPT.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.BtnHlpCPT, "Cliquez pour afficher l'aide")
        Me.BtnHlpCPT.UseVisualStyleBackColor = True
        '
        'BtnHlpRecoFr
        '
        Me.BtnHlpRecoFr.AutoSize = True
        Me.BtnHlpRecoFr.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpRecoFr.FlatAppearance.BorderSize = 0
        Me.BtnHlpRecoFr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpRecoFr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpRecoFr.Image = Global.Plancher_BA_EC2.My.Resources.Resources.aide
        Me.BtnHlpRecoFr.Location = New System.Drawing.Point(378, 124)
        Me.BtnHlpRecoFr.Name = "BtnHlpRecoFr"
        Me.BtnHlpRecoFr.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpRecoFr.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.BtnHlpRecoFr, "Cliquez pour afficher l'aide")
        Me.BtnHlpRecoFr.UseVisualStyleBackColor = True
        '
        'ChkbCPT_Predal
        '
        Me.ChkbCPT_Predal.AutoSize = True
        Me.ChkbCPT_Predal.Checked = True
        Me.ChkbCPT_Predal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkbCPT_Predal.Enabled = False
        Me.ChkbCPT_Predal.Location = New System.Drawing.Point(40, 218)
        Me.ChkbCPT_Predal.Name = "ChkbCPT_Predal"
        Me.ChkbCPT_Predal.Size = New System.Drawing.Size(379, 17)
        Me.ChkbCPT_Predal.TabIndex = 5
        Me.ChkbCPT_Predal.Text = "complété par CPT Prédalles préfabriquées – Titre II - Cahier CSTB 04/2016"
        Me.ChkbCPT_Predal.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 177)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Prédalle :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Tout type de dalle :"
        '
        'ChkbReco_Fr
        '
        Me.ChkbReco_Fr.AutoSize = True
        Me.ChkbReco_Fr.Location = New System.Drawing.Point(40, 130)
        Me.ChkbReco_Fr.Name = "ChkbReco_Fr"
        Me.ChkbReco_Fr.Size = New System.Drawing.Size(332, 17)
        Me.ChkbReco_Fr.TabIndex = 2
        Me.ChkbReco_Fr.Text = "complété par les Recommandations Professionnelles - Mars 2007"
        Me.ToolTip1.SetToolTip(Me.ChkbReco_Fr, "A cocher si vous souhaitez la prise en compte des recommandations professionnelles")
        Me.ChkbReco_Fr.UseVisualStyleBackColor = True
        '
        'ChkbANF
        '
        Me.ChkbANF.AutoSize = True
        Me.ChkbANF.Checked = True
        Me.ChkbANF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkbANF.Enabled = False
        Me.ChkbANF.Location = New System.Drawing.Point(40, 83)
        Me.ChkbANF.Name = "ChkbANF"
        Me.ChkbANF.Size = New System.Drawing.Size(292, 17)
        Me.ChkbANF.TabIndex = 1
        Me.ChkbANF.Text = "complété par l'Annexe Nationale Française  -  Mars 2016"
        Me.ChkbANF.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(40, 42)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(267, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Eurocode 2 (EN1992-1-1 : 2004 AC2008  AC 2010)"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'TbEditeur
        '
        Me.TbEditeur.Controls.Add(Me.RbtnWordPad)
        Me.TbEditeur.Controls.Add(Me.Label13)
        Me.TbEditeur.Controls.Add(Me.RbtnWord)
        Me.TbEditeur.Controls.Add(Me.RbtnEditeurInterne)
        Me.TbEditeur.Location = New System.Drawing.Point(4, 22)
        Me.TbEditeur.Name = "TbEditeur"
        Me.TbEditeur.Size = New System.Drawing.Size(570, 386)
        Me.TbEditeur.TabIndex = 3
        Me.TbEditeur.Text = "Editeur"
        Me.TbEditeur.UseVisualStyleBackColor = True
        '
        'RbtnWordPad
        '
        Me.RbtnWordPad.AutoSize = True
        Me.RbtnWordPad.Location = New System.Drawing.Point(24, 123)
        Me.RbtnWordPad.Name = "RbtnWordPad"
        Me.RbtnWordPad.Size = New System.Drawing.Size(233, 17)
        Me.RbtnWordPad.TabIndex = 38
        Me.RbtnWordPad.Text = "WordPad - implanté de base avec Windows"
        Me.RbtnWordPad.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(21, 25)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(362, 15)
        Me.Label13.TabIndex = 33
        Me.Label13.Text = "Choix de l'éditeur pour l'affichage de la note de calcul :"
        '
        'RbtnWord
        '
        Me.RbtnWord.AutoSize = True
        Me.RbtnWord.Location = New System.Drawing.Point(24, 171)
        Me.RbtnWord.Name = "RbtnWord"
        Me.RbtnWord.Size = New System.Drawing.Size(215, 17)
        Me.RbtnWord.TabIndex = 2
        Me.RbtnWord.Text = "Word de Microsoft - Version quelconque"
        Me.RbtnWord.UseVisualStyleBackColor = True
        '
        'RbtnEditeurInterne
        '
        Me.RbtnEditeurInterne.AutoSize = True
        Me.RbtnEditeurInterne.Checked = True
        Me.RbtnEditeurInterne.Location = New System.Drawing.Point(24, 77)
        Me.RbtnEditeurInterne.Name = "RbtnEditeurInterne"
        Me.RbtnEditeurInterne.Size = New System.Drawing.Size(143, 17)
        Me.RbtnEditeurInterne.TabIndex = 1
        Me.RbtnEditeurInterne.TabStop = True
        Me.RbtnEditeurInterne.Text = "Editeur interne au logiciel"
        Me.RbtnEditeurInterne.UseVisualStyleBackColor = True
        '
        'BtnReinit
        '
        Me.BtnReinit.Location = New System.Drawing.Point(178, 439)
        Me.BtnReinit.Name = "BtnReinit"
        Me.BtnReinit.Size = New System.Drawing.Size(145, 25)
        Me.BtnReinit.TabIndex = 1
        Me.BtnReinit.Text = "Valeurs par défaut"
        Me.ToolTip1.SetToolTip(Me.BtnReinit, "Attention !!!!  En cliquant sur ce bouton vous rétablissez les valeurs par défaut." &
        "")
        Me.BtnReinit.UseVisualStyleBackColor = True
        '
        'BtnSauvegarde
        '
        Me.BtnSauvegarde.Image = Global.Plancher_BA_EC2.My.Resources.Resources.data
        Me.BtnSauvegarde.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSauvegarde.Location = New System.Drawing.Point(12, 439)
        Me.BtnSauvegarde.Name = "BtnSauvegarde"
        Me.BtnSauvegarde.Size = New System.Drawing.Size(142, 25)
        Me.BtnSauvegarde.TabIndex = 216
        Me.BtnSauvegarde.Text = "Sauvegarder"
        Me.ToolTip1.SetToolTip(Me.BtnSauvegarde, "Sauvegarder les données dans le fichier Ini et quitter le formulaire")
        Me.BtnSauvegarde.UseVisualStyleBackColor = True
        '
        'BtnQuit
        '
        Me.BtnQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnQuit.Location = New System.Drawing.Point(515, 439)
        Me.BtnQuit.Name = "BtnQuit"
        Me.BtnQuit.Size = New System.Drawing.Size(75, 25)
        Me.BtnQuit.TabIndex = 217
        Me.BtnQuit.Text = "Quitter"
        Me.ToolTip1.SetToolTip(Me.BtnQuit, "Quitter le formulaire")
        Me.BtnQuit.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnOK.Image = Global.Plancher_BA_EC2.My.Resources.Resources.valider
        Me.BtnOK.Location = New System.Drawing.Point(413, 440)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(85, 24)
        Me.BtnOK.TabIndex = 218
        Me.BtnOK.Text = "   OK"
        Me.BtnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnOK, "Pour quitter le formulaire en conservant les valeurs renseignées")
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'EP1
        '
        Me.EP1.ContainerControl = Me
        '
        'lblResult
        '
        Me.lblResult.AutoEllipsis = True
        Me.lblResult.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblResult.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblResult.Location = New System.Drawing.Point(6, 68)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(546, 20)
        Me.lblResult.TabIndex = 13
        Me.lblResult.Text = "C:\users\documents\"
        '
        'frmConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnQuit
        Me.ClientSize = New System.Drawing.Size(603, 474)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnQuit)
        Me.Controls.Add(Me.BtnSauvegarde)
        Me.Controls.Add(Me.BtnReinit)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmConfig"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Configuration du logiciel"
        Me.TabControl1.ResumeLayout(False)
        Me.TbGeneral.ResumeLayout(False)
        Me.TbGeneral.PerformLayout()
        Me.GbDonnees.ResumeLayout(False)
        Me.GbDonnees.PerformLayout()
        Me.GbResult.ResumeLayout(False)
        Me.GbResult.PerformLayout()
        Me.TbCode.ResumeLayout(False)
        Me.TbCode.PerformLayout()
        Me.TbEditeur.ResumeLayout(False)
        Me.TbEditeur.PerformLayout()
        CType(Me.EP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TbGeneral As System.Windows.Forms.TabPage
    Friend WithEvents BtnReinit As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents EP1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents BtnSauvegarde As System.Windows.Forms.Button
    Friend WithEvents GbResult As System.Windows.Forms.GroupBox
    Friend WithEvents BtnResultModif As System.Windows.Forms.Button
    Friend WithEvents RbtnResultPerso As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnResultDefaut As System.Windows.Forms.RadioButton
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GbDonnees As System.Windows.Forms.GroupBox
    Friend WithEvents BtnDataModif As System.Windows.Forms.Button
    Friend WithEvents LblData As System.Windows.Forms.Label
    Friend WithEvents RbtndataPerso As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnDatadefaut As System.Windows.Forms.RadioButton
    Friend WithEvents TxtChantier As System.Windows.Forms.TextBox
    Friend WithEvents TxtRedacteur As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents LblRedacteur As System.Windows.Forms.Label
    Friend WithEvents BtnQuit As System.Windows.Forms.Button
    Friend WithEvents TbCode As System.Windows.Forms.TabPage
    Friend WithEvents ChkbReco_Fr As System.Windows.Forms.CheckBox
    Friend WithEvents ChkbANF As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents TbEditeur As System.Windows.Forms.TabPage
    Friend WithEvents RbtnWord As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnEditeurInterne As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents RbtnWordPad As System.Windows.Forms.RadioButton
    Friend WithEvents ChkbCPT_Predal As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtnHlpCPT As System.Windows.Forms.Button
    Friend WithEvents BtnHlpRecoFr As System.Windows.Forms.Button
    Friend WithEvents lblResult As System.Windows.Forms.Label
End Class
