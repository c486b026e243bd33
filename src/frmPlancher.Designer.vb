<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlancher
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlancher))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.mnuFichier = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.QuitterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGeometrie = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCharge = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMateriaux = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFerraillage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuModelisation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCalcul = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResultat = New System.Windows.Forms.ToolStripMenuItem()
        Me.NoteDeCalculToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CourbesDesMomentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanFerraillageHautToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanFerraillageBasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanCalepinagePrédallesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrédallesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanArmaturesSurPrédallesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanFerraillageSupérieurSurPrédallesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOutils = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu1CalculatriceW = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu1Comb_BarHA = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu1Car_TS_ADETS = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu1Calculette_BarHA_TS = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuConfiguration = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAffichage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAide = New System.Windows.Forms.ToolStripMenuItem()
        Me.Manuel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigurationDuLogicielToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Config_Ndc_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.btnNouveauProjet = New System.Windows.Forms.ToolStripButton()
        Me.btnProjetExistant = New System.Windows.Forms.ToolStripButton()
        Me.btnSaveProjetExistant = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnImprimer = New System.Windows.Forms.ToolStripButton()
        Me.btnVisualiser = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.BtnCalcW = New System.Windows.Forms.ToolStripButton()
        Me.btnAide = New System.Windows.Forms.ToolStripButton()
        Me.btnCalepinagePredal = New System.Windows.Forms.ToolStripButton()
        Me.btnFerInf = New System.Windows.Forms.ToolStripButton()
        Me.btnFerSup = New System.Windows.Forms.ToolStripButton()
        Me.BtnPredal = New System.Windows.Forms.ToolStripButton()
        Me.btnPredalPrecedent = New System.Windows.Forms.ToolStripButton()
        Me.btnPredalSuivant = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFichier, Me.mnuGeometrie, Me.mnuCharge, Me.mnuMateriaux, Me.mnuFerraillage, Me.mnuModelisation, Me.mnuCalcul, Me.mnuResultat, Me.mnuOutils, Me.MnuConfiguration, Me.mnuAffichage, Me.mnuAide, Me.ToolStripMenuItem1})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1056, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'mnuFichier
        '
        Me.mnuFichier.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.ToolStripSeparator3, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripSeparator4, Me.QuitterToolStripMenuItem})
        Me.mnuFichier.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.mnuFichier.Name = "mnuFichier"
        Me.mnuFichier.Size = New System.Drawing.Size(54, 20)
        Me.mnuFichier.Text = "&Fichier"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.NewToolStripMenuItem.Text = "&Nouveau"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.OpenToolStripMenuItem.Text = "&Ouvrir"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(167, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SaveToolStripMenuItem.Text = "&Enregistrer"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SaveAsToolStripMenuItem.Text = "Enregistrer &sous"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(167, 6)
        '
        'QuitterToolStripMenuItem
        '
        Me.QuitterToolStripMenuItem.Name = "QuitterToolStripMenuItem"
        Me.QuitterToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.QuitterToolStripMenuItem.Text = "Quitter"
        '
        'mnuGeometrie
        '
        Me.mnuGeometrie.Name = "mnuGeometrie"
        Me.mnuGeometrie.Size = New System.Drawing.Size(74, 20)
        Me.mnuGeometrie.Text = "Géométrie"
        '
        'mnuCharge
        '
        Me.mnuCharge.Name = "mnuCharge"
        Me.mnuCharge.Size = New System.Drawing.Size(62, 20)
        Me.mnuCharge.Text = "Charges"
        '
        'mnuMateriaux
        '
        Me.mnuMateriaux.Name = "mnuMateriaux"
        Me.mnuMateriaux.Size = New System.Drawing.Size(72, 20)
        Me.mnuMateriaux.Text = "Matériaux"
        '
        'mnuFerraillage
        '
        Me.mnuFerraillage.Name = "mnuFerraillage"
        Me.mnuFerraillage.Size = New System.Drawing.Size(73, 20)
        Me.mnuFerraillage.Text = "Ferraillage"
        '
        'mnuModelisation
        '
        Me.mnuModelisation.Name = "mnuModelisation"
        Me.mnuModelisation.Size = New System.Drawing.Size(88, 20)
        Me.mnuModelisation.Text = "Modélisation"
        '
        'mnuCalcul
        '
        Me.mnuCalcul.Name = "mnuCalcul"
        Me.mnuCalcul.Size = New System.Drawing.Size(52, 20)
        Me.mnuCalcul.Text = "Calcul"
        '
        'mnuResultat
        '
        Me.mnuResultat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NoteDeCalculToolStripMenuItem, Me.CourbesDesMomentsToolStripMenuItem, Me.PlanFerraillageHautToolStripMenuItem, Me.PlanFerraillageBasToolStripMenuItem, Me.PlanCalepinagePrédallesToolStripMenuItem, Me.PrédallesToolStripMenuItem, Me.PlanArmaturesSurPrédallesToolStripMenuItem, Me.PlanFerraillageSupérieurSurPrédallesToolStripMenuItem})
        Me.mnuResultat.Name = "mnuResultat"
        Me.mnuResultat.Size = New System.Drawing.Size(66, 20)
        Me.mnuResultat.Text = "Résultats"
        '
        'NoteDeCalculToolStripMenuItem
        '
        Me.NoteDeCalculToolStripMenuItem.Name = "NoteDeCalculToolStripMenuItem"
        Me.NoteDeCalculToolStripMenuItem.Size = New System.Drawing.Size(273, 22)
        Me.NoteDeCalculToolStripMenuItem.Text = "Note de calcul"
        '
        'CourbesDesMomentsToolStripMenuItem
        '
        Me.CourbesDesMomentsToolStripMenuItem.Name = "CourbesDesMomentsToolStripMenuItem"
        Me.CourbesDesMomentsToolStripMenuItem.Size = New System.Drawing.Size(273, 22)
        Me.CourbesDesMomentsToolStripMenuItem.Text = "Courbes des Moments"
        '
        'PlanFerraillageHautToolStripMenuItem
        '
        Me.PlanFerraillageHautToolStripMenuItem.Image = My.Resources.Resources.BA_haut
        Me.PlanFerraillageHautToolStripMenuItem.Name = "PlanFerraillageHautToolStripMenuItem"
        Me.PlanFerraillageHautToolStripMenuItem.Size = New System.Drawing.Size(273, 22)
        Me.PlanFerraillageHautToolStripMenuItem.Text = "Plan Ferraillage - Armatures hautes"
        '
        'PlanFerraillageBasToolStripMenuItem
        '
        Me.PlanFerraillageBasToolStripMenuItem.Image = My.Resources.Resources.BA_bas
        Me.PlanFerraillageBasToolStripMenuItem.Name = "PlanFerraillageBasToolStripMenuItem"
        Me.PlanFerraillageBasToolStripMenuItem.Size = New System.Drawing.Size(273, 22)
        Me.PlanFerraillageBasToolStripMenuItem.Text = "Plan Ferraillage - Armatures basses"
        '
        'PlanCalepinagePrédallesToolStripMenuItem
        '
        Me.PlanCalepinagePrédallesToolStripMenuItem.Name = "PlanCalepinagePrédallesToolStripMenuItem"
        Me.PlanCalepinagePrédallesToolStripMenuItem.Size = New System.Drawing.Size(273, 22)
        Me.PlanCalepinagePrédallesToolStripMenuItem.Text = "Plan Calepinage prédalles"
        '
        'PrédallesToolStripMenuItem
        '
        Me.PrédallesToolStripMenuItem.Name = "PrédallesToolStripMenuItem"
        Me.PrédallesToolStripMenuItem.Size = New System.Drawing.Size(273, 22)
        Me.PrédallesToolStripMenuItem.Text = "Calepin prédalles"
        '
        'PlanArmaturesSurPrédallesToolStripMenuItem
        '
        Me.PlanArmaturesSurPrédallesToolStripMenuItem.Image = My.Resources.Resources.BA_bas
        Me.PlanArmaturesSurPrédallesToolStripMenuItem.Name = "PlanArmaturesSurPrédallesToolStripMenuItem"
        Me.PlanArmaturesSurPrédallesToolStripMenuItem.Size = New System.Drawing.Size(273, 22)
        Me.PlanArmaturesSurPrédallesToolStripMenuItem.Text = "Plan ferraillage inférieur sur prédalles"
        '
        'PlanFerraillageSupérieurSurPrédallesToolStripMenuItem
        '
        Me.PlanFerraillageSupérieurSurPrédallesToolStripMenuItem.Image = My.Resources.Resources.BA_haut
        Me.PlanFerraillageSupérieurSurPrédallesToolStripMenuItem.Name = "PlanFerraillageSupérieurSurPrédallesToolStripMenuItem"
        Me.PlanFerraillageSupérieurSurPrédallesToolStripMenuItem.Size = New System.Drawing.Size(273, 22)
        Me.PlanFerraillageSupérieurSurPrédallesToolStripMenuItem.Text = "Plan ferraillage supérieur sur prédalles"
        '
        'mnuOutils
        '
        Me.mnuOutils.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu1CalculatriceW, Me.mnu1Comb_BarHA, Me.mnu1Car_TS_ADETS, Me.mnu1Calculette_BarHA_TS})
        Me.mnuOutils.Name = "mnuOutils"
        Me.mnuOutils.Size = New System.Drawing.Size(50, 20)
        Me.mnuOutils.Text = "&Outils"
        '
        'mnu1CalculatriceW
        '
        Me.mnu1CalculatriceW.Image = My.Resources.Resources.CalculatriceW
        Me.mnu1CalculatriceW.Name = "mnu1CalculatriceW"
        Me.mnu1CalculatriceW.Size = New System.Drawing.Size(354, 22)
        Me.mnu1CalculatriceW.Text = "Calculatrice Windows"
        Me.mnu1CalculatriceW.ToolTipText = "Pour appel à la calculatrice Windows"
        '
        'mnu1Comb_BarHA
        '
        Me.mnu1Comb_BarHA.Name = "mnu1Comb_BarHA"
        Me.mnu1Comb_BarHA.Size = New System.Drawing.Size(354, 22)
        Me.mnu1Comb_BarHA.Text = "Combinaison des barres HA"
        '
        'mnu1Car_TS_ADETS
        '
        Me.mnu1Car_TS_ADETS.Name = "mnu1Car_TS_ADETS"
        Me.mnu1Car_TS_ADETS.Size = New System.Drawing.Size(354, 22)
        Me.mnu1Car_TS_ADETS.Text = "Caractéristiques des treillis soudés ADETS"
        '
        'mnu1Calculette_BarHA_TS
        '
        Me.mnu1Calculette_BarHA_TS.Name = "mnu1Calculette_BarHA_TS"
        Me.mnu1Calculette_BarHA_TS.Size = New System.Drawing.Size(354, 22)
        Me.mnu1Calculette_BarHA_TS.Text = "Calculette de combinaisons de TS et/ou de barres HA"
        '
        'MnuConfiguration
        '
        Me.MnuConfiguration.Name = "MnuConfiguration"
        Me.MnuConfiguration.Size = New System.Drawing.Size(93, 20)
        Me.MnuConfiguration.Text = "Configuration"
        '
        'mnuAffichage
        '
        Me.mnuAffichage.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarToolStripMenuItem, Me.StatusBarToolStripMenuItem})
        Me.mnuAffichage.Name = "mnuAffichage"
        Me.mnuAffichage.Size = New System.Drawing.Size(70, 20)
        Me.mnuAffichage.Text = "&Affichage"
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckOnClick = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        Me.ToolBarToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.ToolBarToolStripMenuItem.Text = "&Barre d'outils"
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckOnClick = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.StatusBarToolStripMenuItem.Text = "&Barre d'état"
        '
        'mnuAide
        '
        Me.mnuAide.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Manuel, Me.ToolStripSeparator8, Me.AboutToolStripMenuItem})
        Me.mnuAide.Name = "mnuAide"
        Me.mnuAide.Size = New System.Drawing.Size(43, 20)
        Me.mnuAide.Text = "&Aide"
        '
        'Manuel
        '
        Me.Manuel.Image = CType(resources.GetObject("Manuel.Image"), System.Drawing.Image)
        Me.Manuel.ImageTransparentColor = System.Drawing.Color.Black
        Me.Manuel.Name = "Manuel"
        Me.Manuel.Size = New System.Drawing.Size(179, 22)
        Me.Manuel.Text = "Manuel d'utilisation"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(176, 6)
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.AboutToolStripMenuItem.Text = "&À propos de ..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem, Me.ConfigurationDuLogicielToolStripMenuItem, Me.Config_Ndc_ToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(12, 20)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(355, 22)
        Me.ExitToolStripMenuItem.Text = "&Quitter"
        '
        'ConfigurationDuLogicielToolStripMenuItem
        '
        Me.ConfigurationDuLogicielToolStripMenuItem.Name = "ConfigurationDuLogicielToolStripMenuItem"
        Me.ConfigurationDuLogicielToolStripMenuItem.Size = New System.Drawing.Size(355, 22)
        Me.ConfigurationDuLogicielToolStripMenuItem.Text = "Configuration du logiciel"
        '
        'Config_Ndc_ToolStripMenuItem
        '
        Me.Config_Ndc_ToolStripMenuItem.Name = "Config_Ndc_ToolStripMenuItem"
        Me.Config_Ndc_ToolStripMenuItem.Size = New System.Drawing.Size(355, 22)
        Me.Config_Ndc_ToolStripMenuItem.Text = "Configuration de la note de calcul"
        Me.Config_Ndc_ToolStripMenuItem.ToolTipText = "Pour afficher ou pas certains détails dans la note de calcul"
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNouveauProjet, Me.btnProjetExistant, Me.btnSaveProjetExistant, Me.ToolStripSeparator1, Me.btnImprimer, Me.btnVisualiser, Me.ToolStripSeparator2, Me.BtnCalcW, Me.btnAide, Me.btnCalepinagePredal, Me.btnFerInf, Me.btnFerSup, Me.BtnPredal, Me.btnPredalPrecedent, Me.btnPredalSuivant})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(1056, 25)
        Me.ToolStrip.TabIndex = 6
        Me.ToolStrip.Text = "ToolStrip"
        '
        'btnNouveauProjet
        '
        Me.btnNouveauProjet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNouveauProjet.Image = CType(resources.GetObject("btnNouveauProjet.Image"), System.Drawing.Image)
        Me.btnNouveauProjet.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnNouveauProjet.Name = "btnNouveauProjet"
        Me.btnNouveauProjet.Size = New System.Drawing.Size(23, 22)
        Me.btnNouveauProjet.Text = "Nouveau"
        '
        'btnProjetExistant
        '
        Me.btnProjetExistant.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnProjetExistant.Image = CType(resources.GetObject("btnProjetExistant.Image"), System.Drawing.Image)
        Me.btnProjetExistant.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnProjetExistant.Name = "btnProjetExistant"
        Me.btnProjetExistant.Size = New System.Drawing.Size(23, 22)
        Me.btnProjetExistant.Text = "Ouvrir"
        '
        'btnSaveProjetExistant
        '
        Me.btnSaveProjetExistant.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSaveProjetExistant.Image = CType(resources.GetObject("btnSaveProjetExistant.Image"), System.Drawing.Image)
        Me.btnSaveProjetExistant.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnSaveProjetExistant.Name = "btnSaveProjetExistant"
        Me.btnSaveProjetExistant.Size = New System.Drawing.Size(23, 22)
        Me.btnSaveProjetExistant.Text = "Enregistrer"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnImprimer
        '
        Me.btnImprimer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnImprimer.Image = CType(resources.GetObject("btnImprimer.Image"), System.Drawing.Image)
        Me.btnImprimer.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnImprimer.Name = "btnImprimer"
        Me.btnImprimer.Size = New System.Drawing.Size(23, 22)
        Me.btnImprimer.Text = "Imprimer"
        '
        'btnVisualiser
        '
        Me.btnVisualiser.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnVisualiser.Image = CType(resources.GetObject("btnVisualiser.Image"), System.Drawing.Image)
        Me.btnVisualiser.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnVisualiser.Name = "btnVisualiser"
        Me.btnVisualiser.Size = New System.Drawing.Size(23, 22)
        Me.btnVisualiser.Text = "Aperçu avant impression"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'BtnCalcW
        '
        Me.BtnCalcW.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnCalcW.Image = My.Resources.Resources.CalculatriceW
        Me.BtnCalcW.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnCalcW.Name = "BtnCalcW"
        Me.BtnCalcW.Size = New System.Drawing.Size(23, 22)
        Me.BtnCalcW.Text = "Appel à la calculatrice Windows"
        '
        'btnAide
        '
        Me.btnAide.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAide.Image = CType(resources.GetObject("btnAide.Image"), System.Drawing.Image)
        Me.btnAide.ImageTransparentColor = System.Drawing.Color.Black
        Me.btnAide.Name = "btnAide"
        Me.btnAide.Size = New System.Drawing.Size(23, 22)
        Me.btnAide.Text = "Aide"
        '
        'btnCalepinagePredal
        '
        Me.btnCalepinagePredal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCalepinagePredal.Image = My.Resources.Resources.CalepinagePredalle
        Me.btnCalepinagePredal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCalepinagePredal.Name = "btnCalepinagePredal"
        Me.btnCalepinagePredal.Size = New System.Drawing.Size(23, 22)
        Me.btnCalepinagePredal.Text = " "
        Me.btnCalepinagePredal.ToolTipText = " Cliquez pour afficher le plan de calepinage des prédalles"
        '
        'btnFerInf
        '
        Me.btnFerInf.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFerInf.Image = My.Resources.Resources.BA_bas
        Me.btnFerInf.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFerInf.Name = "btnFerInf"
        Me.btnFerInf.Size = New System.Drawing.Size(23, 22)
        Me.btnFerInf.Text = "Ferraillage Inférieur"
        Me.btnFerInf.ToolTipText = "Cliquez pour faire afficher le plan de Ferraillage des armatures  Inférieures"
        '
        'btnFerSup
        '
        Me.btnFerSup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFerSup.Image = My.Resources.Resources.BA_haut
        Me.btnFerSup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFerSup.Name = "btnFerSup"
        Me.btnFerSup.Size = New System.Drawing.Size(23, 22)
        Me.btnFerSup.ToolTipText = "Cliquez pour faire afficher le plan de Ferraillage des armatures supérieures"
        '
        'BtnPredal
        '
        Me.BtnPredal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.BtnPredal.Image = CType(resources.GetObject("BtnPredal.Image"), System.Drawing.Image)
        Me.BtnPredal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BtnPredal.Name = "BtnPredal"
        Me.BtnPredal.Size = New System.Drawing.Size(23, 22)
        Me.BtnPredal.ToolTipText = "Cliquez pour afficher la 1ère prédalle"
        '
        'btnPredalPrecedent
        '
        Me.btnPredalPrecedent.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPredalPrecedent.Image = My.Resources.Resources.ARW02LT
        Me.btnPredalPrecedent.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPredalPrecedent.Name = "btnPredalPrecedent"
        Me.btnPredalPrecedent.Size = New System.Drawing.Size(23, 22)
        Me.btnPredalPrecedent.Text = "ToolStripButton1"
        Me.btnPredalPrecedent.ToolTipText = "Cliquez pour afficher la prédalle précédente"
        '
        'btnPredalSuivant
        '
        Me.btnPredalSuivant.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPredalSuivant.Image = My.Resources.Resources.ARW02RT
        Me.btnPredalSuivant.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPredalSuivant.Name = "btnPredalSuivant"
        Me.btnPredalSuivant.Size = New System.Drawing.Size(23, 22)
        Me.btnPredalSuivant.Text = "ToolStripButton1"
        Me.btnPredalSuivant.ToolTipText = "Cliquez pour afficher la prédalle suivante"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 566)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1056, 22)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'ToolStripStatusLabel
        '
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        Me.ToolStripStatusLabel.Size = New System.Drawing.Size(27, 17)
        Me.ToolStripStatusLabel.Text = "État"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(127, 20)
        Me.ToolStripMenuItem2.Text = "ToolStripMenuItem2"
        '
        'frmPlancher
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1056, 588)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "frmPlancher"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Plancher BA"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mnuAide As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Manuel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Config_Ndc_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnAide As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnVisualiser As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents btnImprimer As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNouveauProjet As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents btnProjetExistant As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSaveProjetExistant As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFichier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuAffichage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOutils As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMateriaux As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGeometrie As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCharge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCalcul As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFerraillage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResultat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoteDeCalculToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CourbesDesMomentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuModelisation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1CalculatriceW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurationDuLogicielToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlanFerraillageHautToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnFerSup As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFerInf As System.Windows.Forms.ToolStripButton
    Friend WithEvents PlanFerraillageBasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlanCalepinagePrédallesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrédallesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPredalPrecedent As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPredalSuivant As System.Windows.Forms.ToolStripButton
    Friend WithEvents PlanArmaturesSurPrédallesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlanFerraillageSupérieurSurPrédallesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents mnu1Car_TS_ADETS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1Calculette_BarHA_TS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1Comb_BarHA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnCalcW As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents MnuConfiguration As ToolStripMenuItem
    Friend WithEvents btnCalepinagePredal As ToolStripButton
    Friend WithEvents BtnPredal As ToolStripButton
    Friend WithEvents QuitterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
