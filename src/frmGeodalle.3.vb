Partial Public Class frmGeodalle
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Pb = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblDalle = New System.Windows.Forms.Label()
        Me.BtnPlus = New System.Windows.Forms.Button()
        Me.BtnMoins = New System.Windows.Forms.Button()
        Me.BtnSuppression = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ChkbAppui_Même_Largeur = New System.Windows.Forms.CheckBox()
        Me.BtnAnnuler = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.ChkbIsostatique = New System.Windows.Forms.CheckBox()
        Me.ChkbAffichePredal = New System.Windows.Forms.CheckBox()
        Me.TxtEpPredal = New System.Windows.Forms.TextBox()
        Me.Txt_Prefa_L = New System.Windows.Forms.TextBox()
        Me.Txt_Prefa_Esp = New System.Windows.Forms.TextBox()
        Me.RbtnEtaiAvec = New System.Windows.Forms.RadioButton()
        Me.RbtnEtatRugueux = New System.Windows.Forms.RadioButton()
        Me.RbtnEtatLisse = New System.Windows.Forms.RadioButton()
        Me.txt_Prefa_Letai = New System.Windows.Forms.TextBox()
        Me.BtnMoinsTremie = New System.Windows.Forms.Button()
        Me.ChkbAppui_Même_Type = New System.Windows.Forms.CheckBox()
        Me.Rbtn_LisseRive_Avec = New System.Windows.Forms.RadioButton()
        Me.TxtAvecLisse_RepGauche = New System.Windows.Forms.TextBox()
        Me.TxtAvecLisse_RepDroit = New System.Windows.Forms.TextBox()
        Me.TxtSansLisse_RepGauche = New System.Windows.Forms.TextBox()
        Me.RbtnRepos_TabA3 = New System.Windows.Forms.RadioButton()
        Me.BtnPlusTrémie = New System.Windows.Forms.Button()
        Me.BtnHlpEtaiement = New System.Windows.Forms.Button()
        Me.BtnHlpReposAppuiPorteur = New System.Windows.Forms.Button()
        Me.BtnHlpPredlaLargeurPreferentielle = New System.Windows.Forms.Button()
        Me.BtnHlpEspPredal = New System.Windows.Forms.Button()
        Me.TxtSansLisse_RepDroit = New System.Windows.Forms.TextBox()
        Me.BtnHlpEpaisseurPredal = New System.Windows.Forms.Button()
        Me.BtnHlpTremie = New System.Windows.Forms.Button()
        Me.BtnHlpRugosite = New System.Windows.Forms.Button()
        Me.BtnHlpAppui = New System.Windows.Forms.Button()
        Me.BtnHlpLx_Ly = New System.Windows.Forms.Button()
        Me.ChkbCloisonBordureTremie = New System.Windows.Forms.CheckBox()
        Me.ChkbChevetre = New System.Windows.Forms.CheckBox()
        Me.rbtn1sens = New System.Windows.Forms.RadioButton()
        Me.Rbtn2sens = New System.Windows.Forms.RadioButton()
        Me.BtnHlpSensPortee = New System.Windows.Forms.Button()
        Me.ChkbPlancherPrefa = New System.Windows.Forms.CheckBox()
        Me.rbtnG_Beton = New System.Windows.Forms.RadioButton()
        Me.rbtnG_Ma = New System.Windows.Forms.RadioButton()
        Me.rbtnH_Ma = New System.Windows.Forms.RadioButton()
        Me.rbtnH_Beton = New System.Windows.Forms.RadioButton()
        Me.rbtnB_Ma = New System.Windows.Forms.RadioButton()
        Me.rbtnB_Beton = New System.Windows.Forms.RadioButton()
        Me.rbtnD_Ma = New System.Windows.Forms.RadioButton()
        Me.rbtnD_Beton = New System.Windows.Forms.RadioButton()
        Me.BtnHlpTravIso = New System.Windows.Forms.Button()
        Me.ChkbMonolithAppui = New System.Windows.Forms.CheckBox()
        Me.BtnTremieAjout = New System.Windows.Forms.Button()
        Me.btnTremieSuppression = New System.Windows.Forms.Button()
        Me.EP1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.BtnAfficherDalle = New System.Windows.Forms.Button()
        Me.TC1 = New System.Windows.Forms.TabControl()
        Me.TbDim = New System.Windows.Forms.TabPage()
        Me.TxtNom = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TxtEp = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtLy = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtLx = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TbAppuis = New System.Windows.Forms.TabPage()
        Me.GbAppuiDroit = New System.Windows.Forms.GroupBox()
        Me.GbAppuiBas = New System.Windows.Forms.GroupBox()
        Me.GbAppuiHaut = New System.Windows.Forms.GroupBox()
        Me.GbAppuiGauche = New System.Windows.Forms.GroupBox()
        Me.TxtL_AppB = New System.Windows.Forms.TextBox()
        Me.TxtL_AppG = New System.Windows.Forms.TextBox()
        Me.TxtL_AppD = New System.Windows.Forms.TextBox()
        Me.TxtL_AppH = New System.Windows.Forms.TextBox()
        Me.PbAppuis = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TbPredal = New System.Windows.Forms.TabPage()
        Me.GbAppuis_Porteurs = New System.Windows.Forms.GroupBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GbRepos = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RbtnRepos_Valeur = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Rbtn_LisseRive_Sans = New System.Windows.Forms.RadioButton()
        Me.GbSurf_Predal = New System.Windows.Forms.GroupBox()
        Me.GbMiseenOeuvre_Predal = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.RbtnEtaiSans = New System.Windows.Forms.RadioButton()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TbTrémies = New System.Windows.Forms.TabPage()
        Me.LblNbTemie = New System.Windows.Forms.Label()
        Me.PbTremie = New System.Windows.Forms.PictureBox()
        Me.TxtTremieLy = New System.Windows.Forms.TextBox()
        Me.lbl10 = New System.Windows.Forms.Label()
        Me.TxtTremieLx = New System.Windows.Forms.TextBox()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.lbl9 = New System.Windows.Forms.Label()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.TxtYA = New System.Windows.Forms.TextBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.TxtXA = New System.Windows.Forms.TextBox()
        Me.Lbl3 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.LblTremieNum2 = New System.Windows.Forms.Label()
        Me.LblTremieNum1 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Nud1 = New System.Windows.Forms.NumericUpDown()
        Me.GbSensPortee = New System.Windows.Forms.GroupBox()
        Me.Label24 = New System.Windows.Forms.Label()
        CType(Me.Pb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TC1.SuspendLayout()
        Me.TbDim.SuspendLayout()
        Me.TbAppuis.SuspendLayout()
        Me.GbAppuiDroit.SuspendLayout()
        Me.GbAppuiBas.SuspendLayout()
        Me.GbAppuiHaut.SuspendLayout()
        Me.GbAppuiGauche.SuspendLayout()
        CType(Me.PbAppuis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TbPredal.SuspendLayout()
        Me.GbAppuis_Porteurs.SuspendLayout()
        Me.GbRepos.SuspendLayout()
        Me.GbSurf_Predal.SuspendLayout()
        Me.GbMiseenOeuvre_Predal.SuspendLayout()
        Me.TbTrémies.SuspendLayout()
        CType(Me.PbTremie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbSensPortee.SuspendLayout()
        Me.SuspendLayout()
        '
        'Pb
        '
        Me.Pb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pb.BackColor = System.Drawing.Color.White
        Me.Pb.Location = New System.Drawing.Point(495, 10)
        Me.Pb.Name = "Pb"
        Me.Pb.Size = New System.Drawing.Size(920, 649)
        Me.Pb.TabIndex = 0
        Me.Pb.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 119)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(134, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Données pour la travée n°:"
        '
        'lblDalle
        '
        Me.lblDalle.BackColor = System.Drawing.Color.White
        Me.lblDalle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDalle.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDalle.Location = New System.Drawing.Point(152, 110)
        Me.lblDalle.Name = "lblDalle"
        Me.lblDalle.Size = New System.Drawing.Size(58, 30)
        Me.lblDalle.TabIndex = 13
        Me.lblDalle.Text = "1"
        Me.lblDalle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'BtnPlus
        '
        Me.BtnPlus.Image = My.Resources.Resources.MISC18
        Me.BtnPlus.Location = New System.Drawing.Point(259, 110)
        Me.BtnPlus.Name = "BtnPlus"
        Me.BtnPlus.Size = New System.Drawing.Size(35, 30)
        Me.BtnPlus.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.BtnPlus, "Afficher la dalle suivante")
        Me.BtnPlus.UseVisualStyleBackColor = True
        '
        'BtnMoins
        '
        Me.BtnMoins.Image = My.Resources.Resources.MISC19
        Me.BtnMoins.Location = New System.Drawing.Point(222, 110)
        Me.BtnMoins.Name = "BtnMoins"
        Me.BtnMoins.Size = New System.Drawing.Size(31, 30)
        Me.BtnMoins.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.BtnMoins, "Afficher la dalle précédente")
        Me.BtnMoins.UseVisualStyleBackColor = True
        Me.BtnMoins.Visible = False
        '
        'BtnSuppression
        '
        Me.BtnSuppression.Image = My.Resources.Resources.delete
        Me.BtnSuppression.Location = New System.Drawing.Point(363, 139)
        Me.BtnSuppression.Name = "BtnSuppression"
        Me.BtnSuppression.Size = New System.Drawing.Size(120, 23)
        Me.BtnSuppression.TabIndex = 21
        Me.BtnSuppression.Text = "Supprimer la dalle"
        Me.BtnSuppression.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnSuppression, "Cliquez pour supprimer la dalle actuellement affichée.")
        Me.BtnSuppression.UseVisualStyleBackColor = True
        '
        'ChkbAppui_Même_Largeur
        '
        Me.ChkbAppui_Même_Largeur.Location = New System.Drawing.Point(228, 35)
        Me.ChkbAppui_Même_Largeur.Name = "ChkbAppui_Même_Largeur"
        Me.ChkbAppui_Même_Largeur.Size = New System.Drawing.Size(225, 34)
        Me.ChkbAppui_Même_Largeur.TabIndex = 16
        Me.ChkbAppui_Même_Largeur.Text = "Tous les appuis ont même largeur. Renseignez l'appui gauche uniquement. "
        Me.ToolTip1.SetToolTip(Me.ChkbAppui_Même_Largeur, "A cocher si c'est le cas - Renseigne une valeur unique.")
        Me.ChkbAppui_Même_Largeur.UseVisualStyleBackColor = True
        '
        'BtnAnnuler
        '
        Me.BtnAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnAnnuler.Image = My.Resources.Resources.Close
        Me.BtnAnnuler.Location = New System.Drawing.Point(157, 635)
        Me.BtnAnnuler.Name = "BtnAnnuler"
        Me.BtnAnnuler.Size = New System.Drawing.Size(117, 24)
        Me.BtnAnnuler.TabIndex = 26
        Me.BtnAnnuler.Text = "  Annuler"
        Me.BtnAnnuler.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnAnnuler, "Quitter le formulaire sans valider les derniers éléments renseignés. Attention: ri" & _
        "sque de pertes de données")
        Me.BtnAnnuler.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Image = My.Resources.Resources.valider
        Me.BtnOK.Location = New System.Drawing.Point(12, 635)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(117, 24)
        Me.BtnOK.TabIndex = 25
        Me.BtnOK.Text = "   OK"
        Me.BtnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnOK, "Valider et quitter le formulaire")
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'ChkbIsostatique
        '
        Me.ChkbIsostatique.AutoSize = True
        Me.ChkbIsostatique.Location = New System.Drawing.Point(10, 52)
        Me.ChkbIsostatique.Name = "ChkbIsostatique"
        Me.ChkbIsostatique.Size = New System.Drawing.Size(113, 17)
        Me.ChkbIsostatique.TabIndex = 30
        Me.ChkbIsostatique.Text = "Travée isostatique"
        Me.ToolTip1.SetToolTip(Me.ChkbIsostatique, "A cocher si la travée renseignée est isostatique")
        Me.ChkbIsostatique.UseVisualStyleBackColor = True
        '
        'ChkbAffichePredal
        '
        Me.ChkbAffichePredal.Location = New System.Drawing.Point(298, 3)
        Me.ChkbAffichePredal.Name = "ChkbAffichePredal"
        Me.ChkbAffichePredal.Size = New System.Drawing.Size(165, 39)
        Me.ChkbAffichePredal.TabIndex = 38
        Me.ChkbAffichePredal.Text = "Affichage du découpage des prédalles avant calcul"
        Me.ToolTip1.SetToolTip(Me.ChkbAffichePredal, "A cocher si vous souhaitezvérifier et amender le découpage des prédalles sur la t" & _
        "ravée avant de lancer le calcul")
        Me.ChkbAffichePredal.UseVisualStyleBackColor = True
        '
        'TxtEpPredal
        '
        Me.TxtEpPredal.Location = New System.Drawing.Point(165, 13)
        Me.TxtEpPredal.Name = "TxtEpPredal"
        Me.TxtEpPredal.Size = New System.Drawing.Size(60, 20)
        Me.TxtEpPredal.TabIndex = 33
        Me.TxtEpPredal.Text = "0"
        Me.ToolTip1.SetToolTip(Me.TxtEpPredal, "Indiquez 0 ou rien du tout pour une dalle pleine")
        '
        'Txt_Prefa_L
        '
        Me.Txt_Prefa_L.Location = New System.Drawing.Point(165, 39)
        Me.Txt_Prefa_L.Name = "Txt_Prefa_L"
        Me.Txt_Prefa_L.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Prefa_L.TabIndex = 40
        Me.Txt_Prefa_L.Text = "0"
        Me.ToolTip1.SetToolTip(Me.Txt_Prefa_L, "Indiquez 0 ou rien du tout pour une dalle pleine")
        '
        'Txt_Prefa_Esp
        '
        Me.Txt_Prefa_Esp.Location = New System.Drawing.Point(165, 65)
        Me.Txt_Prefa_Esp.Name = "Txt_Prefa_Esp"
        Me.Txt_Prefa_Esp.Size = New System.Drawing.Size(60, 20)
        Me.Txt_Prefa_Esp.TabIndex = 45
        Me.Txt_Prefa_Esp.Text = "0"
        Me.ToolTip1.SetToolTip(Me.Txt_Prefa_Esp, "Indiquez 0 ou rien du tout pour une dalle pleine")
        '
        'RbtnEtaiAvec
        '
        Me.RbtnEtaiAvec.AutoSize = True
        Me.RbtnEtaiAvec.Checked = True
        Me.RbtnEtaiAvec.Location = New System.Drawing.Point(12, 42)
        Me.RbtnEtaiAvec.Name = "RbtnEtaiAvec"
        Me.RbtnEtaiAvec.Size = New System.Drawing.Size(331, 17)
        Me.RbtnEtaiAvec.TabIndex = 45
        Me.RbtnEtaiAvec.TabStop = True
        Me.RbtnEtaiAvec.Text = "Avec étaiement intermédiaire - Distance maximale entre étai < 3m"
        Me.ToolTip1.SetToolTip(Me.RbtnEtaiAvec, "Sans étai si distance entre appuis < 3m")
        Me.RbtnEtaiAvec.UseVisualStyleBackColor = True
        '
        'RbtnEtatRugueux
        '
        Me.RbtnEtatRugueux.AutoSize = True
        Me.RbtnEtatRugueux.Checked = True
        Me.RbtnEtatRugueux.Location = New System.Drawing.Point(118, 19)
        Me.RbtnEtatRugueux.Name = "RbtnEtatRugueux"
        Me.RbtnEtatRugueux.Size = New System.Drawing.Size(85, 17)
        Me.RbtnEtatRugueux.TabIndex = 45
        Me.RbtnEtatRugueux.TabStop = True
        Me.RbtnEtatRugueux.Text = "Etat rugueux"
        Me.ToolTip1.SetToolTip(Me.RbtnEtatRugueux, "Surface crantée, striée, etc. ...")
        Me.RbtnEtatRugueux.UseVisualStyleBackColor = True
        '
        'RbtnEtatLisse
        '
        Me.RbtnEtatLisse.AutoSize = True
        Me.RbtnEtatLisse.Location = New System.Drawing.Point(12, 19)
        Me.RbtnEtatLisse.Name = "RbtnEtatLisse"
        Me.RbtnEtatLisse.Size = New System.Drawing.Size(67, 17)
        Me.RbtnEtatLisse.TabIndex = 44
        Me.RbtnEtatLisse.Text = "Etat lisse"
        Me.ToolTip1.SetToolTip(Me.RbtnEtatLisse, "Surface lissée ou laissée telle quelle aprés vibration")
        Me.RbtnEtatLisse.UseVisualStyleBackColor = True
        '
        'txt_Prefa_Letai
        '
        Me.txt_Prefa_Letai.Location = New System.Drawing.Point(349, 41)
        Me.txt_Prefa_Letai.Name = "txt_Prefa_Letai"
        Me.txt_Prefa_Letai.Size = New System.Drawing.Size(36, 20)
        Me.txt_Prefa_Letai.TabIndex = 46
        Me.txt_Prefa_Letai.Text = "0"
        Me.ToolTip1.SetToolTip(Me.txt_Prefa_Letai, "Indiquez 0 ou rien du tout pour une dalle pleine")
        '
        'BtnMoinsTremie
        '
        Me.BtnMoinsTremie.Image = My.Resources.Resources.ARW02LT
        Me.BtnMoinsTremie.Location = New System.Drawing.Point(141, 51)
        Me.BtnMoinsTremie.Name = "BtnMoinsTremie"
        Me.BtnMoinsTremie.Size = New System.Drawing.Size(45, 19)
        Me.BtnMoinsTremie.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.BtnMoinsTremie, "Cliquez pour passer à la trémie précédente ou supprimer toutes les trémies")
        Me.BtnMoinsTremie.UseVisualStyleBackColor = True
        '
        'ChkbAppui_Même_Type
        '
        Me.ChkbAppui_Même_Type.Location = New System.Drawing.Point(228, 83)
        Me.ChkbAppui_Même_Type.Name = "ChkbAppui_Même_Type"
        Me.ChkbAppui_Même_Type.Size = New System.Drawing.Size(225, 39)
        Me.ChkbAppui_Même_Type.TabIndex = 28
        Me.ChkbAppui_Même_Type.Text = "Tous les appuis sont de même type. Renseignez l'appui gauche uniquement."
        Me.ToolTip1.SetToolTip(Me.ChkbAppui_Même_Type, "A cocher si c'est le cas - Renseigne une valeur unique.")
        Me.ChkbAppui_Même_Type.UseVisualStyleBackColor = True
        '
        'Rbtn_LisseRive_Avec
        '
        Me.Rbtn_LisseRive_Avec.AutoSize = True
        Me.Rbtn_LisseRive_Avec.Location = New System.Drawing.Point(12, 19)
        Me.Rbtn_LisseRive_Avec.Name = "Rbtn_LisseRive_Avec"
        Me.Rbtn_LisseRive_Avec.Size = New System.Drawing.Size(281, 17)
        Me.Rbtn_LisseRive_Avec.TabIndex = 51
        Me.Rbtn_LisseRive_Avec.Text = "Etaiement avec lisse de rive - Repos gauche nominal :"
        Me.ToolTip1.SetToolTip(Me.Rbtn_LisseRive_Avec, "A cocher si conforme au tableau A3 du CPT Predalle")
        Me.Rbtn_LisseRive_Avec.UseVisualStyleBackColor = True
        '
        'TxtAvecLisse_RepGauche
        '
        Me.TxtAvecLisse_RepGauche.Location = New System.Drawing.Point(299, 18)
        Me.TxtAvecLisse_RepGauche.Name = "TxtAvecLisse_RepGauche"
        Me.TxtAvecLisse_RepGauche.Size = New System.Drawing.Size(33, 20)
        Me.TxtAvecLisse_RepGauche.TabIndex = 54
        Me.TxtAvecLisse_RepGauche.Text = "0"
        Me.ToolTip1.SetToolTip(Me.TxtAvecLisse_RepGauche, "Indiquez 0 ou rien du tout pour une dalle pleine")
        '
        'TxtAvecLisse_RepDroit
        '
        Me.TxtAvecLisse_RepDroit.Location = New System.Drawing.Point(299, 44)
        Me.TxtAvecLisse_RepDroit.Name = "TxtAvecLisse_RepDroit"
        Me.TxtAvecLisse_RepDroit.Size = New System.Drawing.Size(33, 20)
        Me.TxtAvecLisse_RepDroit.TabIndex = 55
        Me.TxtAvecLisse_RepDroit.Text = "0"
        Me.ToolTip1.SetToolTip(Me.TxtAvecLisse_RepDroit, "Indiquez 0 ou rien du tout pour une dalle pleine")
        '
        'TxtSansLisse_RepGauche
        '
        Me.TxtSansLisse_RepGauche.Location = New System.Drawing.Point(232, 41)
        Me.TxtSansLisse_RepGauche.Name = "TxtSansLisse_RepGauche"
        Me.TxtSansLisse_RepGauche.Size = New System.Drawing.Size(33, 20)
        Me.TxtSansLisse_RepGauche.TabIndex = 52
        Me.TxtSansLisse_RepGauche.Text = "0"
        Me.ToolTip1.SetToolTip(Me.TxtSansLisse_RepGauche, "Indiquez 0 ou rien du tout pour une dalle pleine")
        '
        'RbtnRepos_TabA3
        '
        Me.RbtnRepos_TabA3.AutoSize = True
        Me.RbtnRepos_TabA3.Location = New System.Drawing.Point(9, 19)
        Me.RbtnRepos_TabA3.Name = "RbtnRepos_TabA3"
        Me.RbtnRepos_TabA3.Size = New System.Drawing.Size(212, 17)
        Me.RbtnRepos_TabA3.TabIndex = 50
        Me.RbtnRepos_TabA3.Text = "Suivant tableau A3 - Annexe A du CPT."
        Me.ToolTip1.SetToolTip(Me.RbtnRepos_TabA3, "A cocher si conforme au tableau A3 du CPT Predalle")
        Me.RbtnRepos_TabA3.UseVisualStyleBackColor = True
        '
        'BtnPlusTrémie
        '
        Me.BtnPlusTrémie.Image = My.Resources.Resources.ARW02RT
        Me.BtnPlusTrémie.Location = New System.Drawing.Point(191, 51)
        Me.BtnPlusTrémie.Name = "BtnPlusTrémie"
        Me.BtnPlusTrémie.Size = New System.Drawing.Size(45, 19)
        Me.BtnPlusTrémie.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.BtnPlusTrémie, "Cliquez pour afficher la trémie suivante")
        Me.BtnPlusTrémie.UseVisualStyleBackColor = True
        '
        'BtnHlpEtaiement
        '
        Me.BtnHlpEtaiement.AutoSize = True
        Me.BtnHlpEtaiement.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpEtaiement.FlatAppearance.BorderSize = 0
        Me.BtnHlpEtaiement.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpEtaiement.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpEtaiement.Image = My.Resources.Resources.aide
        Me.BtnHlpEtaiement.Location = New System.Drawing.Point(404, 13)
        Me.BtnHlpEtaiement.Name = "BtnHlpEtaiement"
        Me.BtnHlpEtaiement.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpEtaiement.TabIndex = 48
        Me.ToolTip1.SetToolTip(Me.BtnHlpEtaiement, "Cliquez pour afficher l'aide")
        Me.BtnHlpEtaiement.UseVisualStyleBackColor = True
        '
        'BtnHlpReposAppuiPorteur
        '
        Me.BtnHlpReposAppuiPorteur.AutoSize = True
        Me.BtnHlpReposAppuiPorteur.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpReposAppuiPorteur.FlatAppearance.BorderSize = 0
        Me.BtnHlpReposAppuiPorteur.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpReposAppuiPorteur.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpReposAppuiPorteur.Image = My.Resources.Resources.aide
        Me.BtnHlpReposAppuiPorteur.Location = New System.Drawing.Point(404, 13)
        Me.BtnHlpReposAppuiPorteur.Name = "BtnHlpReposAppuiPorteur"
        Me.BtnHlpReposAppuiPorteur.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpReposAppuiPorteur.TabIndex = 59
        Me.ToolTip1.SetToolTip(Me.BtnHlpReposAppuiPorteur, "Cliquez pour afficher l'aide")
        Me.BtnHlpReposAppuiPorteur.UseVisualStyleBackColor = True
        '
        'BtnHlpPredlaLargeurPreferentielle
        '
        Me.BtnHlpPredlaLargeurPreferentielle.AutoSize = True
        Me.BtnHlpPredlaLargeurPreferentielle.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpPredlaLargeurPreferentielle.FlatAppearance.BorderSize = 0
        Me.BtnHlpPredlaLargeurPreferentielle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpPredlaLargeurPreferentielle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpPredlaLargeurPreferentielle.Image = My.Resources.Resources.aide
        Me.BtnHlpPredlaLargeurPreferentielle.Location = New System.Drawing.Point(260, 37)
        Me.BtnHlpPredlaLargeurPreferentielle.Name = "BtnHlpPredlaLargeurPreferentielle"
        Me.BtnHlpPredlaLargeurPreferentielle.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpPredlaLargeurPreferentielle.TabIndex = 50
        Me.ToolTip1.SetToolTip(Me.BtnHlpPredlaLargeurPreferentielle, "Cliquez pour afficher l'aide")
        Me.BtnHlpPredlaLargeurPreferentielle.UseVisualStyleBackColor = True
        '
        'BtnHlpEspPredal
        '
        Me.BtnHlpEspPredal.AutoSize = True
        Me.BtnHlpEspPredal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpEspPredal.FlatAppearance.BorderSize = 0
        Me.BtnHlpEspPredal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpEspPredal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpEspPredal.Image = My.Resources.Resources.aide
        Me.BtnHlpEspPredal.Location = New System.Drawing.Point(260, 63)
        Me.BtnHlpEspPredal.Name = "BtnHlpEspPredal"
        Me.BtnHlpEspPredal.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpEspPredal.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.BtnHlpEspPredal, "Cliquez pour afficher l'aide")
        Me.BtnHlpEspPredal.UseVisualStyleBackColor = True
        '
        'TxtSansLisse_RepDroit
        '
        Me.TxtSansLisse_RepDroit.Location = New System.Drawing.Point(338, 41)
        Me.TxtSansLisse_RepDroit.Name = "TxtSansLisse_RepDroit"
        Me.TxtSansLisse_RepDroit.Size = New System.Drawing.Size(33, 20)
        Me.TxtSansLisse_RepDroit.TabIndex = 53
        Me.TxtSansLisse_RepDroit.Text = "0"
        Me.ToolTip1.SetToolTip(Me.TxtSansLisse_RepDroit, "Indiquez 0 ou rien du tout pour une dalle pleine")
        '
        'BtnHlpEpaisseurPredal
        '
        Me.BtnHlpEpaisseurPredal.AutoSize = True
        Me.BtnHlpEpaisseurPredal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpEpaisseurPredal.FlatAppearance.BorderSize = 0
        Me.BtnHlpEpaisseurPredal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpEpaisseurPredal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpEpaisseurPredal.Image = My.Resources.Resources.aide
        Me.BtnHlpEpaisseurPredal.Location = New System.Drawing.Point(260, 11)
        Me.BtnHlpEpaisseurPredal.Name = "BtnHlpEpaisseurPredal"
        Me.BtnHlpEpaisseurPredal.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpEpaisseurPredal.TabIndex = 52
        Me.ToolTip1.SetToolTip(Me.BtnHlpEpaisseurPredal, "Cliquez pour afficher l'aide")
        Me.BtnHlpEpaisseurPredal.UseVisualStyleBackColor = True
        '
        'BtnHlpTremie
        '
        Me.BtnHlpTremie.AutoSize = True
        Me.BtnHlpTremie.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpTremie.FlatAppearance.BorderSize = 0
        Me.BtnHlpTremie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpTremie.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpTremie.Image = My.Resources.Resources.aide
        Me.BtnHlpTremie.Location = New System.Drawing.Point(430, 12)
        Me.BtnHlpTremie.Name = "BtnHlpTremie"
        Me.BtnHlpTremie.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpTremie.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.BtnHlpTremie, "Cliquez pour afficher l'aide")
        Me.BtnHlpTremie.UseVisualStyleBackColor = True
        '
        'BtnHlpRugosite
        '
        Me.BtnHlpRugosite.AutoSize = True
        Me.BtnHlpRugosite.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpRugosite.FlatAppearance.BorderSize = 0
        Me.BtnHlpRugosite.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpRugosite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpRugosite.Image = My.Resources.Resources.aide
        Me.BtnHlpRugosite.Location = New System.Drawing.Point(404, 19)
        Me.BtnHlpRugosite.Name = "BtnHlpRugosite"
        Me.BtnHlpRugosite.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpRugosite.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.BtnHlpRugosite, "Cliquez pour afficher l'aide")
        Me.BtnHlpRugosite.UseVisualStyleBackColor = True
        '
        'BtnHlpAppui
        '
        Me.BtnHlpAppui.AutoSize = True
        Me.BtnHlpAppui.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpAppui.FlatAppearance.BorderSize = 0
        Me.BtnHlpAppui.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpAppui.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpAppui.Image = My.Resources.Resources.aide
        Me.BtnHlpAppui.Location = New System.Drawing.Point(430, 5)
        Me.BtnHlpAppui.Name = "BtnHlpAppui"
        Me.BtnHlpAppui.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpAppui.TabIndex = 123
        Me.ToolTip1.SetToolTip(Me.BtnHlpAppui, "Cliquez pour afficher l'aide")
        Me.BtnHlpAppui.UseVisualStyleBackColor = True
        '
        'BtnHlpLx_Ly
        '
        Me.BtnHlpLx_Ly.AutoSize = True
        Me.BtnHlpLx_Ly.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpLx_Ly.FlatAppearance.BorderSize = 0
        Me.BtnHlpLx_Ly.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpLx_Ly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpLx_Ly.Image = My.Resources.Resources.aide
        Me.BtnHlpLx_Ly.Location = New System.Drawing.Point(377, 169)
        Me.BtnHlpLx_Ly.Name = "BtnHlpLx_Ly"
        Me.BtnHlpLx_Ly.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpLx_Ly.TabIndex = 124
        Me.ToolTip1.SetToolTip(Me.BtnHlpLx_Ly, "Cliquez pour afficher l'aide")
        Me.BtnHlpLx_Ly.UseVisualStyleBackColor = True
        '
        'ChkbCloisonBordureTremie
        '
        Me.ChkbCloisonBordureTremie.AutoSize = True
        Me.ChkbCloisonBordureTremie.Location = New System.Drawing.Point(14, 364)
        Me.ChkbCloisonBordureTremie.Name = "ChkbCloisonBordureTremie"
        Me.ChkbCloisonBordureTremie.Size = New System.Drawing.Size(318, 17)
        Me.ChkbCloisonBordureTremie.TabIndex = 123
        Me.ChkbCloisonBordureTremie.Text = "Cloison en bordure de la trémie d'un poids supérieur à 3 kN/ml"
        Me.ToolTip1.SetToolTip(Me.ChkbCloisonBordureTremie, "A cocher si une cloison de poids > 3 kN/ml est implantée en bordure de trémie")
        Me.ChkbCloisonBordureTremie.UseVisualStyleBackColor = True
        '
        'ChkbChevetre
        '
        Me.ChkbChevetre.AutoSize = True
        Me.ChkbChevetre.Location = New System.Drawing.Point(14, 400)
        Me.ChkbChevetre.Name = "ChkbChevetre"
        Me.ChkbChevetre.Size = New System.Drawing.Size(224, 17)
        Me.ChkbChevetre.TabIndex = 124
        Me.ChkbChevetre.Text = "Si chevêtre, obligatoirement de modèle  1 "
        Me.ToolTip1.SetToolTip(Me.ChkbChevetre, "A cocher si vous souhaitez imposé le modèle 1 comme chevêtre (voir aide)")
        Me.ChkbChevetre.UseVisualStyleBackColor = True
        '
        'rbtn1sens
        '
        Me.rbtn1sens.AutoSize = True
        Me.rbtn1sens.Checked = True
        Me.rbtn1sens.Location = New System.Drawing.Point(44, 18)
        Me.rbtn1sens.Name = "rbtn1sens"
        Me.rbtn1sens.Size = New System.Drawing.Size(173, 17)
        Me.rbtn1sens.TabIndex = 31
        Me.rbtn1sens.TabStop = True
        Me.rbtn1sens.Text = "Dalle portant dans un seul sens"
        Me.ToolTip1.SetToolTip(Me.rbtn1sens, "A cocher si la dalle portant dans un seul sens" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Attention:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Valable pour to" & _
        "utes les dalles composant le plancher")
        Me.rbtn1sens.UseVisualStyleBackColor = True
        '
        'Rbtn2sens
        '
        Me.Rbtn2sens.AutoSize = True
        Me.Rbtn2sens.Location = New System.Drawing.Point(263, 18)
        Me.Rbtn2sens.Name = "Rbtn2sens"
        Me.Rbtn2sens.Size = New System.Drawing.Size(161, 17)
        Me.Rbtn2sens.TabIndex = 32
        Me.Rbtn2sens.Text = "Dalle portant dans les 2 sens"
        Me.ToolTip1.SetToolTip(Me.Rbtn2sens, "A cocher si la dalle portant dans les 2 sens - Obligatoire si la dalle porte une c" & _
        "harge ponctuelle ou linéaire de plus de 5 kN/ml")
        Me.Rbtn2sens.UseVisualStyleBackColor = True
        '
        'BtnHlpSensPortee
        '
        Me.BtnHlpSensPortee.AutoSize = True
        Me.BtnHlpSensPortee.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpSensPortee.FlatAppearance.BorderSize = 0
        Me.BtnHlpSensPortee.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpSensPortee.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpSensPortee.Image = My.Resources.Resources.aide
        Me.BtnHlpSensPortee.Location = New System.Drawing.Point(439, 15)
        Me.BtnHlpSensPortee.Name = "BtnHlpSensPortee"
        Me.BtnHlpSensPortee.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpSensPortee.TabIndex = 125
        Me.ToolTip1.SetToolTip(Me.BtnHlpSensPortee, "Cliquez pour afficher l'aide")
        Me.BtnHlpSensPortee.UseVisualStyleBackColor = True
        '
        'ChkbPlancherPrefa
        '
        Me.ChkbPlancherPrefa.AutoSize = True
        Me.ChkbPlancherPrefa.Location = New System.Drawing.Point(10, 88)
        Me.ChkbPlancherPrefa.Name = "ChkbPlancherPrefa"
        Me.ChkbPlancherPrefa.Size = New System.Drawing.Size(124, 17)
        Me.ChkbPlancherPrefa.TabIndex = 125
        Me.ChkbPlancherPrefa.Text = "Plancher préfabriqué"
        Me.ToolTip1.SetToolTip(Me.ChkbPlancherPrefa, "A cocher si le plancher est constitué de prédalles - Active l'onglet ""Prédalle""")
        Me.ChkbPlancherPrefa.UseVisualStyleBackColor = True
        '
        'rbtnG_Beton
        '
        Me.rbtnG_Beton.AutoSize = True
        Me.rbtnG_Beton.Location = New System.Drawing.Point(14, 19)
        Me.rbtnG_Beton.Name = "rbtnG_Beton"
        Me.rbtnG_Beton.Size = New System.Drawing.Size(52, 17)
        Me.rbtnG_Beton.TabIndex = 2
        Me.rbtnG_Beton.Text = "béton"
        Me.ToolTip1.SetToolTip(Me.rbtnG_Beton, "Support béton (poutre, voile, ...)")
        Me.rbtnG_Beton.UseVisualStyleBackColor = True
        '
        'rbtnG_Ma
        '
        Me.rbtnG_Ma.AutoSize = True
        Me.rbtnG_Ma.Checked = True
        Me.rbtnG_Ma.Location = New System.Drawing.Point(105, 19)
        Me.rbtnG_Ma.Name = "rbtnG_Ma"
        Me.rbtnG_Ma.Size = New System.Drawing.Size(80, 17)
        Me.rbtnG_Ma.TabIndex = 3
        Me.rbtnG_Ma.TabStop = True
        Me.rbtnG_Ma.Text = "maçonnerie"
        Me.ToolTip1.SetToolTip(Me.rbtnG_Ma, "Briques, parpaing, etc. ...")
        Me.rbtnG_Ma.UseVisualStyleBackColor = True
        '
        'rbtnH_Ma
        '
        Me.rbtnH_Ma.AutoSize = True
        Me.rbtnH_Ma.Checked = True
        Me.rbtnH_Ma.Location = New System.Drawing.Point(105, 19)
        Me.rbtnH_Ma.Name = "rbtnH_Ma"
        Me.rbtnH_Ma.Size = New System.Drawing.Size(80, 17)
        Me.rbtnH_Ma.TabIndex = 3
        Me.rbtnH_Ma.TabStop = True
        Me.rbtnH_Ma.Text = "maçonnerie"
        Me.ToolTip1.SetToolTip(Me.rbtnH_Ma, "Briques, parpaing, etc. ...")
        Me.rbtnH_Ma.UseVisualStyleBackColor = True
        '
        'rbtnH_Beton
        '
        Me.rbtnH_Beton.AutoSize = True
        Me.rbtnH_Beton.Location = New System.Drawing.Point(14, 19)
        Me.rbtnH_Beton.Name = "rbtnH_Beton"
        Me.rbtnH_Beton.Size = New System.Drawing.Size(52, 17)
        Me.rbtnH_Beton.TabIndex = 2
        Me.rbtnH_Beton.Text = "béton"
        Me.ToolTip1.SetToolTip(Me.rbtnH_Beton, "Support béton (poutre, voile, ...)")
        Me.rbtnH_Beton.UseVisualStyleBackColor = True
        '
        'rbtnB_Ma
        '
        Me.rbtnB_Ma.AutoSize = True
        Me.rbtnB_Ma.Checked = True
        Me.rbtnB_Ma.Location = New System.Drawing.Point(105, 19)
        Me.rbtnB_Ma.Name = "rbtnB_Ma"
        Me.rbtnB_Ma.Size = New System.Drawing.Size(80, 17)
        Me.rbtnB_Ma.TabIndex = 3
        Me.rbtnB_Ma.TabStop = True
        Me.rbtnB_Ma.Text = "maçonnerie"
        Me.ToolTip1.SetToolTip(Me.rbtnB_Ma, "Briques, parpaing, etc. ...")
        Me.rbtnB_Ma.UseVisualStyleBackColor = True
        '
        'rbtnB_Beton
        '
        Me.rbtnB_Beton.AutoSize = True
        Me.rbtnB_Beton.Location = New System.Drawing.Point(14, 19)
        Me.rbtnB_Beton.Name = "rbtnB_Beton"
        Me.rbtnB_Beton.Size = New System.Drawing.Size(52, 17)
        Me.rbtnB_Beton.TabIndex = 2
        Me.rbtnB_Beton.Text = "béton"
        Me.ToolTip1.SetToolTip(Me.rbtnB_Beton, "Support béton (poutre, voile, ...)")
        Me.rbtnB_Beton.UseVisualStyleBackColor = True
        '
        'rbtnD_Ma
        '
        Me.rbtnD_Ma.AutoSize = True
        Me.rbtnD_Ma.Checked = True
        Me.rbtnD_Ma.Location = New System.Drawing.Point(105, 19)
        Me.rbtnD_Ma.Name = "rbtnD_Ma"
        Me.rbtnD_Ma.Size = New System.Drawing.Size(80, 17)
        Me.rbtnD_Ma.TabIndex = 3
        Me.rbtnD_Ma.TabStop = True
        Me.rbtnD_Ma.Text = "maçonnerie"
        Me.ToolTip1.SetToolTip(Me.rbtnD_Ma, "Briques, parpaing, etc. ...")
        Me.rbtnD_Ma.UseVisualStyleBackColor = True
        '
        'rbtnD_Beton
        '
        Me.rbtnD_Beton.AutoSize = True
        Me.rbtnD_Beton.Location = New System.Drawing.Point(14, 19)
        Me.rbtnD_Beton.Name = "rbtnD_Beton"
        Me.rbtnD_Beton.Size = New System.Drawing.Size(52, 17)
        Me.rbtnD_Beton.TabIndex = 2
        Me.rbtnD_Beton.Text = "béton"
        Me.ToolTip1.SetToolTip(Me.rbtnD_Beton, "Support béton (poutre, voile, ...)")
        Me.rbtnD_Beton.UseVisualStyleBackColor = True
        '
        'BtnHlpTravIso
        '
        Me.BtnHlpTravIso.AutoSize = True
        Me.BtnHlpTravIso.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpTravIso.FlatAppearance.BorderSize = 0
        Me.BtnHlpTravIso.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpTravIso.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpTravIso.Image = My.Resources.Resources.aide
        Me.BtnHlpTravIso.Location = New System.Drawing.Point(129, 48)
        Me.BtnHlpTravIso.Name = "BtnHlpTravIso"
        Me.BtnHlpTravIso.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpTravIso.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.BtnHlpTravIso, "Cliquez pour afficher l'aide")
        Me.BtnHlpTravIso.UseVisualStyleBackColor = True
        '
        'ChkbMonolithAppui
        '
        Me.ChkbMonolithAppui.Location = New System.Drawing.Point(20, 347)
        Me.ChkbMonolithAppui.Name = "ChkbMonolithAppui"
        Me.ChkbMonolithAppui.Size = New System.Drawing.Size(225, 39)
        Me.ChkbMonolithAppui.TabIndex = 127
        Me.ChkbMonolithAppui.Text = "Appuis béton de type monolithique"
        Me.ToolTip1.SetToolTip(Me.ChkbMonolithAppui, "A cocher si c'est le cas - Renseigne une valeur unique.")
        Me.ChkbMonolithAppui.UseVisualStyleBackColor = True
        '
        'BtnTremieAjout
        '
        Me.BtnTremieAjout.Location = New System.Drawing.Point(14, 11)
        Me.BtnTremieAjout.Name = "BtnTremieAjout"
        Me.BtnTremieAjout.Size = New System.Drawing.Size(129, 24)
        Me.BtnTremieAjout.TabIndex = 126
        Me.BtnTremieAjout.Text = "Ajouter une trémie"
        Me.ToolTip1.SetToolTip(Me.BtnTremieAjout, "Cliquez sur le bouton pour ajouter une trémie")
        Me.BtnTremieAjout.UseVisualStyleBackColor = True
        '
        'btnTremieSuppression
        '
        Me.btnTremieSuppression.Location = New System.Drawing.Point(164, 11)
        Me.btnTremieSuppression.Name = "btnTremieSuppression"
        Me.btnTremieSuppression.Size = New System.Drawing.Size(129, 24)
        Me.btnTremieSuppression.TabIndex = 127
        Me.btnTremieSuppression.Text = "Supprimer une trémie"
        Me.ToolTip1.SetToolTip(Me.btnTremieSuppression, "Cliquer sur le bouton pour supprimer la trémie affichée")
        Me.btnTremieSuppression.UseVisualStyleBackColor = True
        '
        'EP1
        '
        Me.EP1.ContainerControl = Me
        '
        'BtnAfficherDalle
        '
        Me.BtnAfficherDalle.Location = New System.Drawing.Point(363, 110)
        Me.BtnAfficherDalle.Name = "BtnAfficherDalle"
        Me.BtnAfficherDalle.Size = New System.Drawing.Size(120, 23)
        Me.BtnAfficherDalle.TabIndex = 22
        Me.BtnAfficherDalle.Text = "Afficher la dalle"
        Me.BtnAfficherDalle.UseVisualStyleBackColor = True
        '
        'TC1
        '
        Me.TC1.Controls.Add(Me.TbDim)
        Me.TC1.Controls.Add(Me.TbAppuis)
        Me.TC1.Controls.Add(Me.TbPredal)
        Me.TC1.Controls.Add(Me.TbTrémies)
        Me.TC1.Location = New System.Drawing.Point(13, 162)
        Me.TC1.Name = "TC1"
        Me.TC1.SelectedIndex = 0
        Me.TC1.Size = New System.Drawing.Size(474, 467)
        Me.TC1.TabIndex = 0
        '
        'TbDim
        '
        Me.TbDim.BackColor = System.Drawing.Color.Gainsboro
        Me.TbDim.Controls.Add(Me.BtnHlpTravIso)
        Me.TbDim.Controls.Add(Me.ChkbPlancherPrefa)
        Me.TbDim.Controls.Add(Me.BtnHlpLx_Ly)
        Me.TbDim.Controls.Add(Me.ChkbIsostatique)
        Me.TbDim.Controls.Add(Me.TxtNom)
        Me.TbDim.Controls.Add(Me.Label17)
        Me.TbDim.Controls.Add(Me.Label12)
        Me.TbDim.Controls.Add(Me.Label13)
        Me.TbDim.Controls.Add(Me.TxtEp)
        Me.TbDim.Controls.Add(Me.Label10)
        Me.TbDim.Controls.Add(Me.Label7)
        Me.TbDim.Controls.Add(Me.Label6)
        Me.TbDim.Controls.Add(Me.TxtLy)
        Me.TbDim.Controls.Add(Me.Label3)
        Me.TbDim.Controls.Add(Me.Label2)
        Me.TbDim.Controls.Add(Me.TxtLx)
        Me.TbDim.Controls.Add(Me.Label1)
        Me.TbDim.Location = New System.Drawing.Point(4, 22)
        Me.TbDim.Name = "TbDim"
        Me.TbDim.Padding = New System.Windows.Forms.Padding(3)
        Me.TbDim.Size = New System.Drawing.Size(466, 441)
        Me.TbDim.TabIndex = 0
        Me.TbDim.Text = "Dimensions"
        '
        'TxtNom
        '
        Me.TxtNom.Location = New System.Drawing.Point(137, 11)
        Me.TxtNom.Name = "TxtNom"
        Me.TxtNom.Size = New System.Drawing.Size(207, 20)
        Me.TxtNom.TabIndex = 0
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 14)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(124, 13)
        Me.Label17.TabIndex = 25
        Me.Label17.Text = "Identification de la dalle :"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(210, 240)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(27, 13)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "(cm)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(62, 240)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(76, 13)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "Hauteur dalle :"
        '
        'TxtEp
        '
        Me.TxtEp.Location = New System.Drawing.Point(144, 237)
        Me.TxtEp.Name = "TxtEp"
        Me.TxtEp.Size = New System.Drawing.Size(60, 20)
        Me.TxtEp.TabIndex = 19
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 211)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Epaisseur transversale :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(321, 174)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(21, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "(m)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(156, 174)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(21, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "(m)"
        '
        'TxtLy
        '
        Me.TxtLy.Location = New System.Drawing.Point(255, 171)
        Me.TxtLy.Name = "TxtLy"
        Me.TxtLy.Size = New System.Drawing.Size(60, 20)
        Me.TxtLy.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 174)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Sens Lx:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(201, 174)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Sens Ly:"
        '
        'TxtLx
        '
        Me.TxtLx.Location = New System.Drawing.Point(90, 171)
        Me.TxtLx.Name = "TxtLx"
        Me.TxtLx.Size = New System.Drawing.Size(60, 20)
        Me.TxtLx.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Dimensions entre nus d'appuis:"
        '
        'TbAppuis
        '
        Me.TbAppuis.BackColor = System.Drawing.Color.Gainsboro
        Me.TbAppuis.Controls.Add(Me.Label24)
        Me.TbAppuis.Controls.Add(Me.ChkbMonolithAppui)
        Me.TbAppuis.Controls.Add(Me.GbAppuiDroit)
        Me.TbAppuis.Controls.Add(Me.GbAppuiBas)
        Me.TbAppuis.Controls.Add(Me.GbAppuiHaut)
        Me.TbAppuis.Controls.Add(Me.GbAppuiGauche)
        Me.TbAppuis.Controls.Add(Me.BtnHlpAppui)
        Me.TbAppuis.Controls.Add(Me.ChkbAppui_Même_Type)
        Me.TbAppuis.Controls.Add(Me.TxtL_AppB)
        Me.TbAppuis.Controls.Add(Me.TxtL_AppG)
        Me.TbAppuis.Controls.Add(Me.TxtL_AppD)
        Me.TbAppuis.Controls.Add(Me.TxtL_AppH)
        Me.TbAppuis.Controls.Add(Me.PbAppuis)
        Me.TbAppuis.Controls.Add(Me.ChkbAppui_Même_Largeur)
        Me.TbAppuis.Controls.Add(Me.Label4)
        Me.TbAppuis.Location = New System.Drawing.Point(4, 22)
        Me.TbAppuis.Name = "TbAppuis"
        Me.TbAppuis.Size = New System.Drawing.Size(466, 441)
        Me.TbAppuis.TabIndex = 2
        Me.TbAppuis.Text = "Appuis"
        Me.TbAppuis.ToolTipText = "Valable uniquement pour les travées calculées Isostatiques"
        '
        'GbAppuiDroit
        '
        Me.GbAppuiDroit.Controls.Add(Me.rbtnD_Ma)
        Me.GbAppuiDroit.Controls.Add(Me.rbtnD_Beton)
        Me.GbAppuiDroit.Location = New System.Drawing.Point(228, 222)
        Me.GbAppuiDroit.Name = "GbAppuiDroit"
        Me.GbAppuiDroit.Size = New System.Drawing.Size(200, 53)
        Me.GbAppuiDroit.TabIndex = 126
        Me.GbAppuiDroit.TabStop = False
        Me.GbAppuiDroit.Text = "Appui droit :"
        '
        'GbAppuiBas
        '
        Me.GbAppuiBas.Controls.Add(Me.rbtnB_Ma)
        Me.GbAppuiBas.Controls.Add(Me.rbtnB_Beton)
        Me.GbAppuiBas.Location = New System.Drawing.Point(228, 288)
        Me.GbAppuiBas.Name = "GbAppuiBas"
        Me.GbAppuiBas.Size = New System.Drawing.Size(200, 53)
        Me.GbAppuiBas.TabIndex = 125
        Me.GbAppuiBas.TabStop = False
        Me.GbAppuiBas.Text = "Appui bas :"
        '
        'GbAppuiHaut
        '
        Me.GbAppuiHaut.Controls.Add(Me.rbtnH_Ma)
        Me.GbAppuiHaut.Controls.Add(Me.rbtnH_Beton)
        Me.GbAppuiHaut.Location = New System.Drawing.Point(6, 288)
        Me.GbAppuiHaut.Name = "GbAppuiHaut"
        Me.GbAppuiHaut.Size = New System.Drawing.Size(200, 53)
        Me.GbAppuiHaut.TabIndex = 125
        Me.GbAppuiHaut.TabStop = False
        Me.GbAppuiHaut.Text = "Appui haut :"
        '
        'GbAppuiGauche
        '
        Me.GbAppuiGauche.Controls.Add(Me.rbtnG_Ma)
        Me.GbAppuiGauche.Controls.Add(Me.rbtnG_Beton)
        Me.GbAppuiGauche.Location = New System.Drawing.Point(6, 222)
        Me.GbAppuiGauche.Name = "GbAppuiGauche"
        Me.GbAppuiGauche.Size = New System.Drawing.Size(200, 53)
        Me.GbAppuiGauche.TabIndex = 124
        Me.GbAppuiGauche.TabStop = False
        Me.GbAppuiGauche.Text = "Appui gauche :"
        '
        'TxtL_AppB
        '
        Me.TxtL_AppB.Location = New System.Drawing.Point(83, 181)
        Me.TxtL_AppB.Name = "TxtL_AppB"
        Me.TxtL_AppB.Size = New System.Drawing.Size(36, 20)
        Me.TxtL_AppB.TabIndex = 3
        Me.TxtL_AppB.Text = "20"
        '
        'TxtL_AppG
        '
        Me.TxtL_AppG.Location = New System.Drawing.Point(18, 102)
        Me.TxtL_AppG.Name = "TxtL_AppG"
        Me.TxtL_AppG.Size = New System.Drawing.Size(36, 20)
        Me.TxtL_AppG.TabIndex = 2
        Me.TxtL_AppG.Text = "20"
        '
        'TxtL_AppD
        '
        Me.TxtL_AppD.Location = New System.Drawing.Point(150, 102)
        Me.TxtL_AppD.Name = "TxtL_AppD"
        Me.TxtL_AppD.Size = New System.Drawing.Size(36, 20)
        Me.TxtL_AppD.TabIndex = 4
        Me.TxtL_AppD.Text = "20"
        '
        'TxtL_AppH
        '
        Me.TxtL_AppH.Location = New System.Drawing.Point(83, 49)
        Me.TxtL_AppH.Name = "TxtL_AppH"
        Me.TxtL_AppH.Size = New System.Drawing.Size(36, 20)
        Me.TxtL_AppH.TabIndex = 1
        Me.TxtL_AppH.Text = "20"
        '
        'PbAppuis
        '
        Me.PbAppuis.Image = My.Resources.Resources.Dall4app1
        Me.PbAppuis.Location = New System.Drawing.Point(6, 35)
        Me.PbAppuis.Name = "PbAppuis"
        Me.PbAppuis.Size = New System.Drawing.Size(216, 178)
        Me.PbAppuis.TabIndex = 19
        Me.PbAppuis.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(161, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Largeur d'appuis par cotés (cm) :"
        '
        'TbPredal
        '
        Me.TbPredal.BackColor = System.Drawing.Color.Gainsboro
        Me.TbPredal.Controls.Add(Me.BtnHlpEpaisseurPredal)
        Me.TbPredal.Controls.Add(Me.BtnHlpEspPredal)
        Me.TbPredal.Controls.Add(Me.BtnHlpPredlaLargeurPreferentielle)
        Me.TbPredal.Controls.Add(Me.GbAppuis_Porteurs)
        Me.TbPredal.Controls.Add(Me.GbSurf_Predal)
        Me.TbPredal.Controls.Add(Me.GbMiseenOeuvre_Predal)
        Me.TbPredal.Controls.Add(Me.Label20)
        Me.TbPredal.Controls.Add(Me.Txt_Prefa_Esp)
        Me.TbPredal.Controls.Add(Me.Label21)
        Me.TbPredal.Controls.Add(Me.Label18)
        Me.TbPredal.Controls.Add(Me.Txt_Prefa_L)
        Me.TbPredal.Controls.Add(Me.Label19)
        Me.TbPredal.Controls.Add(Me.ChkbAffichePredal)
        Me.TbPredal.Controls.Add(Me.Label11)
        Me.TbPredal.Controls.Add(Me.TxtEpPredal)
        Me.TbPredal.Controls.Add(Me.Label14)
        Me.TbPredal.Location = New System.Drawing.Point(4, 22)
        Me.TbPredal.Name = "TbPredal"
        Me.TbPredal.Size = New System.Drawing.Size(466, 441)
        Me.TbPredal.TabIndex = 4
        Me.TbPredal.Text = "Prédalles"
        '
        'GbAppuis_Porteurs
        '
        Me.GbAppuis_Porteurs.Controls.Add(Me.BtnHlpReposAppuiPorteur)
        Me.GbAppuis_Porteurs.Controls.Add(Me.Label26)
        Me.GbAppuis_Porteurs.Controls.Add(Me.Label16)
        Me.GbAppuis_Porteurs.Controls.Add(Me.GbRepos)
        Me.GbAppuis_Porteurs.Controls.Add(Me.TxtAvecLisse_RepDroit)
        Me.GbAppuis_Porteurs.Controls.Add(Me.TxtAvecLisse_RepGauche)
        Me.GbAppuis_Porteurs.Controls.Add(Me.Label8)
        Me.GbAppuis_Porteurs.Controls.Add(Me.Rbtn_LisseRive_Sans)
        Me.GbAppuis_Porteurs.Controls.Add(Me.Rbtn_LisseRive_Avec)
        Me.GbAppuis_Porteurs.Location = New System.Drawing.Point(10, 167)
        Me.GbAppuis_Porteurs.Name = "GbAppuis_Porteurs"
        Me.GbAppuis_Porteurs.Size = New System.Drawing.Size(443, 177)
        Me.GbAppuis_Porteurs.TabIndex = 49
        Me.GbAppuis_Porteurs.TabStop = False
        Me.GbAppuis_Porteurs.Text = "Repos sur appuis porteurs :"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(338, 47)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(27, 13)
        Me.Label26.TabIndex = 58
        Me.Label26.Text = "(cm)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(338, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(27, 13)
        Me.Label16.TabIndex = 57
        Me.Label16.Text = "(cm)"
        '
        'GbRepos
        '
        Me.GbRepos.Controls.Add(Me.Label23)
        Me.GbRepos.Controls.Add(Me.TxtSansLisse_RepDroit)
        Me.GbRepos.Controls.Add(Me.Label5)
        Me.GbRepos.Controls.Add(Me.TxtSansLisse_RepGauche)
        Me.GbRepos.Controls.Add(Me.RbtnRepos_Valeur)
        Me.GbRepos.Controls.Add(Me.RbtnRepos_TabA3)
        Me.GbRepos.Location = New System.Drawing.Point(28, 93)
        Me.GbRepos.Name = "GbRepos"
        Me.GbRepos.Size = New System.Drawing.Size(415, 68)
        Me.GbRepos.TabIndex = 56
        Me.GbRepos.TabStop = False
        Me.GbRepos.Text = "Dimensions des repos pour étaiement sans lisse :"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(377, 44)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(27, 13)
        Me.Label23.TabIndex = 55
        Me.Label23.Text = "(cm)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(271, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 13)
        Me.Label5.TabIndex = 53
        Me.Label5.Text = "(cm) - Droit:"
        '
        'RbtnRepos_Valeur
        '
        Me.RbtnRepos_Valeur.AutoSize = True
        Me.RbtnRepos_Valeur.Checked = True
        Me.RbtnRepos_Valeur.Location = New System.Drawing.Point(9, 42)
        Me.RbtnRepos_Valeur.Name = "RbtnRepos_Valeur"
        Me.RbtnRepos_Valeur.Size = New System.Drawing.Size(223, 17)
        Me.RbtnRepos_Valeur.TabIndex = 51
        Me.RbtnRepos_Valeur.TabStop = True
        Me.RbtnRepos_Valeur.Text = "Valeur du repos nomimal forcée - Gauche:"
        Me.RbtnRepos_Valeur.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(187, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(106, 13)
        Me.Label8.TabIndex = 53
        Me.Label8.Text = "Repos droit nominal :"
        '
        'Rbtn_LisseRive_Sans
        '
        Me.Rbtn_LisseRive_Sans.AutoSize = True
        Me.Rbtn_LisseRive_Sans.Checked = True
        Me.Rbtn_LisseRive_Sans.Location = New System.Drawing.Point(12, 70)
        Me.Rbtn_LisseRive_Sans.Name = "Rbtn_LisseRive_Sans"
        Me.Rbtn_LisseRive_Sans.Size = New System.Drawing.Size(338, 17)
        Me.Rbtn_LisseRive_Sans.TabIndex = 52
        Me.Rbtn_LisseRive_Sans.TabStop = True
        Me.Rbtn_LisseRive_Sans.Text = "Etaiement sans lisse de rive - Le repos sur appui sera minimum de :"
        Me.Rbtn_LisseRive_Sans.UseVisualStyleBackColor = True
        '
        'GbSurf_Predal
        '
        Me.GbSurf_Predal.Controls.Add(Me.BtnHlpRugosite)
        Me.GbSurf_Predal.Controls.Add(Me.RbtnEtatRugueux)
        Me.GbSurf_Predal.Controls.Add(Me.RbtnEtatLisse)
        Me.GbSurf_Predal.Location = New System.Drawing.Point(10, 350)
        Me.GbSurf_Predal.Name = "GbSurf_Predal"
        Me.GbSurf_Predal.Size = New System.Drawing.Size(443, 51)
        Me.GbSurf_Predal.TabIndex = 48
        Me.GbSurf_Predal.TabStop = False
        Me.GbSurf_Predal.Text = "Etat de surface de la prédalle :"
        '
        'GbMiseenOeuvre_Predal
        '
        Me.GbMiseenOeuvre_Predal.Controls.Add(Me.BtnHlpEtaiement)
        Me.GbMiseenOeuvre_Predal.Controls.Add(Me.Label22)
        Me.GbMiseenOeuvre_Predal.Controls.Add(Me.txt_Prefa_Letai)
        Me.GbMiseenOeuvre_Predal.Controls.Add(Me.RbtnEtaiAvec)
        Me.GbMiseenOeuvre_Predal.Controls.Add(Me.RbtnEtaiSans)
        Me.GbMiseenOeuvre_Predal.Location = New System.Drawing.Point(10, 91)
        Me.GbMiseenOeuvre_Predal.Name = "GbMiseenOeuvre_Predal"
        Me.GbMiseenOeuvre_Predal.Size = New System.Drawing.Size(443, 70)
        Me.GbMiseenOeuvre_Predal.TabIndex = 47
        Me.GbMiseenOeuvre_Predal.TabStop = False
        Me.GbMiseenOeuvre_Predal.Text = "Mise en oeuvre des prédalles :"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(391, 44)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(21, 13)
        Me.Label22.TabIndex = 47
        Me.Label22.Text = "(m)"
        '
        'RbtnEtaiSans
        '
        Me.RbtnEtaiSans.AutoSize = True
        Me.RbtnEtaiSans.Location = New System.Drawing.Point(12, 19)
        Me.RbtnEtaiSans.Name = "RbtnEtaiSans"
        Me.RbtnEtaiSans.Size = New System.Drawing.Size(160, 17)
        Me.RbtnEtaiSans.TabIndex = 44
        Me.RbtnEtaiSans.Text = "Sans étaiement intermédiaire"
        Me.RbtnEtaiSans.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(231, 68)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(27, 13)
        Me.Label20.TabIndex = 46
        Me.Label20.Text = "(cm)"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(40, 68)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(119, 13)
        Me.Label21.TabIndex = 44
        Me.Label21.Text = "Espace entre prédales :"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(231, 42)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(21, 13)
        Me.Label18.TabIndex = 41
        Me.Label18.Text = "(m)"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 42)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(152, 13)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "Largeur préférentielle prédalle :"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(231, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(27, 13)
        Me.Label11.TabIndex = 34
        Me.Label11.Text = "(cm)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(68, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(91, 13)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "Hauteur prédalle :"
        '
        'TbTrémies
        '
        Me.TbTrémies.BackColor = System.Drawing.Color.Gainsboro
        Me.TbTrémies.Controls.Add(Me.btnTremieSuppression)
        Me.TbTrémies.Controls.Add(Me.BtnTremieAjout)
        Me.TbTrémies.Controls.Add(Me.LblNbTemie)
        Me.TbTrémies.Controls.Add(Me.ChkbChevetre)
        Me.TbTrémies.Controls.Add(Me.ChkbCloisonBordureTremie)
        Me.TbTrémies.Controls.Add(Me.BtnHlpTremie)
        Me.TbTrémies.Controls.Add(Me.PbTremie)
        Me.TbTrémies.Controls.Add(Me.TxtTremieLy)
        Me.TbTrémies.Controls.Add(Me.lbl10)
        Me.TbTrémies.Controls.Add(Me.TxtTremieLx)
        Me.TbTrémies.Controls.Add(Me.lbl8)
        Me.TbTrémies.Controls.Add(Me.lbl7)
        Me.TbTrémies.Controls.Add(Me.lbl9)
        Me.TbTrémies.Controls.Add(Me.lbl6)
        Me.TbTrémies.Controls.Add(Me.TxtYA)
        Me.TbTrémies.Controls.Add(Me.lbl5)
        Me.TbTrémies.Controls.Add(Me.TxtXA)
        Me.TbTrémies.Controls.Add(Me.Lbl3)
        Me.TbTrémies.Controls.Add(Me.lbl2)
        Me.TbTrémies.Controls.Add(Me.lbl4)
        Me.TbTrémies.Controls.Add(Me.lbl1)
        Me.TbTrémies.Controls.Add(Me.BtnPlusTrémie)
        Me.TbTrémies.Controls.Add(Me.BtnMoinsTremie)
        Me.TbTrémies.Controls.Add(Me.LblTremieNum2)
        Me.TbTrémies.Controls.Add(Me.LblTremieNum1)
        Me.TbTrémies.Location = New System.Drawing.Point(4, 22)
        Me.TbTrémies.Name = "TbTrémies"
        Me.TbTrémies.Size = New System.Drawing.Size(466, 441)
        Me.TbTrémies.TabIndex = 3
        Me.TbTrémies.Text = "Trémies"
        '
        'LblNbTemie
        '
        Me.LblNbTemie.AutoSize = True
        Me.LblNbTemie.Location = New System.Drawing.Point(258, 53)
        Me.LblNbTemie.Name = "LblNbTemie"
        Me.LblNbTemie.Size = New System.Drawing.Size(107, 13)
        Me.LblNbTemie.TabIndex = 125
        Me.LblNbTemie.Text = "Nombre de trémies: 1"
        '
        'PbTremie
        '
        Me.PbTremie.Image = My.Resources.Resources.Tremie
        Me.PbTremie.Location = New System.Drawing.Point(60, 193)
        Me.PbTremie.Name = "PbTremie"
        Me.PbTremie.Size = New System.Drawing.Size(254, 144)
        Me.PbTremie.TabIndex = 121
        Me.PbTremie.TabStop = False
        '
        'TxtTremieLy
        '
        Me.TxtTremieLy.Location = New System.Drawing.Point(305, 147)
        Me.TxtTremieLy.Name = "TxtTremieLy"
        Me.TxtTremieLy.Size = New System.Drawing.Size(60, 20)
        Me.TxtTremieLy.TabIndex = 3
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(371, 150)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(21, 13)
        Me.lbl10.TabIndex = 119
        Me.lbl10.Text = "(m)"
        '
        'TxtTremieLx
        '
        Me.TxtTremieLx.Location = New System.Drawing.Point(141, 147)
        Me.TxtTremieLx.Name = "TxtTremieLx"
        Me.TxtTremieLx.Size = New System.Drawing.Size(60, 20)
        Me.TxtTremieLx.TabIndex = 2
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(207, 150)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(21, 13)
        Me.lbl8.TabIndex = 117
        Me.lbl8.Text = "(m)"
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(77, 150)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(58, 13)
        Me.lbl7.TabIndex = 116
        Me.lbl7.Text = "Longueur :"
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(250, 150)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(49, 13)
        Me.lbl9.TabIndex = 115
        Me.lbl9.Text = "Largeur :"
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(11, 119)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(121, 13)
        Me.lbl6.TabIndex = 114
        Me.lbl6.Text = "Dimensions de la trémie:"
        '
        'TxtYA
        '
        Me.TxtYA.Location = New System.Drawing.Point(305, 84)
        Me.TxtYA.Name = "TxtYA"
        Me.TxtYA.Size = New System.Drawing.Size(60, 20)
        Me.TxtYA.TabIndex = 1
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(371, 87)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(21, 13)
        Me.lbl5.TabIndex = 112
        Me.lbl5.Text = "(m)"
        '
        'TxtXA
        '
        Me.TxtXA.Location = New System.Drawing.Point(141, 84)
        Me.TxtXA.Name = "TxtXA"
        Me.TxtXA.Size = New System.Drawing.Size(60, 20)
        Me.TxtXA.TabIndex = 0
        '
        'Lbl3
        '
        Me.Lbl3.AutoSize = True
        Me.Lbl3.Location = New System.Drawing.Point(207, 87)
        Me.Lbl3.Name = "Lbl3"
        Me.Lbl3.Size = New System.Drawing.Size(21, 13)
        Me.Lbl3.TabIndex = 110
        Me.Lbl3.Text = "(m)"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(113, 87)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(31, 13)
        Me.lbl2.TabIndex = 108
        Me.lbl2.Text = "x (A):"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(268, 87)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(31, 13)
        Me.lbl4.TabIndex = 107
        Me.lbl4.Text = "y (A):"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(11, 87)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(95, 13)
        Me.lbl1.TabIndex = 106
        Me.lbl1.Text = "Positiondu point A:"
        '
        'LblTremieNum2
        '
        Me.LblTremieNum2.AutoSize = True
        Me.LblTremieNum2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblTremieNum2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTremieNum2.Location = New System.Drawing.Point(97, 49)
        Me.LblTremieNum2.Name = "LblTremieNum2"
        Me.LblTremieNum2.Size = New System.Drawing.Size(19, 20)
        Me.LblTremieNum2.TabIndex = 103
        Me.LblTremieNum2.Text = "1"
        '
        'LblTremieNum1
        '
        Me.LblTremieNum1.AutoSize = True
        Me.LblTremieNum1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTremieNum1.Location = New System.Drawing.Point(11, 50)
        Me.LblTremieNum1.Name = "LblTremieNum1"
        Me.LblTremieNum1.Size = New System.Drawing.Size(81, 18)
        Me.LblTremieNum1.TabIndex = 102
        Me.LblTremieNum1.Text = "Trémie n°"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(12, 22)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(136, 15)
        Me.Label15.TabIndex = 27
        Me.Label15.Text = "Nombre de travées :"
        '
        'Nud1
        '
        Me.Nud1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Nud1.Location = New System.Drawing.Point(154, 12)
        Me.Nud1.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.Nud1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nud1.Name = "Nud1"
        Me.Nud1.Size = New System.Drawing.Size(58, 29)
        Me.Nud1.TabIndex = 28
        Me.Nud1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Nud1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GbSensPortee
        '
        Me.GbSensPortee.Controls.Add(Me.BtnHlpSensPortee)
        Me.GbSensPortee.Controls.Add(Me.Rbtn2sens)
        Me.GbSensPortee.Controls.Add(Me.rbtn1sens)
        Me.GbSensPortee.Location = New System.Drawing.Point(15, 51)
        Me.GbSensPortee.Name = "GbSensPortee"
        Me.GbSensPortee.Size = New System.Drawing.Size(468, 53)
        Me.GbSensPortee.TabIndex = 29
        Me.GbSensPortee.TabStop = False
        Me.GbSensPortee.Text = "Sens de portée des dalles :"
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(236, 147)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(192, 33)
        Me.Label24.TabIndex = 128
        Me.Label24.Text = "Les largeurs d'appui doivent être indiquées en cm."
        '
        'frmGeodalle
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.BtnAnnuler
        Me.ClientSize = New System.Drawing.Size(1423, 676)
        Me.Controls.Add(Me.GbSensPortee)
        Me.Controls.Add(Me.Nud1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.BtnAnnuler)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.TC1)
        Me.Controls.Add(Me.BtnAfficherDalle)
        Me.Controls.Add(Me.BtnSuppression)
        Me.Controls.Add(Me.BtnMoins)
        Me.Controls.Add(Me.BtnPlus)
        Me.Controls.Add(Me.lblDalle)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Pb)
        Me.Name = "frmGeodalle"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Géométrie des dalles isostatiques ou hyperstatiques"
        CType(Me.Pb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TC1.ResumeLayout(False)
        Me.TbDim.ResumeLayout(False)
        Me.TbDim.PerformLayout()
        Me.TbAppuis.ResumeLayout(False)
        Me.TbAppuis.PerformLayout()
        Me.GbAppuiDroit.ResumeLayout(False)
        Me.GbAppuiDroit.PerformLayout()
        Me.GbAppuiBas.ResumeLayout(False)
        Me.GbAppuiBas.PerformLayout()
        Me.GbAppuiHaut.ResumeLayout(False)
        Me.GbAppuiHaut.PerformLayout()
        Me.GbAppuiGauche.ResumeLayout(False)
        Me.GbAppuiGauche.PerformLayout()
        CType(Me.PbAppuis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TbPredal.ResumeLayout(False)
        Me.TbPredal.PerformLayout()
        Me.GbAppuis_Porteurs.ResumeLayout(False)
        Me.GbAppuis_Porteurs.PerformLayout()
        Me.GbRepos.ResumeLayout(False)
        Me.GbRepos.PerformLayout()
        Me.GbSurf_Predal.ResumeLayout(False)
        Me.GbSurf_Predal.PerformLayout()
        Me.GbMiseenOeuvre_Predal.ResumeLayout(False)
        Me.GbMiseenOeuvre_Predal.PerformLayout()
        Me.TbTrémies.ResumeLayout(False)
        Me.TbTrémies.PerformLayout()
        CType(Me.PbTremie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbSensPortee.ResumeLayout(False)
        Me.GbSensPortee.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
