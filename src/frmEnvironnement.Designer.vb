Partial Class frmEnvironnement
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TC1 = New System.Windows.Forms.TabControl()
        Me.TbEnv = New System.Windows.Forms.TabPage()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.LblnbTrav = New System.Windows.Forms.Label()
        Me.BtnMoinsExpo = New System.Windows.Forms.Button()
        Me.BtnPlusExpo = New System.Windows.Forms.Button()
        Me.ChkbEnvTtesTravees = New System.Windows.Forms.CheckBox()
        Me.BtnCERIB = New System.Windows.Forms.Button()
        Me.BtnHlpEnv = New System.Windows.Forms.Button()
        Me.ChkbEnrobage = New System.Windows.Forms.CheckBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TxtenrInf = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TxtenrLat = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TxtEnrSup = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.CbDuree = New System.Windows.Forms.ComboBox()
        Me.ChkbHarmoEnrobage = New System.Windows.Forms.CheckBox()
        Me.GBExposition = New System.Windows.Forms.GroupBox()
        Me.ChkbX0 = New System.Windows.Forms.CheckBox()
        Me.GbCarbo = New System.Windows.Forms.GroupBox()
        Me.RbtnXc1 = New System.Windows.Forms.RadioButton()
        Me.RbtnXc2 = New System.Windows.Forms.RadioButton()
        Me.RbtnXc3 = New System.Windows.Forms.RadioButton()
        Me.RbtnXc4 = New System.Windows.Forms.RadioButton()
        Me.GbChlorure = New System.Windows.Forms.GroupBox()
        Me.RbtnXd1 = New System.Windows.Forms.RadioButton()
        Me.RbtnXd2 = New System.Windows.Forms.RadioButton()
        Me.RbtnXd3 = New System.Windows.Forms.RadioButton()
        Me.GbMer = New System.Windows.Forms.GroupBox()
        Me.RbtnXs1 = New System.Windows.Forms.RadioButton()
        Me.RbtnXs2 = New System.Windows.Forms.RadioButton()
        Me.RbtnXs3 = New System.Windows.Forms.RadioButton()
        Me.GbGel = New System.Windows.Forms.GroupBox()
        Me.RbtnXf1 = New System.Windows.Forms.RadioButton()
        Me.RbtnXf2 = New System.Windows.Forms.RadioButton()
        Me.RbtnXf3 = New System.Windows.Forms.RadioButton()
        Me.RbtnXf4 = New System.Windows.Forms.RadioButton()
        Me.GbChimique = New System.Windows.Forms.GroupBox()
        Me.RbtnXa1 = New System.Windows.Forms.RadioButton()
        Me.RbtnXa2 = New System.Windows.Forms.RadioButton()
        Me.RbtnXa3 = New System.Windows.Forms.RadioButton()
        Me.TbELU = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.RbtnAnalyseElastiqueLineaire = New System.Windows.Forms.RadioButton()
        Me.RbtnElastiqueRedistribution = New System.Windows.Forms.RadioButton()
        Me.txtDelta = New System.Windows.Forms.TextBox()
        Me.BtnHlpRedistribution = New System.Windows.Forms.Button()
        Me.ChkbEcretage = New System.Windows.Forms.CheckBox()
        Me.BtnHlpEcretage = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RbtnNoDegression = New System.Windows.Forms.RadioButton()
        Me.RbtnDegression = New System.Windows.Forms.RadioButton()
        Me.BtnHlpDegression = New System.Windows.Forms.Button()
        Me.GbPorteur_1sens = New System.Windows.Forms.GroupBox()
        Me.Chkb15M0 = New System.Windows.Forms.CheckBox()
        Me.BtnHlp15M0 = New System.Windows.Forms.Button()
        Me.Chkb_EncastPartiel = New System.Windows.Forms.CheckBox()
        Me.GbPorteur_2sens = New System.Windows.Forms.GroupBox()
        Me.Chkb15M0_2Porteur = New System.Windows.Forms.CheckBox()
        Me.BtnHlpPorteur2sens = New System.Windows.Forms.Button()
        Me.ChkTransHAsup = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNu_eff = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtNu_fl = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.NudRang = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.NudMaille = New System.Windows.Forms.NumericUpDown()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TbELS = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RbtnForcerN = New System.Windows.Forms.RadioButton()
        Me.txtnCont = New System.Windows.Forms.TextBox()
        Me.BtnHlpCoefnCont = New System.Windows.Forms.Button()
        Me.RbtnEq720Cont = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtRHCont = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtT0Cont = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CbTinfCont = New System.Windows.Forms.ComboBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RbtnNforcerFleche = New System.Windows.Forms.RadioButton()
        Me.txtnFl = New System.Windows.Forms.TextBox()
        Me.BtnHlpCoefnFl = New System.Windows.Forms.Button()
        Me.RbtnEq720Fleche = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtRHFl = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtT0Fl = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CbTinfFl = New System.Windows.Forms.ComboBox()
        Me.Gb_Prefa_t = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtPrefa_t = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.BtnHlpFleche_Predal = New System.Windows.Forms.Button()
        Me.Chkb_Prefa_fragile = New System.Windows.Forms.CheckBox()
        Me.ChkbCalculContraintePredalle = New System.Windows.Forms.CheckBox()
        Me.BtnHlpChkbCalculContraintePredalle = New System.Windows.Forms.Button()
        Me.TbEffortTranchant = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ChkbDecal_ET_Charge_UR = New System.Windows.Forms.CheckBox()
        Me.ChkbDecal_ET_Charge_Appui = New System.Windows.Forms.CheckBox()
        Me.BtnHlpDecalageET = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.NudBielleET = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.NudCadreET = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TbIncendie = New System.Windows.Forms.TabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblFeuNumTrav = New System.Windows.Forms.Label()
        Me.BtnFeuTravPrécédente = New System.Windows.Forms.Button()
        Me.BtnFeuTravSuivante = New System.Windows.Forms.Button()
        Me.ChkbFeuTtesTravees = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.CbFeu = New System.Windows.Forms.ComboBox()
        Me.BtnHlpIncendie = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtFeu_EpCarrelage = New System.Windows.Forms.TextBox()
        Me.BtnHlpIncendieCarrelage = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TbSeisme = New System.Windows.Forms.TabPage()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Cbsismique = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnAnnuler = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.EP1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.TC1.SuspendLayout()
        Me.TbEnv.SuspendLayout()
        Me.GBExposition.SuspendLayout()
        Me.GbCarbo.SuspendLayout()
        Me.GbChlorure.SuspendLayout()
        Me.GbMer.SuspendLayout()
        Me.GbGel.SuspendLayout()
        Me.GbChimique.SuspendLayout()
        Me.TbELU.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GbPorteur_1sens.SuspendLayout()
        Me.GbPorteur_2sens.SuspendLayout()
        CType(Me.NudRang, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudMaille, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TbELS.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Gb_Prefa_t.SuspendLayout()
        Me.TbEffortTranchant.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.NudBielleET, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NudCadreET, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TbIncendie.SuspendLayout()
        Me.TbSeisme.SuspendLayout()
        CType(Me.EP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TC1
        '
        Me.TC1.Controls.Add(Me.TbEnv)
        Me.TC1.Controls.Add(Me.TbELU)
        Me.TC1.Controls.Add(Me.TbELS)
        Me.TC1.Controls.Add(Me.TbEffortTranchant)
        Me.TC1.Controls.Add(Me.TbIncendie)
        Me.TC1.Controls.Add(Me.TbSeisme)
        Me.TC1.Location = New System.Drawing.Point(12, 12)
        Me.TC1.Name = "TC1"
        Me.TC1.SelectedIndex = 0
        Me.TC1.Size = New System.Drawing.Size(736, 540)
        Me.TC1.TabIndex = 0
        '
        'TbEnv
        '
        Me.TbEnv.BackColor = System.Drawing.Color.Gainsboro
        Me.TbEnv.Controls.Add(Me.Label29)
        Me.TbEnv.Controls.Add(Me.LblnbTrav)
        Me.TbEnv.Controls.Add(Me.BtnMoinsExpo)
        Me.TbEnv.Controls.Add(Me.BtnPlusExpo)
        Me.TbEnv.Controls.Add(Me.ChkbEnvTtesTravees)
        Me.TbEnv.Controls.Add(Me.BtnCERIB)
        Me.TbEnv.Controls.Add(Me.BtnHlpEnv)
        Me.TbEnv.Controls.Add(Me.ChkbEnrobage)
        Me.TbEnv.Controls.Add(Me.Label30)
        Me.TbEnv.Controls.Add(Me.TxtenrInf)
        Me.TbEnv.Controls.Add(Me.Label31)
        Me.TbEnv.Controls.Add(Me.TxtenrLat)
        Me.TbEnv.Controls.Add(Me.Label32)
        Me.TbEnv.Controls.Add(Me.TxtEnrSup)
        Me.TbEnv.Controls.Add(Me.Label34)
        Me.TbEnv.Controls.Add(Me.CbDuree)
        Me.TbEnv.Controls.Add(Me.ChkbHarmoEnrobage)
        Me.TbEnv.Controls.Add(Me.GBExposition)
        Me.TbEnv.Location = New System.Drawing.Point(4, 22)
        Me.TbEnv.Name = "TbEnv"
        Me.TbEnv.Padding = New System.Windows.Forms.Padding(3)
        Me.TbEnv.Size = New System.Drawing.Size(728, 514)
        Me.TbEnv.TabIndex = 0
        Me.TbEnv.Text = "Durabilité"
        Me.TbEnv.UseVisualStyleBackColor = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(68, 13)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Travée n° :"
        '
        'LblnbTrav
        '
        Me.LblnbTrav.BackColor = System.Drawing.Color.White
        Me.LblnbTrav.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblnbTrav.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblnbTrav.Location = New System.Drawing.Point(80, 8)
        Me.LblnbTrav.Name = "LblnbTrav"
        Me.LblnbTrav.Size = New System.Drawing.Size(45, 28)
        Me.LblnbTrav.TabIndex = 1
        Me.LblnbTrav.Text = "1"
        Me.LblnbTrav.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnMoinsExpo
        '
        Me.BtnMoinsExpo.Image = My.Resources.Resources.MISC19
        Me.BtnMoinsExpo.Location = New System.Drawing.Point(131, 8)
        Me.BtnMoinsExpo.Name = "BtnMoinsExpo"
        Me.BtnMoinsExpo.Size = New System.Drawing.Size(31, 28)
        Me.BtnMoinsExpo.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.BtnMoinsExpo, "Enregistrer et afficher la travée précédente")
        Me.BtnMoinsExpo.UseVisualStyleBackColor = True
        '
        'BtnPlusExpo
        '
        Me.BtnPlusExpo.Image = My.Resources.Resources.MISC18
        Me.BtnPlusExpo.Location = New System.Drawing.Point(166, 8)
        Me.BtnPlusExpo.Name = "BtnPlusExpo"
        Me.BtnPlusExpo.Size = New System.Drawing.Size(35, 28)
        Me.BtnPlusExpo.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.BtnPlusExpo, "Enregistrer et afficher la travée suivante")
        Me.BtnPlusExpo.UseVisualStyleBackColor = True
        '
        'ChkbEnvTtesTravees
        '
        Me.ChkbEnvTtesTravees.AutoSize = True
        Me.ChkbEnvTtesTravees.Location = New System.Drawing.Point(215, 14)
        Me.ChkbEnvTtesTravees.Name = "ChkbEnvTtesTravees"
        Me.ChkbEnvTtesTravees.Size = New System.Drawing.Size(249, 17)
        Me.ChkbEnvTtesTravees.TabIndex = 4
        Me.ChkbEnvTtesTravees.Text = "Mêmes données pour toutes les travées"
        Me.ToolTip1.SetToolTip(Me.ChkbEnvTtesTravees, "A cocher pour appliquer les classes d'exposition ou les enrobages à toutes les travées")
        Me.ChkbEnvTtesTravees.UseVisualStyleBackColor = True
        '
        'BtnCERIB
        '
        Me.BtnCERIB.Location = New System.Drawing.Point(510, 8)
        Me.BtnCERIB.Name = "BtnCERIB"
        Me.BtnCERIB.Size = New System.Drawing.Size(180, 28)
        Me.BtnCERIB.TabIndex = 5
        Me.BtnCERIB.Text = "Classes d'exposition CERIB"
        Me.ToolTip1.SetToolTip(Me.BtnCERIB, "Afficher le document du CERIB sur les classes d'exposition")
        Me.BtnCERIB.UseVisualStyleBackColor = True
        '
        'BtnHlpEnv
        '
        Me.BtnHlpEnv.AutoSize = True
        Me.BtnHlpEnv.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpEnv.FlatAppearance.BorderSize = 0
        Me.BtnHlpEnv.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpEnv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpEnv.Image = My.Resources.Resources.aide
        Me.BtnHlpEnv.Location = New System.Drawing.Point(697, 10)
        Me.BtnHlpEnv.Name = "BtnHlpEnv"
        Me.BtnHlpEnv.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpEnv.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.BtnHlpEnv, "Cliquez pour afficher l'aide")
        Me.BtnHlpEnv.UseVisualStyleBackColor = True
        '
        'ChkbEnrobage
        '
        Me.ChkbEnrobage.AutoSize = True
        Me.ChkbEnrobage.Location = New System.Drawing.Point(10, 50)
        Me.ChkbEnrobage.Name = "ChkbEnrobage"
        Me.ChkbEnrobage.Size = New System.Drawing.Size(224, 17)
        Me.ChkbEnrobage.TabIndex = 7
        Me.ChkbEnrobage.Text = "Enrobages nominaux imposés (cm) :"
        Me.ToolTip1.SetToolTip(Me.ChkbEnrobage, "A cocher pour saisir les enrobages au lieu des classes d'exposition")
        Me.ChkbEnrobage.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(255, 51)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(68, 13)
        Me.Label30.TabIndex = 8
        Me.Label30.Text = "inférieur :"
        '
        'TxtenrInf
        '
        Me.TxtenrInf.Enabled = False
        Me.TxtenrInf.Location = New System.Drawing.Point(320, 48)
        Me.TxtenrInf.Name = "TxtenrInf"
        Me.TxtenrInf.Size = New System.Drawing.Size(45, 20)
        Me.TxtenrInf.TabIndex = 9
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(385, 51)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(55, 13)
        Me.Label31.TabIndex = 10
        Me.Label31.Text = "latéral :"
        '
        'TxtenrLat
        '
        Me.TxtenrLat.Enabled = False
        Me.TxtenrLat.Location = New System.Drawing.Point(440, 48)
        Me.TxtenrLat.Name = "TxtenrLat"
        Me.TxtenrLat.Size = New System.Drawing.Size(45, 20)
        Me.TxtenrLat.TabIndex = 11
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(505, 51)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(68, 13)
        Me.Label32.TabIndex = 12
        Me.Label32.Text = "supérieur :"
        '
        'TxtEnrSup
        '
        Me.TxtEnrSup.Enabled = False
        Me.TxtEnrSup.Location = New System.Drawing.Point(575, 48)
        Me.TxtEnrSup.Name = "TxtEnrSup"
        Me.TxtEnrSup.Size = New System.Drawing.Size(45, 20)
        Me.TxtEnrSup.TabIndex = 13
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(10, 84)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(192, 13)
        Me.Label34.TabIndex = 14
        Me.Label34.Text = "Durée d'utilisation du projet :"
        '
        'CbDuree
        '
        Me.CbDuree.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbDuree.FormattingEnabled = True
        Me.CbDuree.Items.AddRange(New Object() {"10 ans", "25 ans", "50 ans", "100 ans"})
        Me.CbDuree.Location = New System.Drawing.Point(200, 80)
        Me.CbDuree.Name = "CbDuree"
        Me.CbDuree.Size = New System.Drawing.Size(90, 21)
        Me.CbDuree.TabIndex = 15
        '
        'ChkbHarmoEnrobage
        '
        Me.ChkbHarmoEnrobage.AutoSize = True
        Me.ChkbHarmoEnrobage.Location = New System.Drawing.Point(320, 82)
        Me.ChkbHarmoEnrobage.Name = "ChkbHarmoEnrobage"
        Me.ChkbHarmoEnrobage.Size = New System.Drawing.Size(305, 17)
        Me.ChkbHarmoEnrobage.TabIndex = 16
        Me.ChkbHarmoEnrobage.Text = "Harmoniser les enrobages de toutes les travées"
        Me.ToolTip1.SetToolTip(Me.ChkbHarmoEnrobage, "Retenir pour toutes les travées le plus grand enrobage calculé")
        Me.ChkbHarmoEnrobage.UseVisualStyleBackColor = True
        '
        'GBExposition
        '
        Me.GBExposition.Controls.Add(Me.ChkbX0)
        Me.GBExposition.Controls.Add(Me.GbCarbo)
        Me.GBExposition.Controls.Add(Me.GbChlorure)
        Me.GBExposition.Controls.Add(Me.GbMer)
        Me.GBExposition.Controls.Add(Me.GbGel)
        Me.GBExposition.Controls.Add(Me.GbChimique)
        Me.GBExposition.Location = New System.Drawing.Point(6, 112)
        Me.GBExposition.Name = "GBExposition"
        Me.GBExposition.Size = New System.Drawing.Size(716, 382)
        Me.GBExposition.TabIndex = 17
        Me.GBExposition.TabStop = False
        Me.GBExposition.Text = "Classes d'exposition"
        '
        'ChkbX0
        '
        Me.ChkbX0.AutoSize = True
        Me.ChkbX0.Location = New System.Drawing.Point(12, 22)
        Me.ChkbX0.Name = "ChkbX0"
        Me.ChkbX0.Size = New System.Drawing.Size(286, 17)
        Me.ChkbX0.TabIndex = 0
        Me.ChkbX0.Text = "X0 - Aucun risque de corrosion ni d'attaque"
        Me.ChkbX0.UseVisualStyleBackColor = True
        '
        'GbCarbo
        '
        Me.GbCarbo.Controls.Add(Me.RbtnXc1)
        Me.GbCarbo.Controls.Add(Me.RbtnXc2)
        Me.GbCarbo.Controls.Add(Me.RbtnXc3)
        Me.GbCarbo.Controls.Add(Me.RbtnXc4)
        Me.GbCarbo.Location = New System.Drawing.Point(12, 50)
        Me.GbCarbo.Name = "GbCarbo"
        Me.GbCarbo.Size = New System.Drawing.Size(340, 115)
        Me.GbCarbo.TabIndex = 1
        Me.GbCarbo.TabStop = False
        Me.GbCarbo.Text = "Corrosion induite par carbonatation"
        '
        'RbtnXc1
        '
        Me.RbtnXc1.AutoSize = True
        Me.RbtnXc1.Location = New System.Drawing.Point(12, 20)
        Me.RbtnXc1.Name = "RbtnXc1"
        Me.RbtnXc1.Size = New System.Drawing.Size(224, 17)
        Me.RbtnXc1.TabIndex = 0
        Me.RbtnXc1.TabStop = True
        Me.RbtnXc1.Text = "XC1 - Sec ou humide en permanence"
        Me.RbtnXc1.UseVisualStyleBackColor = True
        '
        'RbtnXc2
        '
        Me.RbtnXc2.AutoSize = True
        Me.RbtnXc2.Location = New System.Drawing.Point(12, 42)
        Me.RbtnXc2.Name = "RbtnXc2"
        Me.RbtnXc2.Size = New System.Drawing.Size(181, 17)
        Me.RbtnXc2.TabIndex = 1
        Me.RbtnXc2.TabStop = True
        Me.RbtnXc2.Text = "XC2 - Humide, rarement sec"
        Me.RbtnXc2.UseVisualStyleBackColor = True
        '
        'RbtnXc3
        '
        Me.RbtnXc3.AutoSize = True
        Me.RbtnXc3.Location = New System.Drawing.Point(12, 64)
        Me.RbtnXc3.Name = "RbtnXc3"
        Me.RbtnXc3.Size = New System.Drawing.Size(156, 17)
        Me.RbtnXc3.TabIndex = 2
        Me.RbtnXc3.TabStop = True
        Me.RbtnXc3.Text = "XC3 - Humidité modérée"
        Me.RbtnXc3.UseVisualStyleBackColor = True
        '
        'RbtnXc4
        '
        Me.RbtnXc4.AutoSize = True
        Me.RbtnXc4.Location = New System.Drawing.Point(12, 86)
        Me.RbtnXc4.Name = "RbtnXc4"
        Me.RbtnXc4.Size = New System.Drawing.Size(274, 17)
        Me.RbtnXc4.TabIndex = 3
        Me.RbtnXc4.TabStop = True
        Me.RbtnXc4.Text = "XC4 - Alternance d'humidité et de séchage"
        Me.RbtnXc4.UseVisualStyleBackColor = True
        '
        'GbChlorure
        '
        Me.GbChlorure.Controls.Add(Me.RbtnXd1)
        Me.GbChlorure.Controls.Add(Me.RbtnXd2)
        Me.GbChlorure.Controls.Add(Me.RbtnXd3)
        Me.GbChlorure.Location = New System.Drawing.Point(12, 171)
        Me.GbChlorure.Name = "GbChlorure"
        Me.GbChlorure.Size = New System.Drawing.Size(340, 95)
        Me.GbChlorure.TabIndex = 2
        Me.GbChlorure.TabStop = False
        Me.GbChlorure.Text = "Corrosion induite par les chlorures"
        '
        'RbtnXd1
        '
        Me.RbtnXd1.AutoSize = True
        Me.RbtnXd1.Location = New System.Drawing.Point(12, 20)
        Me.RbtnXd1.Name = "RbtnXd1"
        Me.RbtnXd1.Size = New System.Drawing.Size(156, 17)
        Me.RbtnXd1.TabIndex = 0
        Me.RbtnXd1.TabStop = True
        Me.RbtnXd1.Text = "XD1 - Humidité modérée"
        Me.RbtnXd1.UseVisualStyleBackColor = True
        '
        'RbtnXd2
        '
        Me.RbtnXd2.AutoSize = True
        Me.RbtnXd2.Location = New System.Drawing.Point(12, 42)
        Me.RbtnXd2.Name = "RbtnXd2"
        Me.RbtnXd2.Size = New System.Drawing.Size(181, 17)
        Me.RbtnXd2.TabIndex = 1
        Me.RbtnXd2.TabStop = True
        Me.RbtnXd2.Text = "XD2 - Humide, rarement sec"
        Me.RbtnXd2.UseVisualStyleBackColor = True
        '
        'RbtnXd3
        '
        Me.RbtnXd3.AutoSize = True
        Me.RbtnXd3.Location = New System.Drawing.Point(12, 64)
        Me.RbtnXd3.Name = "RbtnXd3"
        Me.RbtnXd3.Size = New System.Drawing.Size(274, 17)
        Me.RbtnXd3.TabIndex = 2
        Me.RbtnXd3.TabStop = True
        Me.RbtnXd3.Text = "XD3 - Alternance d'humidité et de séchage"
        Me.RbtnXd3.UseVisualStyleBackColor = True
        '
        'GbMer
        '
        Me.GbMer.Controls.Add(Me.RbtnXs1)
        Me.GbMer.Controls.Add(Me.RbtnXs2)
        Me.GbMer.Controls.Add(Me.RbtnXs3)
        Me.GbMer.Location = New System.Drawing.Point(12, 272)
        Me.GbMer.Name = "GbMer"
        Me.GbMer.Size = New System.Drawing.Size(340, 95)
        Me.GbMer.TabIndex = 3
        Me.GbMer.TabStop = False
        Me.GbMer.Text = "Corrosion induite par les chlorures de l'eau de mer"
        '
        'RbtnXs1
        '
        Me.RbtnXs1.AutoSize = True
        Me.RbtnXs1.Location = New System.Drawing.Point(12, 20)
        Me.RbtnXs1.Name = "RbtnXs1"
        Me.RbtnXs1.Size = New System.Drawing.Size(224, 17)
        Me.RbtnXs1.TabIndex = 0
        Me.RbtnXs1.TabStop = True
        Me.RbtnXs1.Text = "XS1 - Air véhiculant du sel marin"
        Me.RbtnXs1.UseVisualStyleBackColor = True
        '
        'RbtnXs2
        '
        Me.RbtnXs2.AutoSize = True
        Me.RbtnXs2.Location = New System.Drawing.Point(12, 42)
        Me.RbtnXs2.Name = "RbtnXs2"
        Me.RbtnXs2.Size = New System.Drawing.Size(187, 17)
        Me.RbtnXs2.TabIndex = 1
        Me.RbtnXs2.TabStop = True
        Me.RbtnXs2.Text = "XS2 - Immergé en permanence"
        Me.RbtnXs2.UseVisualStyleBackColor = True
        '
        'RbtnXs3
        '
        Me.RbtnXs3.AutoSize = True
        Me.RbtnXs3.Location = New System.Drawing.Point(12, 64)
        Me.RbtnXs3.Name = "RbtnXs3"
        Me.RbtnXs3.Size = New System.Drawing.Size(261, 17)
        Me.RbtnXs3.TabIndex = 2
        Me.RbtnXs3.TabStop = True
        Me.RbtnXs3.Text = "XS3 - Marnage, éclaboussures ou embruns"
        Me.RbtnXs3.UseVisualStyleBackColor = True
        '
        'GbGel
        '
        Me.GbGel.Controls.Add(Me.RbtnXf1)
        Me.GbGel.Controls.Add(Me.RbtnXf2)
        Me.GbGel.Controls.Add(Me.RbtnXf3)
        Me.GbGel.Controls.Add(Me.RbtnXf4)
        Me.GbGel.Location = New System.Drawing.Point(362, 50)
        Me.GbGel.Name = "GbGel"
        Me.GbGel.Size = New System.Drawing.Size(342, 115)
        Me.GbGel.TabIndex = 4
        Me.GbGel.TabStop = False
        Me.GbGel.Text = "Attaque gel / dégel"
        '
        'RbtnXf1
        '
        Me.RbtnXf1.AutoSize = True
        Me.RbtnXf1.Location = New System.Drawing.Point(12, 20)
        Me.RbtnXf1.Name = "RbtnXf1"
        Me.RbtnXf1.Size = New System.Drawing.Size(286, 17)
        Me.RbtnXf1.TabIndex = 0
        Me.RbtnXf1.TabStop = True
        Me.RbtnXf1.Text = "XF1 - Saturation modérée, sans déverglaçant"
        Me.RbtnXf1.UseVisualStyleBackColor = True
        '
        'RbtnXf2
        '
        Me.RbtnXf2.AutoSize = True
        Me.RbtnXf2.Location = New System.Drawing.Point(12, 42)
        Me.RbtnXf2.Name = "RbtnXf2"
        Me.RbtnXf2.Size = New System.Drawing.Size(286, 17)
        Me.RbtnXf2.TabIndex = 1
        Me.RbtnXf2.TabStop = True
        Me.RbtnXf2.Text = "XF2 - Saturation modérée, avec déverglaçant"
        Me.RbtnXf2.UseVisualStyleBackColor = True
        '
        'RbtnXf3
        '
        Me.RbtnXf3.AutoSize = True
        Me.RbtnXf3.Location = New System.Drawing.Point(12, 64)
        Me.RbtnXf3.Name = "RbtnXf3"
        Me.RbtnXf3.Size = New System.Drawing.Size(274, 17)
        Me.RbtnXf3.TabIndex = 2
        Me.RbtnXf3.TabStop = True
        Me.RbtnXf3.Text = "XF3 - Forte saturation, sans déverglaçant"
        Me.RbtnXf3.UseVisualStyleBackColor = True
        '
        'RbtnXf4
        '
        Me.RbtnXf4.AutoSize = True
        Me.RbtnXf4.Location = New System.Drawing.Point(12, 86)
        Me.RbtnXf4.Name = "RbtnXf4"
        Me.RbtnXf4.Size = New System.Drawing.Size(274, 17)
        Me.RbtnXf4.TabIndex = 3
        Me.RbtnXf4.TabStop = True
        Me.RbtnXf4.Text = "XF4 - Forte saturation, avec déverglaçant"
        Me.RbtnXf4.UseVisualStyleBackColor = True
        '
        'GbChimique
        '
        Me.GbChimique.Controls.Add(Me.RbtnXa1)
        Me.GbChimique.Controls.Add(Me.RbtnXa2)
        Me.GbChimique.Controls.Add(Me.RbtnXa3)
        Me.GbChimique.Location = New System.Drawing.Point(362, 171)
        Me.GbChimique.Name = "GbChimique"
        Me.GbChimique.Size = New System.Drawing.Size(342, 95)
        Me.GbChimique.TabIndex = 5
        Me.GbChimique.TabStop = False
        Me.GbChimique.Text = "Attaques chimiques"
        '
        'RbtnXa1
        '
        Me.RbtnXa1.AutoSize = True
        Me.RbtnXa1.Location = New System.Drawing.Point(12, 20)
        Me.RbtnXa1.Name = "RbtnXa1"
        Me.RbtnXa1.Size = New System.Drawing.Size(224, 17)
        Me.RbtnXa1.TabIndex = 0
        Me.RbtnXa1.TabStop = True
        Me.RbtnXa1.Text = "XA1 - Faible agressivité chimique"
        Me.RbtnXa1.UseVisualStyleBackColor = True
        '
        'RbtnXa2
        '
        Me.RbtnXa2.AutoSize = True
        Me.RbtnXa2.Location = New System.Drawing.Point(12, 42)
        Me.RbtnXa2.Name = "RbtnXa2"
        Me.RbtnXa2.Size = New System.Drawing.Size(230, 17)
        Me.RbtnXa2.TabIndex = 1
        Me.RbtnXa2.TabStop = True
        Me.RbtnXa2.Text = "XA2 - Agressivité chimique modérée"
        Me.RbtnXa2.UseVisualStyleBackColor = True
        '
        'RbtnXa3
        '
        Me.RbtnXa3.AutoSize = True
        Me.RbtnXa3.Location = New System.Drawing.Point(12, 64)
        Me.RbtnXa3.Name = "RbtnXa3"
        Me.RbtnXa3.Size = New System.Drawing.Size(218, 17)
        Me.RbtnXa3.TabIndex = 2
        Me.RbtnXa3.TabStop = True
        Me.RbtnXa3.Text = "XA3 - Forte agressivité chimique"
        Me.RbtnXa3.UseVisualStyleBackColor = True
        '
        'TbELU
        '
        Me.TbELU.BackColor = System.Drawing.Color.Gainsboro
        Me.TbELU.Controls.Add(Me.GroupBox5)
        Me.TbELU.Controls.Add(Me.GroupBox3)
        Me.TbELU.Controls.Add(Me.GbPorteur_1sens)
        Me.TbELU.Controls.Add(Me.GbPorteur_2sens)
        Me.TbELU.Location = New System.Drawing.Point(4, 22)
        Me.TbELU.Name = "TbELU"
        Me.TbELU.Padding = New System.Windows.Forms.Padding(3)
        Me.TbELU.Size = New System.Drawing.Size(728, 514)
        Me.TbELU.TabIndex = 1
        Me.TbELU.Text = "ELU"
        Me.TbELU.UseVisualStyleBackColor = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.RbtnAnalyseElastiqueLineaire)
        Me.GroupBox5.Controls.Add(Me.RbtnElastiqueRedistribution)
        Me.GroupBox5.Controls.Add(Me.txtDelta)
        Me.GroupBox5.Controls.Add(Me.BtnHlpRedistribution)
        Me.GroupBox5.Controls.Add(Me.ChkbEcretage)
        Me.GroupBox5.Controls.Add(Me.BtnHlpEcretage)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(716, 104)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Analyse structurale"
        '
        'RbtnAnalyseElastiqueLineaire
        '
        Me.RbtnAnalyseElastiqueLineaire.AutoSize = True
        Me.RbtnAnalyseElastiqueLineaire.Checked = True
        Me.RbtnAnalyseElastiqueLineaire.Location = New System.Drawing.Point(12, 22)
        Me.RbtnAnalyseElastiqueLineaire.Name = "RbtnAnalyseElastiqueLineaire"
        Me.RbtnAnalyseElastiqueLineaire.Size = New System.Drawing.Size(181, 17)
        Me.RbtnAnalyseElastiqueLineaire.TabIndex = 0
        Me.RbtnAnalyseElastiqueLineaire.TabStop = True
        Me.RbtnAnalyseElastiqueLineaire.Text = "Analyse élastique linéaire"
        Me.RbtnAnalyseElastiqueLineaire.UseVisualStyleBackColor = True
        '
        'RbtnElastiqueRedistribution
        '
        Me.RbtnElastiqueRedistribution.AutoSize = True
        Me.RbtnElastiqueRedistribution.Location = New System.Drawing.Point(12, 46)
        Me.RbtnElastiqueRedistribution.Name = "RbtnElastiqueRedistribution"
        Me.RbtnElastiqueRedistribution.Size = New System.Drawing.Size(398, 17)
        Me.RbtnElastiqueRedistribution.TabIndex = 1
        Me.RbtnElastiqueRedistribution.TabStop = True
        Me.RbtnElastiqueRedistribution.Text = "Analyse élastique linéaire avec redistribution limitée :  δ ="
        Me.RbtnElastiqueRedistribution.UseVisualStyleBackColor = True
        '
        'txtDelta
        '
        Me.txtDelta.Enabled = False
        Me.txtDelta.Location = New System.Drawing.Point(420, 45)
        Me.txtDelta.Name = "txtDelta"
        Me.txtDelta.Size = New System.Drawing.Size(50, 20)
        Me.txtDelta.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtDelta, "Rapport du moment après redistribution au moment élastique (δ ≥ 0,7)")
        '
        'BtnHlpRedistribution
        '
        Me.BtnHlpRedistribution.AutoSize = True
        Me.BtnHlpRedistribution.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpRedistribution.FlatAppearance.BorderSize = 0
        Me.BtnHlpRedistribution.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpRedistribution.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpRedistribution.Image = My.Resources.Resources.aide
        Me.BtnHlpRedistribution.Location = New System.Drawing.Point(480, 43)
        Me.BtnHlpRedistribution.Name = "BtnHlpRedistribution"
        Me.BtnHlpRedistribution.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpRedistribution.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.BtnHlpRedistribution, "Cliquez pour afficher l'aide")
        Me.BtnHlpRedistribution.UseVisualStyleBackColor = True
        '
        'ChkbEcretage
        '
        Me.ChkbEcretage.AutoSize = True
        Me.ChkbEcretage.Location = New System.Drawing.Point(12, 76)
        Me.ChkbEcretage.Name = "ChkbEcretage"
        Me.ChkbEcretage.Size = New System.Drawing.Size(212, 17)
        Me.ChkbEcretage.TabIndex = 4
        Me.ChkbEcretage.Text = "Écrêtage des moments sur appuis"
        Me.ChkbEcretage.UseVisualStyleBackColor = True
        '
        'BtnHlpEcretage
        '
        Me.BtnHlpEcretage.AutoSize = True
        Me.BtnHlpEcretage.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpEcretage.FlatAppearance.BorderSize = 0
        Me.BtnHlpEcretage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpEcretage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpEcretage.Image = My.Resources.Resources.aide
        Me.BtnHlpEcretage.Location = New System.Drawing.Point(480, 72)
        Me.BtnHlpEcretage.Name = "BtnHlpEcretage"
        Me.BtnHlpEcretage.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpEcretage.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.BtnHlpEcretage, "Cliquez pour afficher l'aide")
        Me.BtnHlpEcretage.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RbtnNoDegression)
        Me.GroupBox3.Controls.Add(Me.RbtnDegression)
        Me.GroupBox3.Controls.Add(Me.BtnHlpDegression)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 116)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(716, 74)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Dégression des charges d'exploitation"
        '
        'RbtnNoDegression
        '
        Me.RbtnNoDegression.AutoSize = True
        Me.RbtnNoDegression.Checked = True
        Me.RbtnNoDegression.Location = New System.Drawing.Point(12, 22)
        Me.RbtnNoDegression.Name = "RbtnNoDegression"
        Me.RbtnNoDegression.Size = New System.Drawing.Size(113, 17)
        Me.RbtnNoDegression.TabIndex = 0
        Me.RbtnNoDegression.TabStop = True
        Me.RbtnNoDegression.Text = "Sans dégression"
        Me.RbtnNoDegression.UseVisualStyleBackColor = True
        '
        'RbtnDegression
        '
        Me.RbtnDegression.AutoSize = True
        Me.RbtnDegression.Location = New System.Drawing.Point(12, 46)
        Me.RbtnDegression.Name = "RbtnDegression"
        Me.RbtnDegression.Size = New System.Drawing.Size(113, 17)
        Me.RbtnDegression.TabIndex = 1
        Me.RbtnDegression.TabStop = True
        Me.RbtnDegression.Text = "Avec dégression"
        Me.RbtnDegression.UseVisualStyleBackColor = True
        '
        'BtnHlpDegression
        '
        Me.BtnHlpDegression.AutoSize = True
        Me.BtnHlpDegression.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpDegression.FlatAppearance.BorderSize = 0
        Me.BtnHlpDegression.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpDegression.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpDegression.Image = My.Resources.Resources.aide
        Me.BtnHlpDegression.Location = New System.Drawing.Point(480, 40)
        Me.BtnHlpDegression.Name = "BtnHlpDegression"
        Me.BtnHlpDegression.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpDegression.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.BtnHlpDegression, "Cliquez pour afficher l'aide")
        Me.BtnHlpDegression.UseVisualStyleBackColor = True
        '
        'GbPorteur_1sens
        '
        Me.GbPorteur_1sens.Controls.Add(Me.Chkb15M0)
        Me.GbPorteur_1sens.Controls.Add(Me.BtnHlp15M0)
        Me.GbPorteur_1sens.Controls.Add(Me.Chkb_EncastPartiel)
        Me.GbPorteur_1sens.Location = New System.Drawing.Point(6, 196)
        Me.GbPorteur_1sens.Name = "GbPorteur_1sens"
        Me.GbPorteur_1sens.Size = New System.Drawing.Size(716, 74)
        Me.GbPorteur_1sens.TabIndex = 2
        Me.GbPorteur_1sens.TabStop = False
        Me.GbPorteur_1sens.Text = "Dalles portant dans un seul sens"
        '
        'Chkb15M0
        '
        Me.Chkb15M0.AutoSize = True
        Me.Chkb15M0.Location = New System.Drawing.Point(12, 22)
        Me.Chkb15M0.Name = "Chkb15M0"
        Me.Chkb15M0.Size = New System.Drawing.Size(410, 17)
        Me.Chkb15M0.TabIndex = 0
        Me.Chkb15M0.Text = "Reprise de 15 % du moment isostatique M0 sur les appuis de rive"
        Me.Chkb15M0.UseVisualStyleBackColor = True
        '
        'BtnHlp15M0
        '
        Me.BtnHlp15M0.AutoSize = True
        Me.BtnHlp15M0.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlp15M0.FlatAppearance.BorderSize = 0
        Me.BtnHlp15M0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlp15M0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlp15M0.Image = My.Resources.Resources.aide
        Me.BtnHlp15M0.Location = New System.Drawing.Point(480, 18)
        Me.BtnHlp15M0.Name = "BtnHlp15M0"
        Me.BtnHlp15M0.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlp15M0.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.BtnHlp15M0, "Cliquez pour afficher l'aide")
        Me.BtnHlp15M0.UseVisualStyleBackColor = True
        '
        'Chkb_EncastPartiel
        '
        Me.Chkb_EncastPartiel.AutoSize = True
        Me.Chkb_EncastPartiel.Location = New System.Drawing.Point(12, 46)
        Me.Chkb_EncastPartiel.Name = "Chkb_EncastPartiel"
        Me.Chkb_EncastPartiel.Size = New System.Drawing.Size(379, 17)
        Me.Chkb_EncastPartiel.TabIndex = 2
        Me.Chkb_EncastPartiel.Text = "Encastrement partiel sur les appuis parallèles à la portée"
        Me.Chkb_EncastPartiel.UseVisualStyleBackColor = True
        '
        'GbPorteur_2sens
        '
        Me.GbPorteur_2sens.Controls.Add(Me.Chkb15M0_2Porteur)
        Me.GbPorteur_2sens.Controls.Add(Me.BtnHlpPorteur2sens)
        Me.GbPorteur_2sens.Controls.Add(Me.ChkTransHAsup)
        Me.GbPorteur_2sens.Controls.Add(Me.Label24)
        Me.GbPorteur_2sens.Controls.Add(Me.Label8)
        Me.GbPorteur_2sens.Controls.Add(Me.txtNu_eff)
        Me.GbPorteur_2sens.Controls.Add(Me.Label18)
        Me.GbPorteur_2sens.Controls.Add(Me.txtNu_fl)
        Me.GbPorteur_2sens.Controls.Add(Me.Label19)
        Me.GbPorteur_2sens.Controls.Add(Me.NudRang)
        Me.GbPorteur_2sens.Controls.Add(Me.Label20)
        Me.GbPorteur_2sens.Controls.Add(Me.NudMaille)
        Me.GbPorteur_2sens.Controls.Add(Me.Label23)
        Me.GbPorteur_2sens.Location = New System.Drawing.Point(6, 276)
        Me.GbPorteur_2sens.Name = "GbPorteur_2sens"
        Me.GbPorteur_2sens.Size = New System.Drawing.Size(716, 212)
        Me.GbPorteur_2sens.TabIndex = 3
        Me.GbPorteur_2sens.TabStop = False
        Me.GbPorteur_2sens.Text = "Dalles portant dans deux sens"
        '
        'Chkb15M0_2Porteur
        '
        Me.Chkb15M0_2Porteur.AutoSize = True
        Me.Chkb15M0_2Porteur.Location = New System.Drawing.Point(12, 22)
        Me.Chkb15M0_2Porteur.Name = "Chkb15M0_2Porteur"
        Me.Chkb15M0_2Porteur.Size = New System.Drawing.Size(410, 17)
        Me.Chkb15M0_2Porteur.TabIndex = 0
        Me.Chkb15M0_2Porteur.Text = "Reprise de 15 % du moment isostatique M0 sur les appuis de rive"
        Me.Chkb15M0_2Porteur.UseVisualStyleBackColor = True
        '
        'BtnHlpPorteur2sens
        '
        Me.BtnHlpPorteur2sens.AutoSize = True
        Me.BtnHlpPorteur2sens.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpPorteur2sens.FlatAppearance.BorderSize = 0
        Me.BtnHlpPorteur2sens.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpPorteur2sens.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpPorteur2sens.Image = My.Resources.Resources.aide
        Me.BtnHlpPorteur2sens.Location = New System.Drawing.Point(480, 18)
        Me.BtnHlpPorteur2sens.Name = "BtnHlpPorteur2sens"
        Me.BtnHlpPorteur2sens.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpPorteur2sens.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.BtnHlpPorteur2sens, "Cliquez pour afficher l'aide")
        Me.BtnHlpPorteur2sens.UseVisualStyleBackColor = True
        '
        'ChkTransHAsup
        '
        Me.ChkTransHAsup.AutoSize = True
        Me.ChkTransHAsup.Location = New System.Drawing.Point(12, 46)
        Me.ChkTransHAsup.Name = "ChkTransHAsup"
        Me.ChkTransHAsup.Size = New System.Drawing.Size(348, 17)
        Me.ChkTransHAsup.TabIndex = 2
        Me.ChkTransHAsup.Text = "Vérification du transfert des aciers hauts sur appuis"
        Me.ChkTransHAsup.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(12, 78)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(161, 13)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "Coefficient de Poisson ν :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(30, 102)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(378, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "- calcul des efforts et des contraintes (béton non fissuré) :"
        '
        'txtNu_eff
        '
        Me.txtNu_eff.Location = New System.Drawing.Point(400, 99)
        Me.txtNu_eff.Name = "txtNu_eff"
        Me.txtNu_eff.Size = New System.Drawing.Size(50, 20)
        Me.txtNu_eff.TabIndex = 5
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(30, 126)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(235, 13)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "- calcul des flèches (béton fissuré) :"
        '
        'txtNu_fl
        '
        Me.txtNu_fl.Location = New System.Drawing.Point(400, 123)
        Me.txtNu_fl.Name = "txtNu_fl"
        Me.txtNu_fl.Size = New System.Drawing.Size(50, 20)
        Me.txtNu_fl.TabIndex = 7
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 156)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(248, 13)
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "Précision du calcul (rang de la série) :"
        '
        'NudRang
        '
        Me.NudRang.Location = New System.Drawing.Point(400, 153)
        Me.NudRang.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.NudRang.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.NudRang.Name = "NudRang"
        Me.NudRang.Size = New System.Drawing.Size(50, 20)
        Me.NudRang.TabIndex = 9
        Me.NudRang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NudRang.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(12, 182)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(192, 13)
        Me.Label20.TabIndex = 10
        Me.Label20.Text = "Taille de la maille de calcul :"
        '
        'NudMaille
        '
        Me.NudMaille.Location = New System.Drawing.Point(400, 179)
        Me.NudMaille.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NudMaille.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NudMaille.Name = "NudMaille"
        Me.NudMaille.Size = New System.Drawing.Size(50, 20)
        Me.NudMaille.TabIndex = 11
        Me.NudMaille.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NudMaille.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(456, 182)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(12, 13)
        Me.Label23.TabIndex = 12
        Me.Label23.Text = "cm"
        '
        'TbELS
        '
        Me.TbELS.BackColor = System.Drawing.Color.Gainsboro
        Me.TbELS.Controls.Add(Me.GroupBox1)
        Me.TbELS.Controls.Add(Me.GroupBox4)
        Me.TbELS.Controls.Add(Me.Gb_Prefa_t)
        Me.TbELS.Controls.Add(Me.ChkbCalculContraintePredalle)
        Me.TbELS.Controls.Add(Me.BtnHlpChkbCalculContraintePredalle)
        Me.TbELS.Location = New System.Drawing.Point(4, 22)
        Me.TbELS.Name = "TbELS"
        Me.TbELS.Padding = New System.Windows.Forms.Padding(3)
        Me.TbELS.Size = New System.Drawing.Size(728, 514)
        Me.TbELS.TabIndex = 2
        Me.TbELS.Text = "ELS"
        Me.TbELS.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RbtnForcerN)
        Me.GroupBox1.Controls.Add(Me.txtnCont)
        Me.GroupBox1.Controls.Add(Me.BtnHlpCoefnCont)
        Me.GroupBox1.Controls.Add(Me.RbtnEq720Cont)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtRHCont)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtT0Cont)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.CbTinfCont)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(716, 152)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Coefficient d'équivalence n - Calcul des contraintes"
        '
        'RbtnForcerN
        '
        Me.RbtnForcerN.AutoSize = True
        Me.RbtnForcerN.Location = New System.Drawing.Point(12, 22)
        Me.RbtnForcerN.Name = "RbtnForcerN"
        Me.RbtnForcerN.Size = New System.Drawing.Size(150, 17)
        Me.RbtnForcerN.TabIndex = 0
        Me.RbtnForcerN.TabStop = True
        Me.RbtnForcerN.Text = "Valeur imposée :  n ="
        Me.RbtnForcerN.UseVisualStyleBackColor = True
        '
        'txtnCont
        '
        Me.txtnCont.Location = New System.Drawing.Point(250, 21)
        Me.txtnCont.Name = "txtnCont"
        Me.txtnCont.Size = New System.Drawing.Size(50, 20)
        Me.txtnCont.TabIndex = 1
        '
        'BtnHlpCoefnCont
        '
        Me.BtnHlpCoefnCont.AutoSize = True
        Me.BtnHlpCoefnCont.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpCoefnCont.FlatAppearance.BorderSize = 0
        Me.BtnHlpCoefnCont.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpCoefnCont.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpCoefnCont.Image = My.Resources.Resources.aide
        Me.BtnHlpCoefnCont.Location = New System.Drawing.Point(480, 18)
        Me.BtnHlpCoefnCont.Name = "BtnHlpCoefnCont"
        Me.BtnHlpCoefnCont.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpCoefnCont.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.BtnHlpCoefnCont, "Cliquez pour afficher l'aide")
        Me.BtnHlpCoefnCont.UseVisualStyleBackColor = True
        '
        'RbtnEq720Cont
        '
        Me.RbtnEq720Cont.AutoSize = True
        Me.RbtnEq720Cont.Location = New System.Drawing.Point(12, 48)
        Me.RbtnEq720Cont.Name = "RbtnEq720Cont"
        Me.RbtnEq720Cont.Size = New System.Drawing.Size(441, 17)
        Me.RbtnEq720Cont.TabIndex = 3
        Me.RbtnEq720Cont.TabStop = True
        Me.RbtnEq720Cont.Text = "Calcul de n par le fluage du béton (EN 1992-1-1 : expression 7.20) :"
        Me.RbtnEq720Cont.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(30, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Humidité relative RH :"
        '
        'txtRHCont
        '
        Me.txtRHCont.Location = New System.Drawing.Point(250, 73)
        Me.txtRHCont.Name = "txtRHCont"
        Me.txtRHCont.Size = New System.Drawing.Size(50, 20)
        Me.txtRHCont.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(306, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(6, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "%"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(30, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(192, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Age du béton au chargement t0 :"
        '
        'txtT0Cont
        '
        Me.txtT0Cont.Location = New System.Drawing.Point(250, 97)
        Me.txtT0Cont.Name = "txtT0Cont"
        Me.txtT0Cont.Size = New System.Drawing.Size(50, 20)
        Me.txtT0Cont.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(306, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "jours"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(30, 124)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(148, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Durée du chargement t∞ :"
        '
        'CbTinfCont
        '
        Me.CbTinfCont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbTinfCont.FormattingEnabled = True
        Me.CbTinfCont.Items.AddRange(New Object() {"10 ans", "25 ans", "50 ans", "100 ans"})
        Me.CbTinfCont.Location = New System.Drawing.Point(250, 121)
        Me.CbTinfCont.Name = "CbTinfCont"
        Me.CbTinfCont.Size = New System.Drawing.Size(90, 21)
        Me.CbTinfCont.TabIndex = 11
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RbtnNforcerFleche)
        Me.GroupBox4.Controls.Add(Me.txtnFl)
        Me.GroupBox4.Controls.Add(Me.BtnHlpCoefnFl)
        Me.GroupBox4.Controls.Add(Me.RbtnEq720Fleche)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.txtRHFl)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.txtT0Fl)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.CbTinfFl)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 164)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(716, 152)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Coefficient d'équivalence n - Calcul des flèches"
        '
        'RbtnNforcerFleche
        '
        Me.RbtnNforcerFleche.AutoSize = True
        Me.RbtnNforcerFleche.Location = New System.Drawing.Point(12, 22)
        Me.RbtnNforcerFleche.Name = "RbtnNforcerFleche"
        Me.RbtnNforcerFleche.Size = New System.Drawing.Size(150, 17)
        Me.RbtnNforcerFleche.TabIndex = 0
        Me.RbtnNforcerFleche.TabStop = True
        Me.RbtnNforcerFleche.Text = "Valeur imposée :  n ="
        Me.RbtnNforcerFleche.UseVisualStyleBackColor = True
        '
        'txtnFl
        '
        Me.txtnFl.Location = New System.Drawing.Point(250, 21)
        Me.txtnFl.Name = "txtnFl"
        Me.txtnFl.Size = New System.Drawing.Size(50, 20)
        Me.txtnFl.TabIndex = 1
        '
        'BtnHlpCoefnFl
        '
        Me.BtnHlpCoefnFl.AutoSize = True
        Me.BtnHlpCoefnFl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpCoefnFl.FlatAppearance.BorderSize = 0
        Me.BtnHlpCoefnFl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpCoefnFl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpCoefnFl.Image = My.Resources.Resources.aide
        Me.BtnHlpCoefnFl.Location = New System.Drawing.Point(480, 18)
        Me.BtnHlpCoefnFl.Name = "BtnHlpCoefnFl"
        Me.BtnHlpCoefnFl.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpCoefnFl.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.BtnHlpCoefnFl, "Cliquez pour afficher l'aide")
        Me.BtnHlpCoefnFl.UseVisualStyleBackColor = True
        '
        'RbtnEq720Fleche
        '
        Me.RbtnEq720Fleche.AutoSize = True
        Me.RbtnEq720Fleche.Location = New System.Drawing.Point(12, 48)
        Me.RbtnEq720Fleche.Name = "RbtnEq720Fleche"
        Me.RbtnEq720Fleche.Size = New System.Drawing.Size(441, 17)
        Me.RbtnEq720Fleche.TabIndex = 3
        Me.RbtnEq720Fleche.TabStop = True
        Me.RbtnEq720Fleche.Text = "Calcul de n par le fluage du béton (EN 1992-1-1 : expression 7.20) :"
        Me.RbtnEq720Fleche.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(30, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(136, 13)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Humidité relative RH :"
        '
        'txtRHFl
        '
        Me.txtRHFl.Location = New System.Drawing.Point(250, 73)
        Me.txtRHFl.Name = "txtRHFl"
        Me.txtRHFl.Size = New System.Drawing.Size(50, 20)
        Me.txtRHFl.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(306, 76)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(6, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "%"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(30, 100)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(192, 13)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Age du béton au chargement t0 :"
        '
        'txtT0Fl
        '
        Me.txtT0Fl.Location = New System.Drawing.Point(250, 97)
        Me.txtT0Fl.Name = "txtT0Fl"
        Me.txtT0Fl.Size = New System.Drawing.Size(50, 20)
        Me.txtT0Fl.TabIndex = 8
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(306, 100)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(31, 13)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "jours"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(30, 124)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(148, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Durée du chargement t∞ :"
        '
        'CbTinfFl
        '
        Me.CbTinfFl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbTinfFl.FormattingEnabled = True
        Me.CbTinfFl.Items.AddRange(New Object() {"10 ans", "25 ans", "50 ans", "100 ans"})
        Me.CbTinfFl.Location = New System.Drawing.Point(250, 121)
        Me.CbTinfFl.Name = "CbTinfFl"
        Me.CbTinfFl.Size = New System.Drawing.Size(90, 21)
        Me.CbTinfFl.TabIndex = 11
        '
        'Gb_Prefa_t
        '
        Me.Gb_Prefa_t.Controls.Add(Me.Label15)
        Me.Gb_Prefa_t.Controls.Add(Me.txtPrefa_t)
        Me.Gb_Prefa_t.Controls.Add(Me.Label16)
        Me.Gb_Prefa_t.Controls.Add(Me.BtnHlpFleche_Predal)
        Me.Gb_Prefa_t.Controls.Add(Me.Chkb_Prefa_fragile)
        Me.Gb_Prefa_t.Location = New System.Drawing.Point(6, 322)
        Me.Gb_Prefa_t.Name = "Gb_Prefa_t"
        Me.Gb_Prefa_t.Size = New System.Drawing.Size(716, 76)
        Me.Gb_Prefa_t.TabIndex = 2
        Me.Gb_Prefa_t.TabStop = False
        Me.Gb_Prefa_t.Text = "Prédalles - Calcul des flèches"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 24)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(266, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Age du béton de la prédalle au chargement :"
        '
        'txtPrefa_t
        '
        Me.txtPrefa_t.Location = New System.Drawing.Point(300, 21)
        Me.txtPrefa_t.Name = "txtPrefa_t"
        Me.txtPrefa_t.Size = New System.Drawing.Size(50, 20)
        Me.txtPrefa_t.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(356, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(31, 13)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "jours"
        '
        'BtnHlpFleche_Predal
        '
        Me.BtnHlpFleche_Predal.AutoSize = True
        Me.BtnHlpFleche_Predal.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpFleche_Predal.FlatAppearance.BorderSize = 0
        Me.BtnHlpFleche_Predal.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpFleche_Predal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpFleche_Predal.Image = My.Resources.Resources.aide
        Me.BtnHlpFleche_Predal.Location = New System.Drawing.Point(480, 18)
        Me.BtnHlpFleche_Predal.Name = "BtnHlpFleche_Predal"
        Me.BtnHlpFleche_Predal.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpFleche_Predal.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.BtnHlpFleche_Predal, "Cliquez pour afficher l'aide")
        Me.BtnHlpFleche_Predal.UseVisualStyleBackColor = True
        '
        'Chkb_Prefa_fragile
        '
        Me.Chkb_Prefa_fragile.AutoSize = True
        Me.Chkb_Prefa_fragile.Location = New System.Drawing.Point(12, 48)
        Me.Chkb_Prefa_fragile.Name = "Chkb_Prefa_fragile"
        Me.Chkb_Prefa_fragile.Size = New System.Drawing.Size(292, 17)
        Me.Chkb_Prefa_fragile.TabIndex = 4
        Me.Chkb_Prefa_fragile.Text = "Présence de cloisons ou revêtements fragiles"
        Me.Chkb_Prefa_fragile.UseVisualStyleBackColor = True
        '
        'ChkbCalculContraintePredalle
        '
        Me.ChkbCalculContraintePredalle.AutoSize = True
        Me.ChkbCalculContraintePredalle.Location = New System.Drawing.Point(18, 410)
        Me.ChkbCalculContraintePredalle.Name = "ChkbCalculContraintePredalle"
        Me.ChkbCalculContraintePredalle.Size = New System.Drawing.Size(410, 17)
        Me.ChkbCalculContraintePredalle.TabIndex = 3
        Me.ChkbCalculContraintePredalle.Text = "Vérification des contraintes ELS de la section prédalle + dalle"
        Me.ChkbCalculContraintePredalle.UseVisualStyleBackColor = True
        '
        'BtnHlpChkbCalculContraintePredalle
        '
        Me.BtnHlpChkbCalculContraintePredalle.AutoSize = True
        Me.BtnHlpChkbCalculContraintePredalle.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpChkbCalculContraintePredalle.FlatAppearance.BorderSize = 0
        Me.BtnHlpChkbCalculContraintePredalle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpChkbCalculContraintePredalle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpChkbCalculContraintePredalle.Image = My.Resources.Resources.aide
        Me.BtnHlpChkbCalculContraintePredalle.Location = New System.Drawing.Point(486, 406)
        Me.BtnHlpChkbCalculContraintePredalle.Name = "BtnHlpChkbCalculContraintePredalle"
        Me.BtnHlpChkbCalculContraintePredalle.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpChkbCalculContraintePredalle.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.BtnHlpChkbCalculContraintePredalle, "Cliquez pour afficher l'aide")
        Me.BtnHlpChkbCalculContraintePredalle.UseVisualStyleBackColor = True
        '
        'TbEffortTranchant
        '
        Me.TbEffortTranchant.BackColor = System.Drawing.Color.Gainsboro
        Me.TbEffortTranchant.Controls.Add(Me.GroupBox2)
        Me.TbEffortTranchant.Controls.Add(Me.Label21)
        Me.TbEffortTranchant.Controls.Add(Me.NudBielleET)
        Me.TbEffortTranchant.Controls.Add(Me.Label1)
        Me.TbEffortTranchant.Controls.Add(Me.Label22)
        Me.TbEffortTranchant.Controls.Add(Me.NudCadreET)
        Me.TbEffortTranchant.Controls.Add(Me.Label2)
        Me.TbEffortTranchant.Location = New System.Drawing.Point(4, 22)
        Me.TbEffortTranchant.Name = "TbEffortTranchant"
        Me.TbEffortTranchant.Padding = New System.Windows.Forms.Padding(3)
        Me.TbEffortTranchant.Size = New System.Drawing.Size(728, 514)
        Me.TbEffortTranchant.TabIndex = 3
        Me.TbEffortTranchant.Text = "Effort tranchant"
        Me.TbEffortTranchant.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ChkbDecal_ET_Charge_UR)
        Me.GroupBox2.Controls.Add(Me.ChkbDecal_ET_Charge_Appui)
        Me.GroupBox2.Controls.Add(Me.BtnHlpDecalageET)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(716, 76)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Effort tranchant près des appuis"
        '
        'ChkbDecal_ET_Charge_UR
        '
        Me.ChkbDecal_ET_Charge_UR.AutoSize = True
        Me.ChkbDecal_ET_Charge_UR.Location = New System.Drawing.Point(12, 22)
        Me.ChkbDecal_ET_Charge_UR.Name = "ChkbDecal_ET_Charge_UR"
        Me.ChkbDecal_ET_Charge_UR.Size = New System.Drawing.Size(478, 17)
        Me.ChkbDecal_ET_Charge_UR.TabIndex = 0
        Me.ChkbDecal_ET_Charge_UR.Text = "Charges réparties : effort tranchant pris à la distance d du nu de l'appui"
        Me.ChkbDecal_ET_Charge_UR.UseVisualStyleBackColor = True
        '
        'ChkbDecal_ET_Charge_Appui
        '
        Me.ChkbDecal_ET_Charge_Appui.AutoSize = True
        Me.ChkbDecal_ET_Charge_Appui.Location = New System.Drawing.Point(12, 48)
        Me.ChkbDecal_ET_Charge_Appui.Name = "ChkbDecal_ET_Charge_Appui"
        Me.ChkbDecal_ET_Charge_Appui.Size = New System.Drawing.Size(410, 17)
        Me.ChkbDecal_ET_Charge_Appui.TabIndex = 1
        Me.ChkbDecal_ET_Charge_Appui.Text = "Charges appliquées près des appuis : minoration par β = av / 2d"
        Me.ChkbDecal_ET_Charge_Appui.UseVisualStyleBackColor = True
        '
        'BtnHlpDecalageET
        '
        Me.BtnHlpDecalageET.AutoSize = True
        Me.BtnHlpDecalageET.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpDecalageET.FlatAppearance.BorderSize = 0
        Me.BtnHlpDecalageET.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpDecalageET.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpDecalageET.Image = My.Resources.Resources.aide
        Me.BtnHlpDecalageET.Location = New System.Drawing.Point(680, 18)
        Me.BtnHlpDecalageET.Name = "BtnHlpDecalageET"
        Me.BtnHlpDecalageET.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpDecalageET.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.BtnHlpDecalageET, "Cliquez pour afficher l'aide")
        Me.BtnHlpDecalageET.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(12, 100)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(223, 13)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "Inclinaison des bielles de béton θ :"
        '
        'NudBielleET
        '
        Me.NudBielleET.Location = New System.Drawing.Point(300, 97)
        Me.NudBielleET.Maximum = New Decimal(New Integer() {45, 0, 0, 0})
        Me.NudBielleET.Minimum = New Decimal(New Integer() {22, 0, 0, 0})
        Me.NudBielleET.Name = "NudBielleET"
        Me.NudBielleET.Size = New System.Drawing.Size(50, 20)
        Me.NudBielleET.TabIndex = 2
        Me.NudBielleET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NudBielleET.Value = New Decimal(New Integer() {45, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(356, 100)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(6, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "°"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(12, 126)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(297, 13)
        Me.Label22.TabIndex = 4
        Me.Label22.Text = "Inclinaison des armatures d'effort tranchant α :"
        '
        'NudCadreET
        '
        Me.NudCadreET.Location = New System.Drawing.Point(300, 123)
        Me.NudCadreET.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.NudCadreET.Minimum = New Decimal(New Integer() {45, 0, 0, 0})
        Me.NudCadreET.Name = "NudCadreET"
        Me.NudCadreET.Size = New System.Drawing.Size(50, 20)
        Me.NudCadreET.TabIndex = 5
        Me.NudCadreET.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NudCadreET.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(356, 126)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(6, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "°"
        '
        'TbIncendie
        '
        Me.TbIncendie.BackColor = System.Drawing.Color.Gainsboro
        Me.TbIncendie.Controls.Add(Me.Label9)
        Me.TbIncendie.Controls.Add(Me.lblFeuNumTrav)
        Me.TbIncendie.Controls.Add(Me.BtnFeuTravPrécédente)
        Me.TbIncendie.Controls.Add(Me.BtnFeuTravSuivante)
        Me.TbIncendie.Controls.Add(Me.ChkbFeuTtesTravees)
        Me.TbIncendie.Controls.Add(Me.Label27)
        Me.TbIncendie.Controls.Add(Me.CbFeu)
        Me.TbIncendie.Controls.Add(Me.BtnHlpIncendie)
        Me.TbIncendie.Controls.Add(Me.Label17)
        Me.TbIncendie.Controls.Add(Me.txtFeu_EpCarrelage)
        Me.TbIncendie.Controls.Add(Me.BtnHlpIncendieCarrelage)
        Me.TbIncendie.Controls.Add(Me.Label26)
        Me.TbIncendie.Location = New System.Drawing.Point(4, 22)
        Me.TbIncendie.Name = "TbIncendie"
        Me.TbIncendie.Padding = New System.Windows.Forms.Padding(3)
        Me.TbIncendie.Size = New System.Drawing.Size(728, 514)
        Me.TbIncendie.TabIndex = 4
        Me.TbIncendie.Text = "Incendie"
        Me.TbIncendie.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Travée n° :"
        '
        'lblFeuNumTrav
        '
        Me.lblFeuNumTrav.BackColor = System.Drawing.Color.White
        Me.lblFeuNumTrav.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFeuNumTrav.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFeuNumTrav.Location = New System.Drawing.Point(80, 8)
        Me.lblFeuNumTrav.Name = "lblFeuNumTrav"
        Me.lblFeuNumTrav.Size = New System.Drawing.Size(45, 28)
        Me.lblFeuNumTrav.TabIndex = 1
        Me.lblFeuNumTrav.Text = "1"
        Me.lblFeuNumTrav.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnFeuTravPrécédente
        '
        Me.BtnFeuTravPrécédente.Image = My.Resources.Resources.MISC19
        Me.BtnFeuTravPrécédente.Location = New System.Drawing.Point(131, 8)
        Me.BtnFeuTravPrécédente.Name = "BtnFeuTravPrécédente"
        Me.BtnFeuTravPrécédente.Size = New System.Drawing.Size(31, 28)
        Me.BtnFeuTravPrécédente.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.BtnFeuTravPrécédente, "Afficher la travée précédente")
        Me.BtnFeuTravPrécédente.UseVisualStyleBackColor = True
        Me.BtnFeuTravPrécédente.Visible = False
        '
        'BtnFeuTravSuivante
        '
        Me.BtnFeuTravSuivante.Image = My.Resources.Resources.MISC18
        Me.BtnFeuTravSuivante.Location = New System.Drawing.Point(166, 8)
        Me.BtnFeuTravSuivante.Name = "BtnFeuTravSuivante"
        Me.BtnFeuTravSuivante.Size = New System.Drawing.Size(35, 28)
        Me.BtnFeuTravSuivante.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.BtnFeuTravSuivante, "Afficher la travée suivante")
        Me.BtnFeuTravSuivante.UseVisualStyleBackColor = True
        '
        'ChkbFeuTtesTravees
        '
        Me.ChkbFeuTtesTravees.AutoSize = True
        Me.ChkbFeuTtesTravees.Location = New System.Drawing.Point(215, 14)
        Me.ChkbFeuTtesTravees.Name = "ChkbFeuTtesTravees"
        Me.ChkbFeuTtesTravees.Size = New System.Drawing.Size(305, 17)
        Me.ChkbFeuTtesTravees.TabIndex = 4
        Me.ChkbFeuTtesTravees.Text = "Même résistance au feu pour toutes les travées"
        Me.ChkbFeuTtesTravees.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(10, 56)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(161, 13)
        Me.Label27.TabIndex = 5
        Me.Label27.Text = "Résistance au feu exigée :"
        '
        'CbFeu
        '
        Me.CbFeu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbFeu.FormattingEnabled = True
        Me.CbFeu.Items.AddRange(New Object() {"Non vérifiée", "REI 30", "REI 60", "REI 90", "REI 120"})
        Me.CbFeu.Location = New System.Drawing.Point(250, 52)
        Me.CbFeu.Name = "CbFeu"
        Me.CbFeu.Size = New System.Drawing.Size(120, 21)
        Me.CbFeu.TabIndex = 6
        '
        'BtnHlpIncendie
        '
        Me.BtnHlpIncendie.AutoSize = True
        Me.BtnHlpIncendie.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpIncendie.FlatAppearance.BorderSize = 0
        Me.BtnHlpIncendie.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpIncendie.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpIncendie.Image = My.Resources.Resources.aide
        Me.BtnHlpIncendie.Location = New System.Drawing.Point(380, 50)
        Me.BtnHlpIncendie.Name = "BtnHlpIncendie"
        Me.BtnHlpIncendie.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpIncendie.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.BtnHlpIncendie, "Cliquez pour afficher l'aide")
        Me.BtnHlpIncendie.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 86)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(272, 13)
        Me.Label17.TabIndex = 8
        Me.Label17.Text = "Epaisseur du carrelage ou de la chape (cm) :"
        '
        'txtFeu_EpCarrelage
        '
        Me.txtFeu_EpCarrelage.Location = New System.Drawing.Point(250, 83)
        Me.txtFeu_EpCarrelage.Name = "txtFeu_EpCarrelage"
        Me.txtFeu_EpCarrelage.Size = New System.Drawing.Size(50, 20)
        Me.txtFeu_EpCarrelage.TabIndex = 9
        '
        'BtnHlpIncendieCarrelage
        '
        Me.BtnHlpIncendieCarrelage.AutoSize = True
        Me.BtnHlpIncendieCarrelage.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpIncendieCarrelage.FlatAppearance.BorderSize = 0
        Me.BtnHlpIncendieCarrelage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpIncendieCarrelage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpIncendieCarrelage.Image = My.Resources.Resources.aide
        Me.BtnHlpIncendieCarrelage.Location = New System.Drawing.Point(380, 80)
        Me.BtnHlpIncendieCarrelage.Name = "BtnHlpIncendieCarrelage"
        Me.BtnHlpIncendieCarrelage.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpIncendieCarrelage.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.BtnHlpIncendieCarrelage, "Cliquez pour afficher l'aide")
        Me.BtnHlpIncendieCarrelage.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(10, 120)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(781, 13)
        Me.Label26.TabIndex = 11
        Me.Label26.Text = "Vérification par les valeurs tabulées de l'EN 1992-1-2 : épaisseur de la dalle et distance de l'axe des armatures au parement."
        '
        'TbSeisme
        '
        Me.TbSeisme.BackColor = System.Drawing.Color.Gainsboro
        Me.TbSeisme.Controls.Add(Me.Label28)
        Me.TbSeisme.Controls.Add(Me.Cbsismique)
        Me.TbSeisme.Controls.Add(Me.Label25)
        Me.TbSeisme.Location = New System.Drawing.Point(4, 22)
        Me.TbSeisme.Name = "TbSeisme"
        Me.TbSeisme.Padding = New System.Windows.Forms.Padding(3)
        Me.TbSeisme.Size = New System.Drawing.Size(728, 514)
        Me.TbSeisme.TabIndex = 5
        Me.TbSeisme.Text = "Séisme"
        Me.TbSeisme.UseVisualStyleBackColor = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(10, 16)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(117, 13)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Zone de sismicité :"
        '
        'Cbsismique
        '
        Me.Cbsismique.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbsismique.FormattingEnabled = True
        Me.Cbsismique.Items.AddRange(New Object() {"Zone 1 - Très faible", "Zone 2 - Faible", "Zone 3 - Modérée", "Zone 4 - Moyenne", "Zone 5 - Forte"})
        Me.Cbsismique.Location = New System.Drawing.Point(150, 12)
        Me.Cbsismique.Name = "Cbsismique"
        Me.Cbsismique.Size = New System.Drawing.Size(200, 21)
        Me.Cbsismique.TabIndex = 1
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(10, 48)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(440, 13)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Les dispositions sismiques ne sont pas prises en compte dans le calcul."
        '
        'BtnOK
        '
        Me.BtnOK.Image = My.Resources.Resources.valider
        Me.BtnOK.Location = New System.Drawing.Point(12, 562)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(117, 24)
        Me.BtnOK.TabIndex = 1
        Me.BtnOK.Text = "   OK"
        Me.BtnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnOK, "Valider et quitter le formulaire")
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnAnnuler
        '
        Me.BtnAnnuler.Image = My.Resources.Resources.Close
        Me.BtnAnnuler.Location = New System.Drawing.Point(157, 562)
        Me.BtnAnnuler.Name = "BtnAnnuler"
        Me.BtnAnnuler.Size = New System.Drawing.Size(117, 24)
        Me.BtnAnnuler.TabIndex = 2
        Me.BtnAnnuler.Text = "  Annuler"
        Me.BtnAnnuler.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnAnnuler, "Quitter le formulaire sans valider les derniers éléments renseignés")
        Me.BtnAnnuler.UseVisualStyleBackColor = True
        '
        'EP1
        '
        Me.EP1.ContainerControl = Me
        '
        'frmEnvironnement
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnAnnuler
        Me.ClientSize = New System.Drawing.Size(760, 598)
        Me.Controls.Add(Me.TC1)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.BtnAnnuler)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmEnvironnement"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Modélisation"
        CType(Me.NudRang, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudMaille, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudBielleET, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NudCadreET, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TC1.ResumeLayout(False)
        Me.TbEnv.ResumeLayout(False)
        Me.TbEnv.PerformLayout()
        Me.GBExposition.ResumeLayout(False)
        Me.GBExposition.PerformLayout()
        Me.GbCarbo.ResumeLayout(False)
        Me.GbCarbo.PerformLayout()
        Me.GbChlorure.ResumeLayout(False)
        Me.GbChlorure.PerformLayout()
        Me.GbMer.ResumeLayout(False)
        Me.GbMer.PerformLayout()
        Me.GbGel.ResumeLayout(False)
        Me.GbGel.PerformLayout()
        Me.GbChimique.ResumeLayout(False)
        Me.GbChimique.PerformLayout()
        Me.TbELU.ResumeLayout(False)
        Me.TbELU.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GbPorteur_1sens.ResumeLayout(False)
        Me.GbPorteur_1sens.PerformLayout()
        Me.GbPorteur_2sens.ResumeLayout(False)
        Me.GbPorteur_2sens.PerformLayout()
        Me.TbELS.ResumeLayout(False)
        Me.TbELS.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Gb_Prefa_t.ResumeLayout(False)
        Me.Gb_Prefa_t.PerformLayout()
        Me.TbEffortTranchant.ResumeLayout(False)
        Me.TbEffortTranchant.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TbIncendie.ResumeLayout(False)
        Me.TbIncendie.PerformLayout()
        Me.TbSeisme.ResumeLayout(False)
        Me.TbSeisme.PerformLayout()
        CType(Me.EP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub



    Friend WithEvents TC1 As System.Windows.Forms.TabControl
    Friend WithEvents TbEnv As System.Windows.Forms.TabPage
    Friend WithEvents GBExposition As System.Windows.Forms.GroupBox
    Friend WithEvents GbChlorure As System.Windows.Forms.GroupBox
    Friend WithEvents RbtnXd3 As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnXd2 As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnXd1 As System.Windows.Forms.RadioButton
    Friend WithEvents GbCarbo As System.Windows.Forms.GroupBox
    Friend WithEvents RbtnXc4 As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnXc3 As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnXc2 As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnXc1 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TbIncendie As System.Windows.Forms.TabPage
    Friend WithEvents TbSeisme As System.Windows.Forms.TabPage
    Friend WithEvents TbELU As System.Windows.Forms.TabPage
    Friend WithEvents BtnAnnuler As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnHlpRedistribution As System.Windows.Forms.Button
    Friend WithEvents txtDelta As System.Windows.Forms.TextBox
    Friend WithEvents EP1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents RbtnElastiqueRedistribution As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnAnalyseElastiqueLineaire As System.Windows.Forms.RadioButton
    Friend WithEvents CbFeu As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Cbsismique As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents BtnHlpEnv As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TxtEnrSup As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents TxtenrLat As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents TxtenrInf As System.Windows.Forms.TextBox
    Friend WithEvents ChkbEnrobage As System.Windows.Forms.CheckBox
    Friend WithEvents ChkbEnvTtesTravees As System.Windows.Forms.CheckBox
    Friend WithEvents BtnPlusExpo As System.Windows.Forms.Button
    Friend WithEvents BtnMoinsExpo As System.Windows.Forms.Button
    Friend WithEvents LblnbTrav As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents GbChimique As System.Windows.Forms.GroupBox
    Friend WithEvents RbtnXa3 As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnXa2 As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnXa1 As System.Windows.Forms.RadioButton
    Friend WithEvents GbGel As System.Windows.Forms.GroupBox
    Friend WithEvents RbtnXf4 As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnXf3 As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnXf2 As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnXf1 As System.Windows.Forms.RadioButton
    Friend WithEvents GbMer As System.Windows.Forms.GroupBox
    Friend WithEvents RbtnXs3 As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnXs2 As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnXs1 As System.Windows.Forms.RadioButton
    Friend WithEvents CbDuree As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents TbEffortTranchant As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ChkbDecal_ET_Charge_Appui As System.Windows.Forms.CheckBox
    Friend WithEvents ChkbDecal_ET_Charge_UR As System.Windows.Forms.CheckBox
    Friend WithEvents BtnHlpDecalageET As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents NudCadreET As System.Windows.Forms.NumericUpDown
    Friend WithEvents NudBielleET As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
