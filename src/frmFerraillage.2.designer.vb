Partial Class frmFerraillage
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TC1 = New System.Windows.Forms.TabControl()
        Me.TbStockHA = New System.Windows.Forms.TabPage()
        Me.Panel29 = New System.Windows.Forms.Panel()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Panel30 = New System.Windows.Forms.Panel()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Panel31 = New System.Windows.Forms.Panel()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.TxtC40 = New System.Windows.Forms.TextBox()
        Me.TxtC32 = New System.Windows.Forms.TextBox()
        Me.TxtC25 = New System.Windows.Forms.TextBox()
        Me.TxtC20 = New System.Windows.Forms.TextBox()
        Me.TxtC16 = New System.Windows.Forms.TextBox()
        Me.TxtC14 = New System.Windows.Forms.TextBox()
        Me.TxtC12 = New System.Windows.Forms.TextBox()
        Me.TxtC10 = New System.Windows.Forms.TextBox()
        Me.TxtC8 = New System.Windows.Forms.TextBox()
        Me.TxtC6 = New System.Windows.Forms.TextBox()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.TxtT40 = New System.Windows.Forms.TextBox()
        Me.TxtT32 = New System.Windows.Forms.TextBox()
        Me.TxtT25 = New System.Windows.Forms.TextBox()
        Me.TxtT20 = New System.Windows.Forms.TextBox()
        Me.TxtT16 = New System.Windows.Forms.TextBox()
        Me.TxtT14 = New System.Windows.Forms.TextBox()
        Me.TxtT12 = New System.Windows.Forms.TextBox()
        Me.TxtT10 = New System.Windows.Forms.TextBox()
        Me.TxtT8 = New System.Windows.Forms.TextBox()
        Me.TxtT6 = New System.Windows.Forms.TextBox()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.TxtL40 = New System.Windows.Forms.TextBox()
        Me.TxtL32 = New System.Windows.Forms.TextBox()
        Me.TxtL25 = New System.Windows.Forms.TextBox()
        Me.TxtL20 = New System.Windows.Forms.TextBox()
        Me.TxtL16 = New System.Windows.Forms.TextBox()
        Me.TxtL14 = New System.Windows.Forms.TextBox()
        Me.TxtL12 = New System.Windows.Forms.TextBox()
        Me.TxtL10 = New System.Windows.Forms.TextBox()
        Me.TxtL8 = New System.Windows.Forms.TextBox()
        Me.TxtL6 = New System.Windows.Forms.TextBox()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.ChkT25 = New System.Windows.Forms.CheckBox()
        Me.ChkT32 = New System.Windows.Forms.CheckBox()
        Me.ChkT40 = New System.Windows.Forms.CheckBox()
        Me.ChkT20 = New System.Windows.Forms.CheckBox()
        Me.ChkT12 = New System.Windows.Forms.CheckBox()
        Me.ChkT14 = New System.Windows.Forms.CheckBox()
        Me.ChkT16 = New System.Windows.Forms.CheckBox()
        Me.ChkT6 = New System.Windows.Forms.CheckBox()
        Me.ChkT8 = New System.Windows.Forms.CheckBox()
        Me.ChkT10 = New System.Windows.Forms.CheckBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.ChkL25 = New System.Windows.Forms.CheckBox()
        Me.ChkL32 = New System.Windows.Forms.CheckBox()
        Me.ChkL40 = New System.Windows.Forms.CheckBox()
        Me.ChkL20 = New System.Windows.Forms.CheckBox()
        Me.ChkL12 = New System.Windows.Forms.CheckBox()
        Me.ChkL14 = New System.Windows.Forms.CheckBox()
        Me.ChkL16 = New System.Windows.Forms.CheckBox()
        Me.ChkL6 = New System.Windows.Forms.CheckBox()
        Me.ChkL8 = New System.Windows.Forms.CheckBox()
        Me.ChkL10 = New System.Windows.Forms.CheckBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TbstockTS = New System.Windows.Forms.TabPage()
        Me.Panel34 = New System.Windows.Forms.Panel()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.txtST65CLa = New System.Windows.Forms.TextBox()
        Me.txtST50CLa = New System.Windows.Forms.TextBox()
        Me.txtST40CLa = New System.Windows.Forms.TextBox()
        Me.txtST25CsLa = New System.Windows.Forms.TextBox()
        Me.txtST25CLa = New System.Windows.Forms.TextBox()
        Me.txtST15CLa = New System.Windows.Forms.TextBox()
        Me.txtST65CL = New System.Windows.Forms.TextBox()
        Me.txtST50CL = New System.Windows.Forms.TextBox()
        Me.txtST40CL = New System.Windows.Forms.TextBox()
        Me.txtST25CsL = New System.Windows.Forms.TextBox()
        Me.txtST25CL = New System.Windows.Forms.TextBox()
        Me.txtST15CL = New System.Windows.Forms.TextBox()
        Me.Panel35 = New System.Windows.Forms.Panel()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Panel32 = New System.Windows.Forms.Panel()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtST60la = New System.Windows.Forms.TextBox()
        Me.txtST50la = New System.Windows.Forms.TextBox()
        Me.txtST35la = New System.Windows.Forms.TextBox()
        Me.txtST30la = New System.Windows.Forms.TextBox()
        Me.txtST25la = New System.Windows.Forms.TextBox()
        Me.txtST20la = New System.Windows.Forms.TextBox()
        Me.txtST10la = New System.Windows.Forms.TextBox()
        Me.txtST60L = New System.Windows.Forms.TextBox()
        Me.txtST50L = New System.Windows.Forms.TextBox()
        Me.txtST35L = New System.Windows.Forms.TextBox()
        Me.txtST30L = New System.Windows.Forms.TextBox()
        Me.txtST25L = New System.Windows.Forms.TextBox()
        Me.txtST20L = New System.Windows.Forms.TextBox()
        Me.txtST10L = New System.Windows.Forms.TextBox()
        Me.Panel33 = New System.Windows.Forms.Panel()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.ChkST40C = New System.Windows.Forms.CheckBox()
        Me.ChkST50C = New System.Windows.Forms.CheckBox()
        Me.ChkST65C = New System.Windows.Forms.CheckBox()
        Me.ChkST15C = New System.Windows.Forms.CheckBox()
        Me.ChkST25C = New System.Windows.Forms.CheckBox()
        Me.ChkST25CS = New System.Windows.Forms.CheckBox()
        Me.Panel21 = New System.Windows.Forms.Panel()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Panel22 = New System.Windows.Forms.Panel()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.txtST60DmT = New System.Windows.Forms.TextBox()
        Me.txtST50DmT = New System.Windows.Forms.TextBox()
        Me.txtST35DmT = New System.Windows.Forms.TextBox()
        Me.txtST30DmT = New System.Windows.Forms.TextBox()
        Me.txtST25DmT = New System.Windows.Forms.TextBox()
        Me.txtST20DmT = New System.Windows.Forms.TextBox()
        Me.txtST10DmT = New System.Windows.Forms.TextBox()
        Me.Panel24 = New System.Windows.Forms.Panel()
        Me.txtST60DmL = New System.Windows.Forms.TextBox()
        Me.txtST50DmL = New System.Windows.Forms.TextBox()
        Me.txtST35DmL = New System.Windows.Forms.TextBox()
        Me.txtST30DmL = New System.Windows.Forms.TextBox()
        Me.txtST25DmL = New System.Windows.Forms.TextBox()
        Me.txtST20DmL = New System.Windows.Forms.TextBox()
        Me.txtST10DmL = New System.Windows.Forms.TextBox()
        Me.Panel25 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel27 = New System.Windows.Forms.Panel()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Panel28 = New System.Windows.Forms.Panel()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Panel18 = New System.Windows.Forms.Panel()
        Me.ChkST60 = New System.Windows.Forms.CheckBox()
        Me.ChkST30 = New System.Windows.Forms.CheckBox()
        Me.ChkST35 = New System.Windows.Forms.CheckBox()
        Me.ChkST50 = New System.Windows.Forms.CheckBox()
        Me.ChkST10 = New System.Windows.Forms.CheckBox()
        Me.ChkST20 = New System.Windows.Forms.CheckBox()
        Me.ChkST25 = New System.Windows.Forms.CheckBox()
        Me.Panel19 = New System.Windows.Forms.Panel()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Panel20 = New System.Windows.Forms.Panel()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Panel23 = New System.Windows.Forms.Panel()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TbAcierFlexion = New System.Windows.Forms.TabPage()
        Me.GbRepartition = New System.Windows.Forms.GroupBox()
        Me.ChkbEspLy = New System.Windows.Forms.CheckBox()
        Me.BtnHlpRepartitionArmature = New System.Windows.Forms.Button()
        Me.lblInterval_Att1 = New System.Windows.Forms.Label()
        Me.lblInterval_Att = New System.Windows.Forms.Label()
        Me.lblInterval_m = New System.Windows.Forms.Label()
        Me.TxtInterval = New System.Windows.Forms.TextBox()
        Me.lblInterval = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.RbtnRepartVariable = New System.Windows.Forms.RadioButton()
        Me.RbtnRepartUniform = New System.Windows.Forms.RadioButton()
        Me.chk2HAappui = New System.Windows.Forms.CheckBox()
        Me.chk2HA = New System.Windows.Forms.CheckBox()
        Me.Gb2Lits = New System.Windows.Forms.GroupBox()
        Me.LblHA2litsTravée = New System.Windows.Forms.Label()
        Me.Chkblit2couvertureTrav = New System.Windows.Forms.CheckBox()
        Me.GbCaractéristiqueQuadrillageHA = New System.Windows.Forms.GroupBox()
        Me.GbEsp = New System.Windows.Forms.GroupBox()
        Me.Lblcm = New System.Windows.Forms.Label()
        Me.TxtEspMax = New System.Windows.Forms.TextBox()
        Me.RbtnEspImpose = New System.Windows.Forms.RadioButton()
        Me.RbtnEspRenforce = New System.Windows.Forms.RadioButton()
        Me.rbtnEspNormal = New System.Windows.Forms.RadioButton()
        Me.TxtEspmin = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ChK2TSappui = New System.Windows.Forms.CheckBox()
        Me.RbtnHA = New System.Windows.Forms.RadioButton()
        Me.RbtnTS = New System.Windows.Forms.RadioButton()
        Me.chk2TS = New System.Windows.Forms.CheckBox()
        Me.TbPositionnement = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.txtLapNP = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtLongMaxTS = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtLongMaxHA = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.RbtnLongCommercialVariable = New System.Windows.Forms.RadioButton()
        Me.RbtnLongCommercial = New System.Windows.Forms.RadioButton()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TxtRecouvPortefeuille = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.GbBarre = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.RbtnPos2 = New System.Windows.Forms.RadioButton()
        Me.PbDisp2 = New System.Windows.Forms.PictureBox()
        Me.RbtnPos1 = New System.Windows.Forms.RadioButton()
        Me.PbDisp1 = New System.Windows.Forms.PictureBox()
        Me.TbAcierTranchant = New System.Windows.Forms.TabPage()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PbArmaET = New System.Windows.Forms.PictureBox()
        Me.CbModeleArmaET = New System.Windows.Forms.ComboBox()
        Me.TbAncrage = New System.Windows.Forms.TabPage()
        Me.RbtnMandrinDiamNormal = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TbAcierImpose = New System.Windows.Forms.TabPage()
        Me.BtnFerImpPlus = New System.Windows.Forms.Button()
        Me.BtnFerImpMoins = New System.Windows.Forms.Button()
        Me.lblTrav = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TcAcierImpose = New System.Windows.Forms.TabControl()
        Me.TbX = New System.Windows.Forms.TabPage()
        Me.CboxLitDroit2 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CboxLitDroit1 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CboxLitGauche2 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CboxLitGauche1 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CBoxLitCentral2 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ChkBxDroit = New System.Windows.Forms.CheckBox()
        Me.ChkBxGauche = New System.Windows.Forms.CheckBox()
        Me.CBoxLitCentral1 = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ChkBxCentral = New System.Windows.Forms.CheckBox()
        Me.TbY = New System.Windows.Forms.TabPage()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.BtnAnnuler = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.EP1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TC1.SuspendLayout()
        Me.TbStockHA.SuspendLayout()
        Me.Panel29.SuspendLayout()
        Me.Panel30.SuspendLayout()
        Me.Panel31.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TbstockTS.SuspendLayout()
        Me.Panel34.SuspendLayout()
        Me.Panel35.SuspendLayout()
        Me.Panel26.SuspendLayout()
        Me.Panel32.SuspendLayout()
        Me.Panel33.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.Panel21.SuspendLayout()
        Me.Panel22.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.Panel24.SuspendLayout()
        Me.Panel25.SuspendLayout()
        Me.Panel27.SuspendLayout()
        Me.Panel28.SuspendLayout()
        Me.Panel18.SuspendLayout()
        Me.Panel19.SuspendLayout()
        Me.Panel20.SuspendLayout()
        Me.Panel23.SuspendLayout()
        Me.TbAcierFlexion.SuspendLayout()
        Me.GbRepartition.SuspendLayout()
        Me.Gb2Lits.SuspendLayout()
        Me.GbCaractéristiqueQuadrillageHA.SuspendLayout()
        Me.GbEsp.SuspendLayout()
        Me.TbPositionnement.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GbBarre.SuspendLayout()
        CType(Me.PbDisp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PbDisp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TbAcierTranchant.SuspendLayout()
        CType(Me.PbArmaET, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TbAncrage.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TbAcierImpose.SuspendLayout()
        Me.TcAcierImpose.SuspendLayout()
        Me.TbX.SuspendLayout()
        Me.TbY.SuspendLayout()
        CType(Me.EP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TC1
        '
        Me.TC1.Controls.Add(Me.TbStockHA)
        Me.TC1.Controls.Add(Me.TbstockTS)
        Me.TC1.Controls.Add(Me.TbAcierFlexion)
        Me.TC1.Controls.Add(Me.TbPositionnement)
        Me.TC1.Controls.Add(Me.TbAcierTranchant)
        Me.TC1.Controls.Add(Me.TbAncrage)
        Me.TC1.Controls.Add(Me.TbAcierImpose)
        Me.TC1.Location = New System.Drawing.Point(12, 12)
        Me.TC1.Name = "TC1"
        Me.TC1.SelectedIndex = 0
        Me.TC1.Size = New System.Drawing.Size(904, 424)
        Me.TC1.TabIndex = 0
        '
        'TbStockHA
        '
        Me.TbStockHA.Controls.Add(Me.Panel29)
        Me.TbStockHA.Controls.Add(Me.Panel30)
        Me.TbStockHA.Controls.Add(Me.Panel31)
        Me.TbStockHA.Controls.Add(Me.Panel15)
        Me.TbStockHA.Controls.Add(Me.Panel14)
        Me.TbStockHA.Controls.Add(Me.Panel13)
        Me.TbStockHA.Controls.Add(Me.Panel12)
        Me.TbStockHA.Controls.Add(Me.Panel11)
        Me.TbStockHA.Controls.Add(Me.Panel10)
        Me.TbStockHA.Controls.Add(Me.Panel9)
        Me.TbStockHA.Controls.Add(Me.Panel8)
        Me.TbStockHA.Controls.Add(Me.Panel7)
        Me.TbStockHA.Controls.Add(Me.Panel6)
        Me.TbStockHA.Controls.Add(Me.Panel5)
        Me.TbStockHA.Controls.Add(Me.Panel4)
        Me.TbStockHA.Controls.Add(Me.Panel3)
        Me.TbStockHA.Controls.Add(Me.Panel2)
        Me.TbStockHA.Controls.Add(Me.Panel1)
        Me.TbStockHA.Location = New System.Drawing.Point(4, 22)
        Me.TbStockHA.Name = "TbStockHA"
        Me.TbStockHA.Size = New System.Drawing.Size(896, 398)
        Me.TbStockHA.TabIndex = 4
        Me.TbStockHA.Text = "Disponibilité stock barres HA"
        Me.TbStockHA.UseVisualStyleBackColor = True
        '
        'Panel29
        '
        Me.Panel29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel29.Controls.Add(Me.Label72)
        Me.Panel29.Controls.Add(Me.Label73)
        Me.Panel29.Controls.Add(Me.Label74)
        Me.Panel29.Controls.Add(Me.Label75)
        Me.Panel29.Controls.Add(Me.Label76)
        Me.Panel29.Controls.Add(Me.Label77)
        Me.Panel29.Controls.Add(Me.Label78)
        Me.Panel29.Controls.Add(Me.Label79)
        Me.Panel29.Controls.Add(Me.Label80)
        Me.Panel29.Controls.Add(Me.Label81)
        Me.Panel29.Location = New System.Drawing.Point(378, 66)
        Me.Panel29.Name = "Panel29"
        Me.Panel29.Size = New System.Drawing.Size(129, 324)
        Me.Panel29.TabIndex = 48
        '
        'Label72
        '
        Me.Label72.BackColor = System.Drawing.Color.White
        Me.Label72.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(43, 285)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(45, 24)
        Me.Label72.TabIndex = 15
        Me.Label72.Text = "12.0"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label73
        '
        Me.Label73.BackColor = System.Drawing.Color.White
        Me.Label73.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(43, 254)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(45, 24)
        Me.Label73.TabIndex = 14
        Me.Label73.Text = "12.0"
        Me.Label73.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label74
        '
        Me.Label74.BackColor = System.Drawing.Color.White
        Me.Label74.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(43, 223)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(45, 24)
        Me.Label74.TabIndex = 13
        Me.Label74.Text = "12.0"
        Me.Label74.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label75
        '
        Me.Label75.BackColor = System.Drawing.Color.White
        Me.Label75.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.Location = New System.Drawing.Point(43, 192)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(45, 24)
        Me.Label75.TabIndex = 12
        Me.Label75.Text = "12.0"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label76
        '
        Me.Label76.BackColor = System.Drawing.Color.White
        Me.Label76.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(43, 161)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(45, 24)
        Me.Label76.TabIndex = 11
        Me.Label76.Text = "12.0"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label77
        '
        Me.Label77.BackColor = System.Drawing.Color.White
        Me.Label77.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label77.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label77.Location = New System.Drawing.Point(43, 130)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(45, 24)
        Me.Label77.TabIndex = 10
        Me.Label77.Text = "12.0"
        Me.Label77.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label78
        '
        Me.Label78.BackColor = System.Drawing.Color.White
        Me.Label78.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label78.Location = New System.Drawing.Point(43, 99)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(45, 24)
        Me.Label78.TabIndex = 9
        Me.Label78.Text = "12.0"
        Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label79
        '
        Me.Label79.BackColor = System.Drawing.Color.White
        Me.Label79.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label79.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label79.Location = New System.Drawing.Point(43, 68)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(45, 24)
        Me.Label79.TabIndex = 8
        Me.Label79.Text = "12.0"
        Me.Label79.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label80
        '
        Me.Label80.BackColor = System.Drawing.Color.White
        Me.Label80.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label80.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label80.Location = New System.Drawing.Point(43, 37)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(45, 24)
        Me.Label80.TabIndex = 7
        Me.Label80.Text = "12.0"
        Me.Label80.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label81
        '
        Me.Label81.BackColor = System.Drawing.Color.White
        Me.Label81.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label81.Location = New System.Drawing.Point(43, 6)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(45, 24)
        Me.Label81.TabIndex = 6
        Me.Label81.Text = "12.0"
        Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel30
        '
        Me.Panel30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel30.Controls.Add(Me.Label82)
        Me.Panel30.Location = New System.Drawing.Point(378, 4)
        Me.Panel30.Name = "Panel30"
        Me.Panel30.Size = New System.Drawing.Size(129, 24)
        Me.Panel30.TabIndex = 47
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(10, 4)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(114, 13)
        Me.Label82.TabIndex = 10
        Me.Label82.Text = "Longueur commerciale"
        Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel31
        '
        Me.Panel31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel31.Controls.Add(Me.Label83)
        Me.Panel31.Location = New System.Drawing.Point(378, 34)
        Me.Panel31.Name = "Panel31"
        Me.Panel31.Size = New System.Drawing.Size(129, 25)
        Me.Panel31.TabIndex = 46
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(53, 5)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(21, 13)
        Me.Label83.TabIndex = 10
        Me.Label83.Text = "(m)"
        '
        'Panel15
        '
        Me.Panel15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel15.Controls.Add(Me.TxtC40)
        Me.Panel15.Controls.Add(Me.TxtC32)
        Me.Panel15.Controls.Add(Me.TxtC25)
        Me.Panel15.Controls.Add(Me.TxtC20)
        Me.Panel15.Controls.Add(Me.TxtC16)
        Me.Panel15.Controls.Add(Me.TxtC14)
        Me.Panel15.Controls.Add(Me.TxtC12)
        Me.Panel15.Controls.Add(Me.TxtC10)
        Me.Panel15.Controls.Add(Me.TxtC8)
        Me.Panel15.Controls.Add(Me.TxtC6)
        Me.Panel15.Location = New System.Drawing.Point(769, 66)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(110, 324)
        Me.Panel15.TabIndex = 45
        '
        'TxtC40
        '
        Me.TxtC40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtC40.Location = New System.Drawing.Point(26, 287)
        Me.TxtC40.Name = "TxtC40"
        Me.TxtC40.Size = New System.Drawing.Size(53, 21)
        Me.TxtC40.TabIndex = 9
        Me.TxtC40.Text = "0.5"
        '
        'TxtC32
        '
        Me.TxtC32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtC32.Location = New System.Drawing.Point(26, 256)
        Me.TxtC32.Name = "TxtC32"
        Me.TxtC32.Size = New System.Drawing.Size(53, 21)
        Me.TxtC32.TabIndex = 8
        Me.TxtC32.Text = "0.5"
        '
        'TxtC25
        '
        Me.TxtC25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtC25.Location = New System.Drawing.Point(26, 225)
        Me.TxtC25.Name = "TxtC25"
        Me.TxtC25.Size = New System.Drawing.Size(53, 21)
        Me.TxtC25.TabIndex = 7
        Me.TxtC25.Text = "0.4"
        '
        'TxtC20
        '
        Me.TxtC20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtC20.Location = New System.Drawing.Point(26, 194)
        Me.TxtC20.Name = "TxtC20"
        Me.TxtC20.Size = New System.Drawing.Size(53, 21)
        Me.TxtC20.TabIndex = 6
        Me.TxtC20.Text = "0.32"
        '
        'TxtC16
        '
        Me.TxtC16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtC16.Location = New System.Drawing.Point(26, 163)
        Me.TxtC16.Name = "TxtC16"
        Me.TxtC16.Size = New System.Drawing.Size(53, 21)
        Me.TxtC16.TabIndex = 5
        Me.TxtC16.Text = "0.25"
        '
        'TxtC14
        '
        Me.TxtC14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtC14.Location = New System.Drawing.Point(26, 132)
        Me.TxtC14.Name = "TxtC14"
        Me.TxtC14.Size = New System.Drawing.Size(53, 21)
        Me.TxtC14.TabIndex = 4
        Me.TxtC14.Text = "0.2"
        '
        'TxtC12
        '
        Me.TxtC12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtC12.Location = New System.Drawing.Point(26, 101)
        Me.TxtC12.Name = "TxtC12"
        Me.TxtC12.Size = New System.Drawing.Size(53, 21)
        Me.TxtC12.TabIndex = 3
        Me.TxtC12.Text = "0.2"
        '
        'TxtC10
        '
        Me.TxtC10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtC10.Location = New System.Drawing.Point(26, 70)
        Me.TxtC10.Name = "TxtC10"
        Me.TxtC10.Size = New System.Drawing.Size(53, 21)
        Me.TxtC10.TabIndex = 2
        Me.TxtC10.Text = "0.16"
        '
        'TxtC8
        '
        Me.TxtC8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtC8.Location = New System.Drawing.Point(26, 39)
        Me.TxtC8.Name = "TxtC8"
        Me.TxtC8.Size = New System.Drawing.Size(53, 21)
        Me.TxtC8.TabIndex = 1
        Me.TxtC8.Text = "0.125"
        '
        'TxtC6
        '
        Me.TxtC6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtC6.Location = New System.Drawing.Point(26, 8)
        Me.TxtC6.Name = "TxtC6"
        Me.TxtC6.Size = New System.Drawing.Size(53, 21)
        Me.TxtC6.TabIndex = 0
        Me.TxtC6.Text = "0.1"
        '
        'Panel14
        '
        Me.Panel14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel14.Controls.Add(Me.TxtT40)
        Me.Panel14.Controls.Add(Me.TxtT32)
        Me.Panel14.Controls.Add(Me.TxtT25)
        Me.Panel14.Controls.Add(Me.TxtT20)
        Me.Panel14.Controls.Add(Me.TxtT16)
        Me.Panel14.Controls.Add(Me.TxtT14)
        Me.Panel14.Controls.Add(Me.TxtT12)
        Me.Panel14.Controls.Add(Me.TxtT10)
        Me.Panel14.Controls.Add(Me.TxtT8)
        Me.Panel14.Controls.Add(Me.TxtT6)
        Me.Panel14.Location = New System.Drawing.Point(653, 65)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(110, 324)
        Me.Panel14.TabIndex = 44
        '
        'TxtT40
        '
        Me.TxtT40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtT40.Location = New System.Drawing.Point(22, 288)
        Me.TxtT40.Name = "TxtT40"
        Me.TxtT40.Size = New System.Drawing.Size(53, 21)
        Me.TxtT40.TabIndex = 9
        Me.TxtT40.Text = "0.20"
        '
        'TxtT32
        '
        Me.TxtT32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtT32.Location = New System.Drawing.Point(22, 257)
        Me.TxtT32.Name = "TxtT32"
        Me.TxtT32.Size = New System.Drawing.Size(53, 21)
        Me.TxtT32.TabIndex = 8
        Me.TxtT32.Text = "0.16"
        '
        'TxtT25
        '
        Me.TxtT25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtT25.Location = New System.Drawing.Point(22, 226)
        Me.TxtT25.Name = "TxtT25"
        Me.TxtT25.Size = New System.Drawing.Size(53, 21)
        Me.TxtT25.TabIndex = 7
        Me.TxtT25.Text = "0.125"
        '
        'TxtT20
        '
        Me.TxtT20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtT20.Location = New System.Drawing.Point(22, 195)
        Me.TxtT20.Name = "TxtT20"
        Me.TxtT20.Size = New System.Drawing.Size(53, 21)
        Me.TxtT20.TabIndex = 6
        Me.TxtT20.Text = "0.1"
        '
        'TxtT16
        '
        Me.TxtT16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtT16.Location = New System.Drawing.Point(22, 164)
        Me.TxtT16.Name = "TxtT16"
        Me.TxtT16.Size = New System.Drawing.Size(53, 21)
        Me.TxtT16.TabIndex = 5
        Me.TxtT16.Text = "0.08"
        '
        'TxtT14
        '
        Me.TxtT14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtT14.Location = New System.Drawing.Point(22, 133)
        Me.TxtT14.Name = "TxtT14"
        Me.TxtT14.Size = New System.Drawing.Size(53, 21)
        Me.TxtT14.TabIndex = 4
        Me.TxtT14.Text = "0.08"
        '
        'TxtT12
        '
        Me.TxtT12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtT12.Location = New System.Drawing.Point(22, 102)
        Me.TxtT12.Name = "TxtT12"
        Me.TxtT12.Size = New System.Drawing.Size(53, 21)
        Me.TxtT12.TabIndex = 3
        Me.TxtT12.Text = "0.063"
        '
        'TxtT10
        '
        Me.TxtT10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtT10.Location = New System.Drawing.Point(22, 71)
        Me.TxtT10.Name = "TxtT10"
        Me.TxtT10.Size = New System.Drawing.Size(53, 21)
        Me.TxtT10.TabIndex = 2
        Me.TxtT10.Text = "0.05"
        '
        'TxtT8
        '
        Me.TxtT8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtT8.Location = New System.Drawing.Point(22, 40)
        Me.TxtT8.Name = "TxtT8"
        Me.TxtT8.Size = New System.Drawing.Size(53, 21)
        Me.TxtT8.TabIndex = 1
        Me.TxtT8.Text = "0.04"
        '
        'TxtT6
        '
        Me.TxtT6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtT6.Location = New System.Drawing.Point(22, 9)
        Me.TxtT6.Name = "TxtT6"
        Me.TxtT6.Size = New System.Drawing.Size(53, 21)
        Me.TxtT6.TabIndex = 0
        Me.TxtT6.Text = "0.032"
        '
        'Panel13
        '
        Me.Panel13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel13.Controls.Add(Me.TxtL40)
        Me.Panel13.Controls.Add(Me.TxtL32)
        Me.Panel13.Controls.Add(Me.TxtL25)
        Me.Panel13.Controls.Add(Me.TxtL20)
        Me.Panel13.Controls.Add(Me.TxtL16)
        Me.Panel13.Controls.Add(Me.TxtL14)
        Me.Panel13.Controls.Add(Me.TxtL12)
        Me.Panel13.Controls.Add(Me.TxtL10)
        Me.Panel13.Controls.Add(Me.TxtL8)
        Me.Panel13.Controls.Add(Me.TxtL6)
        Me.Panel13.Location = New System.Drawing.Point(537, 66)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(110, 324)
        Me.Panel13.TabIndex = 43
        '
        'TxtL40
        '
        Me.TxtL40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtL40.Location = New System.Drawing.Point(21, 288)
        Me.TxtL40.Name = "TxtL40"
        Me.TxtL40.Size = New System.Drawing.Size(53, 21)
        Me.TxtL40.TabIndex = 9
        Me.TxtL40.Text = "0.4"
        '
        'TxtL32
        '
        Me.TxtL32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtL32.Location = New System.Drawing.Point(21, 257)
        Me.TxtL32.Name = "TxtL32"
        Me.TxtL32.Size = New System.Drawing.Size(53, 21)
        Me.TxtL32.TabIndex = 8
        Me.TxtL32.Text = "0.32"
        '
        'TxtL25
        '
        Me.TxtL25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtL25.Location = New System.Drawing.Point(21, 226)
        Me.TxtL25.Name = "TxtL25"
        Me.TxtL25.Size = New System.Drawing.Size(53, 21)
        Me.TxtL25.TabIndex = 7
        Me.TxtL25.Text = "0.25"
        '
        'TxtL20
        '
        Me.TxtL20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtL20.Location = New System.Drawing.Point(21, 195)
        Me.TxtL20.Name = "TxtL20"
        Me.TxtL20.Size = New System.Drawing.Size(53, 21)
        Me.TxtL20.TabIndex = 6
        Me.TxtL20.Text = "0.2"
        '
        'TxtL16
        '
        Me.TxtL16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtL16.Location = New System.Drawing.Point(21, 164)
        Me.TxtL16.Name = "TxtL16"
        Me.TxtL16.Size = New System.Drawing.Size(53, 21)
        Me.TxtL16.TabIndex = 5
        Me.TxtL16.Text = "0.16"
        '
        'TxtL14
        '
        Me.TxtL14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtL14.Location = New System.Drawing.Point(21, 133)
        Me.TxtL14.Name = "TxtL14"
        Me.TxtL14.Size = New System.Drawing.Size(53, 21)
        Me.TxtL14.TabIndex = 4
        Me.TxtL14.Text = "0.16"
        '
        'TxtL12
        '
        Me.TxtL12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtL12.Location = New System.Drawing.Point(21, 102)
        Me.TxtL12.Name = "TxtL12"
        Me.TxtL12.Size = New System.Drawing.Size(53, 21)
        Me.TxtL12.TabIndex = 3
        Me.TxtL12.Text = "0.125"
        '
        'TxtL10
        '
        Me.TxtL10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtL10.Location = New System.Drawing.Point(21, 71)
        Me.TxtL10.Name = "TxtL10"
        Me.TxtL10.Size = New System.Drawing.Size(53, 21)
        Me.TxtL10.TabIndex = 2
        Me.TxtL10.Text = "0.1"
        '
        'TxtL8
        '
        Me.TxtL8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtL8.Location = New System.Drawing.Point(21, 40)
        Me.TxtL8.Name = "TxtL8"
        Me.TxtL8.Size = New System.Drawing.Size(53, 21)
        Me.TxtL8.TabIndex = 1
        Me.TxtL8.Text = "0.08"
        '
        'TxtL6
        '
        Me.TxtL6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtL6.Location = New System.Drawing.Point(21, 9)
        Me.TxtL6.Name = "TxtL6"
        Me.TxtL6.Size = New System.Drawing.Size(53, 21)
        Me.TxtL6.TabIndex = 0
        Me.TxtL6.Text = "0.063"
        '
        'Panel12
        '
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel12.Controls.Add(Me.Label42)
        Me.Panel12.Location = New System.Drawing.Point(653, 34)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(110, 25)
        Me.Panel12.TabIndex = 42
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(19, 5)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(71, 13)
        Me.Label42.TabIndex = 6
        Me.Label42.Text = "Transversaux"
        '
        'Panel11
        '
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Controls.Add(Me.Label43)
        Me.Panel11.Location = New System.Drawing.Point(769, 34)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(110, 25)
        Me.Panel11.TabIndex = 41
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(36, 5)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(43, 13)
        Me.Label43.TabIndex = 6
        Me.Label43.Text = "Coudés"
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.ChkT25)
        Me.Panel10.Controls.Add(Me.ChkT32)
        Me.Panel10.Controls.Add(Me.ChkT40)
        Me.Panel10.Controls.Add(Me.ChkT20)
        Me.Panel10.Controls.Add(Me.ChkT12)
        Me.Panel10.Controls.Add(Me.ChkT14)
        Me.Panel10.Controls.Add(Me.ChkT16)
        Me.Panel10.Controls.Add(Me.ChkT6)
        Me.Panel10.Controls.Add(Me.ChkT8)
        Me.Panel10.Controls.Add(Me.ChkT10)
        Me.Panel10.Location = New System.Drawing.Point(119, 66)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(110, 324)
        Me.Panel10.TabIndex = 40
        '
        'ChkT25
        '
        Me.ChkT25.AutoSize = True
        Me.ChkT25.Location = New System.Drawing.Point(47, 232)
        Me.ChkT25.Name = "ChkT25"
        Me.ChkT25.Size = New System.Drawing.Size(15, 14)
        Me.ChkT25.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.ChkT25, "Cliquez pour valider le choix")
        Me.ChkT25.UseVisualStyleBackColor = True
        '
        'ChkT32
        '
        Me.ChkT32.AutoSize = True
        Me.ChkT32.Location = New System.Drawing.Point(47, 263)
        Me.ChkT32.Name = "ChkT32"
        Me.ChkT32.Size = New System.Drawing.Size(15, 14)
        Me.ChkT32.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.ChkT32, "Cliquez pour valider le choix")
        Me.ChkT32.UseVisualStyleBackColor = True
        '
        'ChkT40
        '
        Me.ChkT40.AutoSize = True
        Me.ChkT40.Location = New System.Drawing.Point(47, 294)
        Me.ChkT40.Name = "ChkT40"
        Me.ChkT40.Size = New System.Drawing.Size(15, 14)
        Me.ChkT40.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.ChkT40, "Cliquez pour valider le choix")
        Me.ChkT40.UseVisualStyleBackColor = True
        '
        'ChkT20
        '
        Me.ChkT20.AutoSize = True
        Me.ChkT20.Location = New System.Drawing.Point(47, 201)
        Me.ChkT20.Name = "ChkT20"
        Me.ChkT20.Size = New System.Drawing.Size(15, 14)
        Me.ChkT20.TabIndex = 25
        Me.ToolTip1.SetToolTip(Me.ChkT20, "Cliquez pour valider le choix")
        Me.ChkT20.UseVisualStyleBackColor = True
        '
        'ChkT12
        '
        Me.ChkT12.AutoSize = True
        Me.ChkT12.Checked = True
        Me.ChkT12.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkT12.Location = New System.Drawing.Point(47, 108)
        Me.ChkT12.Name = "ChkT12"
        Me.ChkT12.Size = New System.Drawing.Size(15, 14)
        Me.ChkT12.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.ChkT12, "Cliquez pour valider le choix")
        Me.ChkT12.UseVisualStyleBackColor = True
        '
        'ChkT14
        '
        Me.ChkT14.AutoSize = True
        Me.ChkT14.Location = New System.Drawing.Point(47, 139)
        Me.ChkT14.Name = "ChkT14"
        Me.ChkT14.Size = New System.Drawing.Size(15, 14)
        Me.ChkT14.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.ChkT14, "Cliquez pour valider le choix")
        Me.ChkT14.UseVisualStyleBackColor = True
        '
        'ChkT16
        '
        Me.ChkT16.AutoSize = True
        Me.ChkT16.Location = New System.Drawing.Point(47, 170)
        Me.ChkT16.Name = "ChkT16"
        Me.ChkT16.Size = New System.Drawing.Size(15, 14)
        Me.ChkT16.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.ChkT16, "Cliquez pour valider le choix")
        Me.ChkT16.UseVisualStyleBackColor = True
        '
        'ChkT6
        '
        Me.ChkT6.AutoSize = True
        Me.ChkT6.Checked = True
        Me.ChkT6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkT6.Location = New System.Drawing.Point(47, 15)
        Me.ChkT6.Name = "ChkT6"
        Me.ChkT6.Size = New System.Drawing.Size(15, 14)
        Me.ChkT6.TabIndex = 19
        Me.ToolTip1.SetToolTip(Me.ChkT6, "Cliquez pour valider le choix")
        Me.ChkT6.UseVisualStyleBackColor = True
        '
        'ChkT8
        '
        Me.ChkT8.AutoSize = True
        Me.ChkT8.Checked = True
        Me.ChkT8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkT8.Location = New System.Drawing.Point(47, 46)
        Me.ChkT8.Name = "ChkT8"
        Me.ChkT8.Size = New System.Drawing.Size(15, 14)
        Me.ChkT8.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.ChkT8, "Cliquez pour valider le choix")
        Me.ChkT8.UseVisualStyleBackColor = True
        '
        'ChkT10
        '
        Me.ChkT10.AutoSize = True
        Me.ChkT10.Checked = True
        Me.ChkT10.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkT10.Location = New System.Drawing.Point(47, 77)
        Me.ChkT10.Name = "ChkT10"
        Me.ChkT10.Size = New System.Drawing.Size(15, 14)
        Me.ChkT10.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.ChkT10, "Cliquez pour valider le choix")
        Me.ChkT10.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.Label26)
        Me.Panel9.Location = New System.Drawing.Point(119, 35)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(110, 25)
        Me.Panel9.TabIndex = 39
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(19, 5)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(71, 13)
        Me.Label26.TabIndex = 5
        Me.Label26.Text = "Transversaux"
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.ChkL25)
        Me.Panel8.Controls.Add(Me.ChkL32)
        Me.Panel8.Controls.Add(Me.ChkL40)
        Me.Panel8.Controls.Add(Me.ChkL20)
        Me.Panel8.Controls.Add(Me.ChkL12)
        Me.Panel8.Controls.Add(Me.ChkL14)
        Me.Panel8.Controls.Add(Me.ChkL16)
        Me.Panel8.Controls.Add(Me.ChkL6)
        Me.Panel8.Controls.Add(Me.ChkL8)
        Me.Panel8.Controls.Add(Me.ChkL10)
        Me.Panel8.Location = New System.Drawing.Point(3, 66)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(110, 324)
        Me.Panel8.TabIndex = 38
        '
        'ChkL25
        '
        Me.ChkL25.AutoSize = True
        Me.ChkL25.Location = New System.Drawing.Point(39, 231)
        Me.ChkL25.Name = "ChkL25"
        Me.ChkL25.Size = New System.Drawing.Size(15, 14)
        Me.ChkL25.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.ChkL25, "Cliquez pour valider le choix")
        Me.ChkL25.UseVisualStyleBackColor = True
        '
        'ChkL32
        '
        Me.ChkL32.AutoSize = True
        Me.ChkL32.Location = New System.Drawing.Point(39, 262)
        Me.ChkL32.Name = "ChkL32"
        Me.ChkL32.Size = New System.Drawing.Size(15, 14)
        Me.ChkL32.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.ChkL32, "Cliquez pour valider le choix")
        Me.ChkL32.UseVisualStyleBackColor = True
        '
        'ChkL40
        '
        Me.ChkL40.AutoSize = True
        Me.ChkL40.Location = New System.Drawing.Point(39, 293)
        Me.ChkL40.Name = "ChkL40"
        Me.ChkL40.Size = New System.Drawing.Size(15, 14)
        Me.ChkL40.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.ChkL40, "Cliquez pour valider le choix")
        Me.ChkL40.UseVisualStyleBackColor = True
        '
        'ChkL20
        '
        Me.ChkL20.AutoSize = True
        Me.ChkL20.Location = New System.Drawing.Point(39, 200)
        Me.ChkL20.Name = "ChkL20"
        Me.ChkL20.Size = New System.Drawing.Size(15, 14)
        Me.ChkL20.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.ChkL20, "Cliquez pour valider le choix")
        Me.ChkL20.UseVisualStyleBackColor = True
        '
        'ChkL12
        '
        Me.ChkL12.AutoSize = True
        Me.ChkL12.Checked = True
        Me.ChkL12.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkL12.Location = New System.Drawing.Point(39, 107)
        Me.ChkL12.Name = "ChkL12"
        Me.ChkL12.Size = New System.Drawing.Size(15, 14)
        Me.ChkL12.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.ChkL12, "Cliquez pour valider le choix")
        Me.ChkL12.UseVisualStyleBackColor = True
        '
        'ChkL14
        '
        Me.ChkL14.AutoSize = True
        Me.ChkL14.Checked = True
        Me.ChkL14.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkL14.Location = New System.Drawing.Point(39, 138)
        Me.ChkL14.Name = "ChkL14"
        Me.ChkL14.Size = New System.Drawing.Size(15, 14)
        Me.ChkL14.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.ChkL14, "Cliquez pour valider le choix")
        Me.ChkL14.UseVisualStyleBackColor = True
        '
        'ChkL16
        '
        Me.ChkL16.AutoSize = True
        Me.ChkL16.Location = New System.Drawing.Point(39, 169)
        Me.ChkL16.Name = "ChkL16"
        Me.ChkL16.Size = New System.Drawing.Size(15, 14)
        Me.ChkL16.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.ChkL16, "Cliquez pour valider le choix")
        Me.ChkL16.UseVisualStyleBackColor = True
        '
        'ChkL6
        '
        Me.ChkL6.AutoSize = True
        Me.ChkL6.Checked = True
        Me.ChkL6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkL6.Location = New System.Drawing.Point(39, 14)
        Me.ChkL6.Name = "ChkL6"
        Me.ChkL6.Size = New System.Drawing.Size(15, 14)
        Me.ChkL6.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.ChkL6, "Cliquez pour valider le choix")
        Me.ChkL6.UseVisualStyleBackColor = True
        '
        'ChkL8
        '
        Me.ChkL8.AutoSize = True
        Me.ChkL8.Checked = True
        Me.ChkL8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkL8.Location = New System.Drawing.Point(39, 45)
        Me.ChkL8.Name = "ChkL8"
        Me.ChkL8.Size = New System.Drawing.Size(15, 14)
        Me.ChkL8.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.ChkL8, "Cliquez pour valider le choix")
        Me.ChkL8.UseVisualStyleBackColor = True
        '
        'ChkL10
        '
        Me.ChkL10.AutoSize = True
        Me.ChkL10.Checked = True
        Me.ChkL10.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkL10.Location = New System.Drawing.Point(39, 76)
        Me.ChkL10.Name = "ChkL10"
        Me.ChkL10.Size = New System.Drawing.Size(15, 14)
        Me.ChkL10.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.ChkL10, "Cliquez pour valider le choix")
        Me.ChkL10.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.Label38)
        Me.Panel7.Controls.Add(Me.Label39)
        Me.Panel7.Controls.Add(Me.Label34)
        Me.Panel7.Controls.Add(Me.Label35)
        Me.Panel7.Controls.Add(Me.Label36)
        Me.Panel7.Controls.Add(Me.Label37)
        Me.Panel7.Controls.Add(Me.Label32)
        Me.Panel7.Controls.Add(Me.Label33)
        Me.Panel7.Controls.Add(Me.Label31)
        Me.Panel7.Controls.Add(Me.Label28)
        Me.Panel7.Location = New System.Drawing.Point(249, 66)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(110, 324)
        Me.Panel7.TabIndex = 37
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.White
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(32, 285)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(45, 24)
        Me.Label38.TabIndex = 15
        Me.Label38.Text = "40.0"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.White
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(32, 254)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(45, 24)
        Me.Label39.TabIndex = 14
        Me.Label39.Text = "32.0"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.White
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(32, 223)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(45, 24)
        Me.Label34.TabIndex = 13
        Me.Label34.Text = "25.0"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.Color.White
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(32, 192)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(45, 24)
        Me.Label35.TabIndex = 12
        Me.Label35.Text = "20.0"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.White
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(32, 161)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(45, 24)
        Me.Label36.TabIndex = 11
        Me.Label36.Text = "16.0"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.White
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(32, 130)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(45, 24)
        Me.Label37.TabIndex = 10
        Me.Label37.Text = "14.0"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Me.Label32.BackColor = System.Drawing.Color.White
        Me.Label32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(32, 99)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(45, 24)
        Me.Label32.TabIndex = 9
        Me.Label32.Text = "12.0"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.White
        Me.Label33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(32, 68)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(45, 24)
        Me.Label33.TabIndex = 8
        Me.Label33.Text = "10.0"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.Color.White
        Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(32, 37)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(45, 24)
        Me.Label31.TabIndex = 7
        Me.Label31.Text = "8.0"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.Color.White
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(32, 6)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(45, 24)
        Me.Label28.TabIndex = 6
        Me.Label28.Text = "6.0"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.Label40)
        Me.Panel6.Location = New System.Drawing.Point(249, 4)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(110, 24)
        Me.Panel6.TabIndex = 36
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(29, 4)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(49, 13)
        Me.Label40.TabIndex = 10
        Me.Label40.Text = "Diamètre"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.Label30)
        Me.Panel5.Location = New System.Drawing.Point(249, 34)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(110, 25)
        Me.Panel5.TabIndex = 35
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(40, 5)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(29, 13)
        Me.Label30.TabIndex = 10
        Me.Label30.Text = "(mm)"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label27)
        Me.Panel4.Location = New System.Drawing.Point(537, 4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(342, 24)
        Me.Panel4.TabIndex = 34
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(55, 4)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(231, 13)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "Diamètre du mandrin de cintrage des aciers  (m)"
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label41)
        Me.Panel3.Location = New System.Drawing.Point(537, 35)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(110, 25)
        Me.Panel3.TabIndex = 33
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(18, 5)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(73, 13)
        Me.Label41.TabIndex = 5
        Me.Label41.Text = "Longitudinaux"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Location = New System.Drawing.Point(3, 35)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(110, 25)
        Me.Panel2.TabIndex = 32
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(18, 5)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(73, 13)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "Longitudinaux"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(226, 25)
        Me.Panel1.TabIndex = 31
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(62, 5)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(85, 13)
        Me.Label29.TabIndex = 9
        Me.Label29.Text = "Stock disponible"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TbstockTS
        '
        Me.TbstockTS.Controls.Add(Me.Panel34)
        Me.TbstockTS.Controls.Add(Me.Panel35)
        Me.TbstockTS.Controls.Add(Me.Panel26)
        Me.TbstockTS.Controls.Add(Me.Panel32)
        Me.TbstockTS.Controls.Add(Me.Panel33)
        Me.TbstockTS.Controls.Add(Me.Panel16)
        Me.TbstockTS.Controls.Add(Me.Panel21)
        Me.TbstockTS.Controls.Add(Me.Panel22)
        Me.TbstockTS.Controls.Add(Me.Panel17)
        Me.TbstockTS.Controls.Add(Me.Panel24)
        Me.TbstockTS.Controls.Add(Me.Panel25)
        Me.TbstockTS.Controls.Add(Me.Panel27)
        Me.TbstockTS.Controls.Add(Me.Panel28)
        Me.TbstockTS.Controls.Add(Me.Panel18)
        Me.TbstockTS.Controls.Add(Me.Panel19)
        Me.TbstockTS.Controls.Add(Me.Panel20)
        Me.TbstockTS.Controls.Add(Me.Panel23)
        Me.TbstockTS.Location = New System.Drawing.Point(4, 22)
        Me.TbstockTS.Name = "TbstockTS"
        Me.TbstockTS.Size = New System.Drawing.Size(896, 398)
        Me.TbstockTS.TabIndex = 5
        Me.TbstockTS.Text = "Disponibilité stock Treillis Soudés"
        Me.TbstockTS.UseVisualStyleBackColor = True
        '
        'Panel34
        '
        Me.Panel34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel34.Controls.Add(Me.Label92)
        Me.Panel34.Controls.Add(Me.Label93)
        Me.Panel34.Controls.Add(Me.Label94)
        Me.Panel34.Controls.Add(Me.Label95)
        Me.Panel34.Controls.Add(Me.Label96)
        Me.Panel34.Controls.Add(Me.Label97)
        Me.Panel34.Controls.Add(Me.txtST65CLa)
        Me.Panel34.Controls.Add(Me.txtST50CLa)
        Me.Panel34.Controls.Add(Me.txtST40CLa)
        Me.Panel34.Controls.Add(Me.txtST25CsLa)
        Me.Panel34.Controls.Add(Me.txtST25CLa)
        Me.Panel34.Controls.Add(Me.txtST15CLa)
        Me.Panel34.Controls.Add(Me.txtST65CL)
        Me.Panel34.Controls.Add(Me.txtST50CL)
        Me.Panel34.Controls.Add(Me.txtST40CL)
        Me.Panel34.Controls.Add(Me.txtST25CsL)
        Me.Panel34.Controls.Add(Me.txtST25CL)
        Me.Panel34.Controls.Add(Me.txtST15CL)
        Me.Panel34.Location = New System.Drawing.Point(496, 65)
        Me.Panel34.Name = "Panel34"
        Me.Panel34.Size = New System.Drawing.Size(128, 313)
        Me.Panel34.TabIndex = 60
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label92.Location = New System.Drawing.Point(52, 261)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(14, 15)
        Me.Label92.TabIndex = 27
        Me.Label92.Text = "x"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.Location = New System.Drawing.Point(52, 223)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(14, 15)
        Me.Label93.TabIndex = 26
        Me.Label93.Text = "x"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.Location = New System.Drawing.Point(52, 182)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(14, 15)
        Me.Label94.TabIndex = 25
        Me.Label94.Text = "x"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label95.Location = New System.Drawing.Point(52, 143)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(14, 15)
        Me.Label95.TabIndex = 24
        Me.Label95.Text = "x"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label96.Location = New System.Drawing.Point(52, 103)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(14, 15)
        Me.Label96.TabIndex = 23
        Me.Label96.Text = "x"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label97.Location = New System.Drawing.Point(52, 68)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(14, 15)
        Me.Label97.TabIndex = 22
        Me.Label97.Text = "x"
        '
        'txtST65CLa
        '
        Me.txtST65CLa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST65CLa.Location = New System.Drawing.Point(75, 258)
        Me.txtST65CLa.Name = "txtST65CLa"
        Me.txtST65CLa.Size = New System.Drawing.Size(43, 21)
        Me.txtST65CLa.TabIndex = 20
        Me.txtST65CLa.Text = "2.40"
        '
        'txtST50CLa
        '
        Me.txtST50CLa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST50CLa.Location = New System.Drawing.Point(75, 221)
        Me.txtST50CLa.Name = "txtST50CLa"
        Me.txtST50CLa.Size = New System.Drawing.Size(43, 21)
        Me.txtST50CLa.TabIndex = 19
        Me.txtST50CLa.Text = "2.40"
        '
        'txtST40CLa
        '
        Me.txtST40CLa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST40CLa.Location = New System.Drawing.Point(75, 180)
        Me.txtST40CLa.Name = "txtST40CLa"
        Me.txtST40CLa.Size = New System.Drawing.Size(43, 21)
        Me.txtST40CLa.TabIndex = 18
        Me.txtST40CLa.Text = "2.40"
        '
        'txtST25CsLa
        '
        Me.txtST25CsLa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST25CsLa.Location = New System.Drawing.Point(75, 141)
        Me.txtST25CsLa.Name = "txtST25CsLa"
        Me.txtST25CsLa.Size = New System.Drawing.Size(43, 21)
        Me.txtST25CsLa.TabIndex = 17
        Me.txtST25CsLa.Text = "2.40"
        '
        'txtST25CLa
        '
        Me.txtST25CLa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST25CLa.Location = New System.Drawing.Point(75, 102)
        Me.txtST25CLa.Name = "txtST25CLa"
        Me.txtST25CLa.Size = New System.Drawing.Size(43, 21)
        Me.txtST25CLa.TabIndex = 16
        Me.txtST25CLa.Text = "2.40"
        '
        'txtST15CLa
        '
        Me.txtST15CLa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST15CLa.Location = New System.Drawing.Point(75, 65)
        Me.txtST15CLa.Name = "txtST15CLa"
        Me.txtST15CLa.Size = New System.Drawing.Size(43, 21)
        Me.txtST15CLa.TabIndex = 15
        Me.txtST15CLa.Text = "2.40"
        '
        'txtST65CL
        '
        Me.txtST65CL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST65CL.Location = New System.Drawing.Point(3, 257)
        Me.txtST65CL.Name = "txtST65CL"
        Me.txtST65CL.Size = New System.Drawing.Size(43, 21)
        Me.txtST65CL.TabIndex = 13
        Me.txtST65CL.Text = "6.00"
        '
        'txtST50CL
        '
        Me.txtST50CL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST50CL.Location = New System.Drawing.Point(3, 220)
        Me.txtST50CL.Name = "txtST50CL"
        Me.txtST50CL.Size = New System.Drawing.Size(43, 21)
        Me.txtST50CL.TabIndex = 12
        Me.txtST50CL.Text = "6.00"
        '
        'txtST40CL
        '
        Me.txtST40CL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST40CL.Location = New System.Drawing.Point(3, 179)
        Me.txtST40CL.Name = "txtST40CL"
        Me.txtST40CL.Size = New System.Drawing.Size(43, 21)
        Me.txtST40CL.TabIndex = 11
        Me.txtST40CL.Text = "6.00"
        '
        'txtST25CsL
        '
        Me.txtST25CsL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST25CsL.Location = New System.Drawing.Point(3, 140)
        Me.txtST25CsL.Name = "txtST25CsL"
        Me.txtST25CsL.Size = New System.Drawing.Size(43, 21)
        Me.txtST25CsL.TabIndex = 10
        Me.txtST25CsL.Text = "6.00"
        '
        'txtST25CL
        '
        Me.txtST25CL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST25CL.Location = New System.Drawing.Point(3, 101)
        Me.txtST25CL.Name = "txtST25CL"
        Me.txtST25CL.Size = New System.Drawing.Size(43, 21)
        Me.txtST25CL.TabIndex = 9
        Me.txtST25CL.Text = "6.00"
        '
        'txtST15CL
        '
        Me.txtST15CL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST15CL.Location = New System.Drawing.Point(3, 64)
        Me.txtST15CL.Name = "txtST15CL"
        Me.txtST15CL.Size = New System.Drawing.Size(43, 21)
        Me.txtST15CL.TabIndex = 8
        Me.txtST15CL.Text = "4.00"
        '
        'Panel35
        '
        Me.Panel35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel35.Controls.Add(Me.Label99)
        Me.Panel35.Location = New System.Drawing.Point(496, 15)
        Me.Panel35.Name = "Panel35"
        Me.Panel35.Size = New System.Drawing.Size(128, 41)
        Me.Panel35.TabIndex = 59
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Location = New System.Drawing.Point(10, 3)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(95, 26)
        Me.Label99.TabIndex = 10
        Me.Label99.Text = "Dimensions (m)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Longueur x largeur"
        Me.Label99.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel26
        '
        Me.Panel26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel26.Controls.Add(Me.Label66)
        Me.Panel26.Location = New System.Drawing.Point(334, 17)
        Me.Panel26.Name = "Panel26"
        Me.Panel26.Size = New System.Drawing.Size(65, 42)
        Me.Panel26.TabIndex = 42
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(3, 5)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(54, 26)
        Me.Label66.TabIndex = 9
        Me.Label66.Text = "Stock " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "disponible"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel32
        '
        Me.Panel32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel32.Controls.Add(Me.Label90)
        Me.Panel32.Controls.Add(Me.Label89)
        Me.Panel32.Controls.Add(Me.Label88)
        Me.Panel32.Controls.Add(Me.Label87)
        Me.Panel32.Controls.Add(Me.Label86)
        Me.Panel32.Controls.Add(Me.Label85)
        Me.Panel32.Controls.Add(Me.Label84)
        Me.Panel32.Controls.Add(Me.txtST60la)
        Me.Panel32.Controls.Add(Me.txtST50la)
        Me.Panel32.Controls.Add(Me.txtST35la)
        Me.Panel32.Controls.Add(Me.txtST30la)
        Me.Panel32.Controls.Add(Me.txtST25la)
        Me.Panel32.Controls.Add(Me.txtST20la)
        Me.Panel32.Controls.Add(Me.txtST10la)
        Me.Panel32.Controls.Add(Me.txtST60L)
        Me.Panel32.Controls.Add(Me.txtST50L)
        Me.Panel32.Controls.Add(Me.txtST35L)
        Me.Panel32.Controls.Add(Me.txtST30L)
        Me.Panel32.Controls.Add(Me.txtST25L)
        Me.Panel32.Controls.Add(Me.txtST20L)
        Me.Panel32.Controls.Add(Me.txtST10L)
        Me.Panel32.Location = New System.Drawing.Point(180, 67)
        Me.Panel32.Name = "Panel32"
        Me.Panel32.Size = New System.Drawing.Size(128, 313)
        Me.Panel32.TabIndex = 58
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label90.Location = New System.Drawing.Point(52, 259)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(14, 15)
        Me.Label90.TabIndex = 27
        Me.Label90.Text = "x"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label89.Location = New System.Drawing.Point(52, 219)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(14, 15)
        Me.Label89.TabIndex = 26
        Me.Label89.Text = "x"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label88.Location = New System.Drawing.Point(52, 180)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(14, 15)
        Me.Label88.TabIndex = 25
        Me.Label88.Text = "x"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label87.Location = New System.Drawing.Point(52, 141)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(14, 15)
        Me.Label87.TabIndex = 24
        Me.Label87.Text = "x"
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label86.Location = New System.Drawing.Point(52, 103)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(14, 15)
        Me.Label86.TabIndex = 23
        Me.Label86.Text = "x"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.Location = New System.Drawing.Point(52, 64)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(14, 15)
        Me.Label85.TabIndex = 22
        Me.Label85.Text = "x"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label84.Location = New System.Drawing.Point(52, 25)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(14, 15)
        Me.Label84.TabIndex = 21
        Me.Label84.Text = "x"
        '
        'txtST60la
        '
        Me.txtST60la.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST60la.Location = New System.Drawing.Point(75, 256)
        Me.txtST60la.Name = "txtST60la"
        Me.txtST60la.Size = New System.Drawing.Size(43, 21)
        Me.txtST60la.TabIndex = 20
        Me.txtST60la.Text = "2.40"
        '
        'txtST50la
        '
        Me.txtST50la.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST50la.Location = New System.Drawing.Point(75, 217)
        Me.txtST50la.Name = "txtST50la"
        Me.txtST50la.Size = New System.Drawing.Size(43, 21)
        Me.txtST50la.TabIndex = 19
        Me.txtST50la.Text = "2.40"
        '
        'txtST35la
        '
        Me.txtST35la.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST35la.Location = New System.Drawing.Point(75, 178)
        Me.txtST35la.Name = "txtST35la"
        Me.txtST35la.Size = New System.Drawing.Size(43, 21)
        Me.txtST35la.TabIndex = 18
        Me.txtST35la.Text = "2.40"
        '
        'txtST30la
        '
        Me.txtST30la.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST30la.Location = New System.Drawing.Point(75, 139)
        Me.txtST30la.Name = "txtST30la"
        Me.txtST30la.Size = New System.Drawing.Size(43, 21)
        Me.txtST30la.TabIndex = 17
        Me.txtST30la.Text = "2.40"
        '
        'txtST25la
        '
        Me.txtST25la.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST25la.Location = New System.Drawing.Point(75, 102)
        Me.txtST25la.Name = "txtST25la"
        Me.txtST25la.Size = New System.Drawing.Size(43, 21)
        Me.txtST25la.TabIndex = 16
        Me.txtST25la.Text = "2.40"
        '
        'txtST20la
        '
        Me.txtST20la.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST20la.Location = New System.Drawing.Point(75, 61)
        Me.txtST20la.Name = "txtST20la"
        Me.txtST20la.Size = New System.Drawing.Size(43, 21)
        Me.txtST20la.TabIndex = 15
        Me.txtST20la.Text = "2.40"
        '
        'txtST10la
        '
        Me.txtST10la.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST10la.Location = New System.Drawing.Point(72, 22)
        Me.txtST10la.Name = "txtST10la"
        Me.txtST10la.Size = New System.Drawing.Size(43, 21)
        Me.txtST10la.TabIndex = 14
        Me.txtST10la.Text = "2.40"
        '
        'txtST60L
        '
        Me.txtST60L.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST60L.Location = New System.Drawing.Point(3, 255)
        Me.txtST60L.Name = "txtST60L"
        Me.txtST60L.Size = New System.Drawing.Size(43, 21)
        Me.txtST60L.TabIndex = 13
        Me.txtST60L.Text = "6.00"
        '
        'txtST50L
        '
        Me.txtST50L.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST50L.Location = New System.Drawing.Point(3, 216)
        Me.txtST50L.Name = "txtST50L"
        Me.txtST50L.Size = New System.Drawing.Size(43, 21)
        Me.txtST50L.TabIndex = 12
        Me.txtST50L.Text = "6.00"
        '
        'txtST35L
        '
        Me.txtST35L.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST35L.Location = New System.Drawing.Point(3, 177)
        Me.txtST35L.Name = "txtST35L"
        Me.txtST35L.Size = New System.Drawing.Size(43, 21)
        Me.txtST35L.TabIndex = 11
        Me.txtST35L.Text = "6.00"
        '
        'txtST30L
        '
        Me.txtST30L.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST30L.Location = New System.Drawing.Point(3, 138)
        Me.txtST30L.Name = "txtST30L"
        Me.txtST30L.Size = New System.Drawing.Size(43, 21)
        Me.txtST30L.TabIndex = 10
        Me.txtST30L.Text = "6.00"
        '
        'txtST25L
        '
        Me.txtST25L.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST25L.Location = New System.Drawing.Point(3, 101)
        Me.txtST25L.Name = "txtST25L"
        Me.txtST25L.Size = New System.Drawing.Size(43, 21)
        Me.txtST25L.TabIndex = 9
        Me.txtST25L.Text = "6.00"
        '
        'txtST20L
        '
        Me.txtST20L.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST20L.Location = New System.Drawing.Point(3, 60)
        Me.txtST20L.Name = "txtST20L"
        Me.txtST20L.Size = New System.Drawing.Size(43, 21)
        Me.txtST20L.TabIndex = 8
        Me.txtST20L.Text = "6.00"
        '
        'txtST10L
        '
        Me.txtST10L.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST10L.Location = New System.Drawing.Point(3, 21)
        Me.txtST10L.Name = "txtST10L"
        Me.txtST10L.Size = New System.Drawing.Size(43, 21)
        Me.txtST10L.TabIndex = 7
        Me.txtST10L.Text = "4.80"
        '
        'Panel33
        '
        Me.Panel33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel33.Controls.Add(Me.Label91)
        Me.Panel33.Location = New System.Drawing.Point(180, 17)
        Me.Panel33.Name = "Panel33"
        Me.Panel33.Size = New System.Drawing.Size(128, 41)
        Me.Panel33.TabIndex = 57
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Location = New System.Drawing.Point(10, 3)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(95, 26)
        Me.Label91.TabIndex = 10
        Me.Label91.Text = "Dimensions (m)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Longueur x largeur"
        Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel16
        '
        Me.Panel16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel16.Controls.Add(Me.ChkST40C)
        Me.Panel16.Controls.Add(Me.ChkST50C)
        Me.Panel16.Controls.Add(Me.ChkST65C)
        Me.Panel16.Controls.Add(Me.ChkST15C)
        Me.Panel16.Controls.Add(Me.ChkST25C)
        Me.Panel16.Controls.Add(Me.ChkST25CS)
        Me.Panel16.Location = New System.Drawing.Point(334, 67)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Size = New System.Drawing.Size(65, 313)
        Me.Panel16.TabIndex = 56
        '
        'ChkST40C
        '
        Me.ChkST40C.AutoSize = True
        Me.ChkST40C.Checked = True
        Me.ChkST40C.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkST40C.Location = New System.Drawing.Point(24, 184)
        Me.ChkST40C.Name = "ChkST40C"
        Me.ChkST40C.Size = New System.Drawing.Size(15, 14)
        Me.ChkST40C.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.ChkST40C, "Cliquez pour valider le choix")
        Me.ChkST40C.UseVisualStyleBackColor = True
        '
        'ChkST50C
        '
        Me.ChkST50C.AutoSize = True
        Me.ChkST50C.Checked = True
        Me.ChkST50C.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkST50C.Location = New System.Drawing.Point(24, 223)
        Me.ChkST50C.Name = "ChkST50C"
        Me.ChkST50C.Size = New System.Drawing.Size(15, 14)
        Me.ChkST50C.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.ChkST50C, "Cliquez pour valider le choix")
        Me.ChkST50C.UseVisualStyleBackColor = True
        '
        'ChkST65C
        '
        Me.ChkST65C.AutoSize = True
        Me.ChkST65C.Checked = True
        Me.ChkST65C.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkST65C.Location = New System.Drawing.Point(24, 262)
        Me.ChkST65C.Name = "ChkST65C"
        Me.ChkST65C.Size = New System.Drawing.Size(15, 14)
        Me.ChkST65C.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.ChkST65C, "Cliquez pour valider le choix")
        Me.ChkST65C.UseVisualStyleBackColor = True
        '
        'ChkST15C
        '
        Me.ChkST15C.AutoSize = True
        Me.ChkST15C.Checked = True
        Me.ChkST15C.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkST15C.Location = New System.Drawing.Point(24, 67)
        Me.ChkST15C.Name = "ChkST15C"
        Me.ChkST15C.Size = New System.Drawing.Size(15, 14)
        Me.ChkST15C.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.ChkST15C, "Cliquez pour valider le choix")
        Me.ChkST15C.UseVisualStyleBackColor = True
        '
        'ChkST25C
        '
        Me.ChkST25C.AutoSize = True
        Me.ChkST25C.Checked = True
        Me.ChkST25C.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkST25C.Location = New System.Drawing.Point(24, 106)
        Me.ChkST25C.Name = "ChkST25C"
        Me.ChkST25C.Size = New System.Drawing.Size(15, 14)
        Me.ChkST25C.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.ChkST25C, "Cliquez pour valider le choix")
        Me.ChkST25C.UseVisualStyleBackColor = True
        '
        'ChkST25CS
        '
        Me.ChkST25CS.AutoSize = True
        Me.ChkST25CS.Checked = True
        Me.ChkST25CS.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkST25CS.Location = New System.Drawing.Point(24, 145)
        Me.ChkST25CS.Name = "ChkST25CS"
        Me.ChkST25CS.Size = New System.Drawing.Size(15, 14)
        Me.ChkST25CS.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.ChkST25CS, "Cliquez pour valider le choix")
        Me.ChkST25CS.UseVisualStyleBackColor = True
        '
        'Panel21
        '
        Me.Panel21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel21.Controls.Add(Me.Label59)
        Me.Panel21.Controls.Add(Me.Label60)
        Me.Panel21.Controls.Add(Me.Label61)
        Me.Panel21.Controls.Add(Me.Label62)
        Me.Panel21.Controls.Add(Me.Label63)
        Me.Panel21.Controls.Add(Me.Label64)
        Me.Panel21.Location = New System.Drawing.Point(405, 65)
        Me.Panel21.Name = "Panel21"
        Me.Panel21.Size = New System.Drawing.Size(85, 313)
        Me.Panel21.TabIndex = 55
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.Color.White
        Me.Label59.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(3, 255)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(68, 24)
        Me.Label59.TabIndex = 11
        Me.Label59.Text = "ST 65 C"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label60
        '
        Me.Label60.BackColor = System.Drawing.Color.White
        Me.Label60.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(3, 216)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(68, 24)
        Me.Label60.TabIndex = 10
        Me.Label60.Text = "ST 50 C"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.White
        Me.Label61.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(3, 177)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(68, 24)
        Me.Label61.TabIndex = 9
        Me.Label61.Text = "ST 40 C"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.White
        Me.Label62.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(3, 138)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(68, 24)
        Me.Label62.TabIndex = 8
        Me.Label62.Text = "ST 25 CS"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.Color.White
        Me.Label63.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(3, 98)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(68, 24)
        Me.Label63.TabIndex = 7
        Me.Label63.Text = "ST 25 C"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.White
        Me.Label64.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(3, 60)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(68, 24)
        Me.Label64.TabIndex = 6
        Me.Label64.Text = "ST 15 C"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel22
        '
        Me.Panel22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel22.Controls.Add(Me.Label65)
        Me.Panel22.Location = New System.Drawing.Point(405, 17)
        Me.Panel22.Name = "Panel22"
        Me.Panel22.Size = New System.Drawing.Size(85, 39)
        Me.Panel22.TabIndex = 54
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(8, 10)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(63, 13)
        Me.Label65.TabIndex = 10
        Me.Label65.Text = "Désignation"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel17
        '
        Me.Panel17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel17.Controls.Add(Me.txtST60DmT)
        Me.Panel17.Controls.Add(Me.txtST50DmT)
        Me.Panel17.Controls.Add(Me.txtST35DmT)
        Me.Panel17.Controls.Add(Me.txtST30DmT)
        Me.Panel17.Controls.Add(Me.txtST25DmT)
        Me.Panel17.Controls.Add(Me.txtST20DmT)
        Me.Panel17.Controls.Add(Me.txtST10DmT)
        Me.Panel17.Location = New System.Drawing.Point(774, 67)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(110, 313)
        Me.Panel17.TabIndex = 52
        '
        'txtST60DmT
        '
        Me.txtST60DmT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST60DmT.Location = New System.Drawing.Point(22, 256)
        Me.txtST60DmT.Name = "txtST60DmT"
        Me.txtST60DmT.Size = New System.Drawing.Size(53, 21)
        Me.txtST60DmT.TabIndex = 6
        Me.txtST60DmT.Text = "0.05"
        '
        'txtST50DmT
        '
        Me.txtST50DmT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST50DmT.Location = New System.Drawing.Point(22, 217)
        Me.txtST50DmT.Name = "txtST50DmT"
        Me.txtST50DmT.Size = New System.Drawing.Size(53, 21)
        Me.txtST50DmT.TabIndex = 5
        Me.txtST50DmT.Text = "0.04"
        '
        'txtST35DmT
        '
        Me.txtST35DmT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST35DmT.Location = New System.Drawing.Point(22, 178)
        Me.txtST35DmT.Name = "txtST35DmT"
        Me.txtST35DmT.Size = New System.Drawing.Size(53, 21)
        Me.txtST35DmT.TabIndex = 4
        Me.txtST35DmT.Text = "0.04"
        '
        'txtST30DmT
        '
        Me.txtST30DmT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST30DmT.Location = New System.Drawing.Point(22, 139)
        Me.txtST30DmT.Name = "txtST30DmT"
        Me.txtST30DmT.Size = New System.Drawing.Size(53, 21)
        Me.txtST30DmT.TabIndex = 3
        Me.txtST30DmT.Text = "0.04"
        '
        'txtST25DmT
        '
        Me.txtST25DmT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST25DmT.Location = New System.Drawing.Point(22, 100)
        Me.txtST25DmT.Name = "txtST25DmT"
        Me.txtST25DmT.Size = New System.Drawing.Size(53, 21)
        Me.txtST25DmT.TabIndex = 2
        Me.txtST25DmT.Text = "0.04"
        '
        'txtST20DmT
        '
        Me.txtST20DmT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST20DmT.Location = New System.Drawing.Point(22, 61)
        Me.txtST20DmT.Name = "txtST20DmT"
        Me.txtST20DmT.Size = New System.Drawing.Size(53, 21)
        Me.txtST20DmT.TabIndex = 1
        Me.txtST20DmT.Text = "0.04"
        '
        'txtST10DmT
        '
        Me.txtST10DmT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST10DmT.Location = New System.Drawing.Point(22, 22)
        Me.txtST10DmT.Name = "txtST10DmT"
        Me.txtST10DmT.Size = New System.Drawing.Size(53, 21)
        Me.txtST10DmT.TabIndex = 0
        Me.txtST10DmT.Text = "0.04"
        '
        'Panel24
        '
        Me.Panel24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel24.Controls.Add(Me.txtST60DmL)
        Me.Panel24.Controls.Add(Me.txtST50DmL)
        Me.Panel24.Controls.Add(Me.txtST35DmL)
        Me.Panel24.Controls.Add(Me.txtST30DmL)
        Me.Panel24.Controls.Add(Me.txtST25DmL)
        Me.Panel24.Controls.Add(Me.txtST20DmL)
        Me.Panel24.Controls.Add(Me.txtST10DmL)
        Me.Panel24.Location = New System.Drawing.Point(641, 67)
        Me.Panel24.Name = "Panel24"
        Me.Panel24.Size = New System.Drawing.Size(110, 313)
        Me.Panel24.TabIndex = 51
        '
        'txtST60DmL
        '
        Me.txtST60DmL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST60DmL.Location = New System.Drawing.Point(21, 256)
        Me.txtST60DmL.Name = "txtST60DmL"
        Me.txtST60DmL.Size = New System.Drawing.Size(53, 21)
        Me.txtST60DmL.TabIndex = 6
        Me.txtST60DmL.Text = "0.09"
        '
        'txtST50DmL
        '
        Me.txtST50DmL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST50DmL.Location = New System.Drawing.Point(21, 217)
        Me.txtST50DmL.Name = "txtST50DmL"
        Me.txtST50DmL.Size = New System.Drawing.Size(53, 21)
        Me.txtST50DmL.TabIndex = 5
        Me.txtST50DmL.Text = "0.08"
        '
        'txtST35DmL
        '
        Me.txtST35DmL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST35DmL.Location = New System.Drawing.Point(21, 178)
        Me.txtST35DmL.Name = "txtST35DmL"
        Me.txtST35DmL.Size = New System.Drawing.Size(53, 21)
        Me.txtST35DmL.TabIndex = 4
        Me.txtST35DmL.Text = "0.07"
        '
        'txtST30DmL
        '
        Me.txtST30DmL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST30DmL.Location = New System.Drawing.Point(21, 139)
        Me.txtST30DmL.Name = "txtST30DmL"
        Me.txtST30DmL.Size = New System.Drawing.Size(53, 21)
        Me.txtST30DmL.TabIndex = 3
        Me.txtST30DmL.Text = "0.07"
        '
        'txtST25DmL
        '
        Me.txtST25DmL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST25DmL.Location = New System.Drawing.Point(21, 102)
        Me.txtST25DmL.Name = "txtST25DmL"
        Me.txtST25DmL.Size = New System.Drawing.Size(53, 21)
        Me.txtST25DmL.TabIndex = 2
        Me.txtST25DmL.Text = "0.07"
        '
        'txtST20DmL
        '
        Me.txtST20DmL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST20DmL.Location = New System.Drawing.Point(21, 61)
        Me.txtST20DmL.Name = "txtST20DmL"
        Me.txtST20DmL.Size = New System.Drawing.Size(53, 21)
        Me.txtST20DmL.TabIndex = 1
        Me.txtST20DmL.Text = "0.07"
        '
        'txtST10DmL
        '
        Me.txtST10DmL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtST10DmL.Location = New System.Drawing.Point(21, 22)
        Me.txtST10DmL.Name = "txtST10DmL"
        Me.txtST10DmL.Size = New System.Drawing.Size(53, 21)
        Me.txtST10DmL.TabIndex = 0
        Me.txtST10DmL.Text = "0.06"
        '
        'Panel25
        '
        Me.Panel25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel25.Controls.Add(Me.Label21)
        Me.Panel25.Location = New System.Drawing.Point(774, 34)
        Me.Panel25.Name = "Panel25"
        Me.Panel25.Size = New System.Drawing.Size(110, 25)
        Me.Panel25.TabIndex = 50
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(19, 5)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(71, 13)
        Me.Label21.TabIndex = 6
        Me.Label21.Text = "Transversaux"
        '
        'Panel27
        '
        Me.Panel27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel27.Controls.Add(Me.Label56)
        Me.Panel27.Location = New System.Drawing.Point(641, 4)
        Me.Panel27.Name = "Panel27"
        Me.Panel27.Size = New System.Drawing.Size(243, 24)
        Me.Panel27.TabIndex = 48
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(3, 4)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(231, 13)
        Me.Label56.TabIndex = 6
        Me.Label56.Text = "Diamètre du mandrin de cintrage des aciers  (m)"
        '
        'Panel28
        '
        Me.Panel28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel28.Controls.Add(Me.Label57)
        Me.Panel28.Location = New System.Drawing.Point(641, 35)
        Me.Panel28.Name = "Panel28"
        Me.Panel28.Size = New System.Drawing.Size(110, 25)
        Me.Panel28.TabIndex = 47
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(18, 5)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(73, 13)
        Me.Label57.TabIndex = 5
        Me.Label57.Text = "Longitudinaux"
        '
        'Panel18
        '
        Me.Panel18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel18.Controls.Add(Me.ChkST60)
        Me.Panel18.Controls.Add(Me.ChkST30)
        Me.Panel18.Controls.Add(Me.ChkST35)
        Me.Panel18.Controls.Add(Me.ChkST50)
        Me.Panel18.Controls.Add(Me.ChkST10)
        Me.Panel18.Controls.Add(Me.ChkST20)
        Me.Panel18.Controls.Add(Me.ChkST25)
        Me.Panel18.Location = New System.Drawing.Point(3, 66)
        Me.Panel18.Name = "Panel18"
        Me.Panel18.Size = New System.Drawing.Size(65, 313)
        Me.Panel18.TabIndex = 46
        '
        'ChkST60
        '
        Me.ChkST60.AutoSize = True
        Me.ChkST60.Checked = True
        Me.ChkST60.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkST60.Location = New System.Drawing.Point(17, 261)
        Me.ChkST60.Name = "ChkST60"
        Me.ChkST60.Size = New System.Drawing.Size(15, 14)
        Me.ChkST60.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.ChkST60, "Cliquez pour valider le choix")
        Me.ChkST60.UseVisualStyleBackColor = True
        '
        'ChkST30
        '
        Me.ChkST30.AutoSize = True
        Me.ChkST30.Checked = True
        Me.ChkST30.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkST30.Location = New System.Drawing.Point(17, 144)
        Me.ChkST30.Name = "ChkST30"
        Me.ChkST30.Size = New System.Drawing.Size(15, 14)
        Me.ChkST30.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.ChkST30, "Cliquez pour valider le choix")
        Me.ChkST30.UseVisualStyleBackColor = True
        '
        'ChkST35
        '
        Me.ChkST35.AutoSize = True
        Me.ChkST35.Checked = True
        Me.ChkST35.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkST35.Location = New System.Drawing.Point(17, 183)
        Me.ChkST35.Name = "ChkST35"
        Me.ChkST35.Size = New System.Drawing.Size(15, 14)
        Me.ChkST35.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.ChkST35, "Cliquez pour valider le choix")
        Me.ChkST35.UseVisualStyleBackColor = True
        '
        'ChkST50
        '
        Me.ChkST50.AutoSize = True
        Me.ChkST50.Checked = True
        Me.ChkST50.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkST50.Location = New System.Drawing.Point(17, 222)
        Me.ChkST50.Name = "ChkST50"
        Me.ChkST50.Size = New System.Drawing.Size(15, 14)
        Me.ChkST50.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.ChkST50, "Cliquez pour valider le choix")
        Me.ChkST50.UseVisualStyleBackColor = True
        '
        'ChkST10
        '
        Me.ChkST10.AutoSize = True
        Me.ChkST10.Checked = True
        Me.ChkST10.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkST10.Location = New System.Drawing.Point(17, 27)
        Me.ChkST10.Name = "ChkST10"
        Me.ChkST10.Size = New System.Drawing.Size(15, 14)
        Me.ChkST10.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.ChkST10, "Cliquez pour valider le choix")
        Me.ChkST10.UseVisualStyleBackColor = True
        '
        'ChkST20
        '
        Me.ChkST20.AutoSize = True
        Me.ChkST20.Checked = True
        Me.ChkST20.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkST20.Location = New System.Drawing.Point(17, 66)
        Me.ChkST20.Name = "ChkST20"
        Me.ChkST20.Size = New System.Drawing.Size(15, 14)
        Me.ChkST20.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.ChkST20, "Cliquez pour valider le choix")
        Me.ChkST20.UseVisualStyleBackColor = True
        '
        'ChkST25
        '
        Me.ChkST25.AutoSize = True
        Me.ChkST25.Checked = True
        Me.ChkST25.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkST25.Location = New System.Drawing.Point(17, 105)
        Me.ChkST25.Name = "ChkST25"
        Me.ChkST25.Size = New System.Drawing.Size(15, 14)
        Me.ChkST25.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.ChkST25, "Cliquez pour valider le choix")
        Me.ChkST25.UseVisualStyleBackColor = True
        '
        'Panel19
        '
        Me.Panel19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel19.Controls.Add(Me.Label44)
        Me.Panel19.Controls.Add(Me.Label45)
        Me.Panel19.Controls.Add(Me.Label46)
        Me.Panel19.Controls.Add(Me.Label47)
        Me.Panel19.Controls.Add(Me.Label48)
        Me.Panel19.Controls.Add(Me.Label49)
        Me.Panel19.Controls.Add(Me.Label50)
        Me.Panel19.Location = New System.Drawing.Point(74, 67)
        Me.Panel19.Name = "Panel19"
        Me.Panel19.Size = New System.Drawing.Size(100, 313)
        Me.Panel19.TabIndex = 45
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.White
        Me.Label44.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(22, 254)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(54, 24)
        Me.Label44.TabIndex = 12
        Me.Label44.Text = "ST 60"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.White
        Me.Label45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(22, 215)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(54, 24)
        Me.Label45.TabIndex = 11
        Me.Label45.Text = "ST 50"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.White
        Me.Label46.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(22, 176)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(54, 24)
        Me.Label46.TabIndex = 10
        Me.Label46.Text = "ST 35"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.White
        Me.Label47.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(22, 137)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(54, 24)
        Me.Label47.TabIndex = 9
        Me.Label47.Text = "ST 30"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.Color.White
        Me.Label48.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(22, 98)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(54, 24)
        Me.Label48.TabIndex = 8
        Me.Label48.Text = "ST 25"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.Color.White
        Me.Label49.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(22, 59)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(54, 24)
        Me.Label49.TabIndex = 7
        Me.Label49.Text = "ST 20"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.White
        Me.Label50.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(22, 20)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(54, 24)
        Me.Label50.TabIndex = 6
        Me.Label50.Text = "ST 10"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel20
        '
        Me.Panel20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel20.Controls.Add(Me.Label51)
        Me.Panel20.Location = New System.Drawing.Point(74, 17)
        Me.Panel20.Name = "Panel20"
        Me.Panel20.Size = New System.Drawing.Size(100, 41)
        Me.Panel20.TabIndex = 44
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(19, 10)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(63, 13)
        Me.Label51.TabIndex = 10
        Me.Label51.Text = "Désignation"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel23
        '
        Me.Panel23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel23.Controls.Add(Me.Label54)
        Me.Panel23.Location = New System.Drawing.Point(3, 17)
        Me.Panel23.Name = "Panel23"
        Me.Panel23.Size = New System.Drawing.Size(65, 42)
        Me.Panel23.TabIndex = 41
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(3, 5)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(54, 26)
        Me.Label54.TabIndex = 9
        Me.Label54.Text = "Stock " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "disponible"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TbAcierFlexion
        '
        Me.TbAcierFlexion.Controls.Add(Me.GbRepartition)
        Me.TbAcierFlexion.Controls.Add(Me.chk2HAappui)
        Me.TbAcierFlexion.Controls.Add(Me.chk2HA)
        Me.TbAcierFlexion.Controls.Add(Me.Gb2Lits)
        Me.TbAcierFlexion.Controls.Add(Me.GbCaractéristiqueQuadrillageHA)
        Me.TbAcierFlexion.Controls.Add(Me.ChK2TSappui)
        Me.TbAcierFlexion.Controls.Add(Me.RbtnHA)
        Me.TbAcierFlexion.Controls.Add(Me.RbtnTS)
        Me.TbAcierFlexion.Controls.Add(Me.chk2TS)
        Me.TbAcierFlexion.Location = New System.Drawing.Point(4, 22)
        Me.TbAcierFlexion.Name = "TbAcierFlexion"
        Me.TbAcierFlexion.Padding = New System.Windows.Forms.Padding(3)
        Me.TbAcierFlexion.Size = New System.Drawing.Size(896, 398)
        Me.TbAcierFlexion.TabIndex = 0
        Me.TbAcierFlexion.Text = "Modèle armatures de flexion :"
        Me.TbAcierFlexion.UseVisualStyleBackColor = True
        '
        'GbRepartition
        '
        Me.GbRepartition.Controls.Add(Me.ChkbEspLy)
        Me.GbRepartition.Controls.Add(Me.BtnHlpRepartitionArmature)
        Me.GbRepartition.Controls.Add(Me.lblInterval_Att1)
        Me.GbRepartition.Controls.Add(Me.lblInterval_Att)
        Me.GbRepartition.Controls.Add(Me.lblInterval_m)
        Me.GbRepartition.Controls.Add(Me.TxtInterval)
        Me.GbRepartition.Controls.Add(Me.lblInterval)
        Me.GbRepartition.Controls.Add(Me.Label67)
        Me.GbRepartition.Controls.Add(Me.Label58)
        Me.GbRepartition.Controls.Add(Me.RbtnRepartVariable)
        Me.GbRepartition.Controls.Add(Me.RbtnRepartUniform)
        Me.GbRepartition.Location = New System.Drawing.Point(609, 18)
        Me.GbRepartition.Name = "GbRepartition"
        Me.GbRepartition.Size = New System.Drawing.Size(267, 361)
        Me.GbRepartition.TabIndex = 48
        Me.GbRepartition.TabStop = False
        Me.GbRepartition.Text = "Mode de répartition des armatures de flexion :"
        '
        'ChkbEspLy
        '
        Me.ChkbEspLy.AutoSize = True
        Me.ChkbEspLy.Location = New System.Drawing.Point(18, 313)
        Me.ChkbEspLy.Name = "ChkbEspLy"
        Me.ChkbEspLy.Size = New System.Drawing.Size(158, 17)
        Me.ChkbEspLy.TabIndex = 56
        Me.ChkbEspLy.Text = "Espacement à pas constant"
        Me.ToolTip1.SetToolTip(Me.ChkbEspLy, "Répartition acier homogène sur toute la largeur de la dalle")
        Me.ChkbEspLy.UseVisualStyleBackColor = True
        '
        'BtnHlpRepartitionArmature
        '
        Me.BtnHlpRepartitionArmature.AutoSize = True
        Me.BtnHlpRepartitionArmature.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BtnHlpRepartitionArmature.FlatAppearance.BorderSize = 0
        Me.BtnHlpRepartitionArmature.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpRepartitionArmature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BtnHlpRepartitionArmature.Image = My.Resources.Resources.aide
        Me.BtnHlpRepartitionArmature.Location = New System.Drawing.Point(238, 10)
        Me.BtnHlpRepartitionArmature.Name = "BtnHlpRepartitionArmature"
        Me.BtnHlpRepartitionArmature.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpRepartitionArmature.TabIndex = 54
        Me.ToolTip1.SetToolTip(Me.BtnHlpRepartitionArmature, "Cliquez pour afficher l'aide")
        Me.BtnHlpRepartitionArmature.UseVisualStyleBackColor = True
        '
        'lblInterval_Att1
        '
        Me.lblInterval_Att1.Location = New System.Drawing.Point(37, 204)
        Me.lblInterval_Att1.Name = "lblInterval_Att1"
        Me.lblInterval_Att1.Size = New System.Drawing.Size(208, 75)
        Me.lblInterval_Att1.TabIndex = 53
        Me.lblInterval_Att1.Text = "Si votre ferraillage est constitué de treillis soudés, l'intervalle sera pris égal" & _
    " à la largeur du panneau de treillis et il ne sera pas tenu compte de la dimensi" & _
    "on de l'intervalle indiquée ci-dessus."
        '
        'lblInterval_Att
        '
        Me.lblInterval_Att.AutoSize = True
        Me.lblInterval_Att.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInterval_Att.Location = New System.Drawing.Point(37, 176)
        Me.lblInterval_Att.Name = "lblInterval_Att"
        Me.lblInterval_Att.Size = New System.Drawing.Size(52, 13)
        Me.lblInterval_Att.TabIndex = 52
        Me.lblInterval_Att.Text = "Attention:"
        '
        'lblInterval_m
        '
        Me.lblInterval_m.AutoSize = True
        Me.lblInterval_m.Location = New System.Drawing.Point(222, 143)
        Me.lblInterval_m.Name = "lblInterval_m"
        Me.lblInterval_m.Size = New System.Drawing.Size(21, 13)
        Me.lblInterval_m.TabIndex = 51
        Me.lblInterval_m.Text = "(m)"
        '
        'TxtInterval
        '
        Me.TxtInterval.Location = New System.Drawing.Point(169, 140)
        Me.TxtInterval.Name = "TxtInterval"
        Me.TxtInterval.Size = New System.Drawing.Size(47, 20)
        Me.TxtInterval.TabIndex = 50
        '
        'lblInterval
        '
        Me.lblInterval.AutoSize = True
        Me.lblInterval.Location = New System.Drawing.Point(37, 143)
        Me.lblInterval.Name = "lblInterval"
        Me.lblInterval.Size = New System.Drawing.Size(126, 13)
        Me.lblInterval.TabIndex = 4
        Me.lblInterval.Text = "Dimension de l'intervalle :"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(14, 279)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(229, 15)
        Me.Label67.TabIndex = 3
        Me.Label67.Text = "Armatures posées dans le sens Ly:"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(15, 34)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(230, 15)
        Me.Label58.TabIndex = 2
        Me.Label58.Text = "Armatures posées dans le sens Lx:"
        '
        'RbtnRepartVariable
        '
        Me.RbtnRepartVariable.Location = New System.Drawing.Point(18, 101)
        Me.RbtnRepartVariable.Name = "RbtnRepartVariable"
        Me.RbtnRepartVariable.Size = New System.Drawing.Size(198, 31)
        Me.RbtnRepartVariable.TabIndex = 1
        Me.RbtnRepartVariable.Text = "Répartition uniforme sur  intervalle."
        Me.ToolTip1.SetToolTip(Me.RbtnRepartVariable, "Attention: cette disposition facilite le ferraillage de l'élément mais peut être " & _
        "grosse consommatrice d'acier")
        Me.RbtnRepartVariable.UseVisualStyleBackColor = True
        '
        'RbtnRepartUniform
        '
        Me.RbtnRepartUniform.Location = New System.Drawing.Point(18, 60)
        Me.RbtnRepartUniform.Name = "RbtnRepartUniform"
        Me.RbtnRepartUniform.Size = New System.Drawing.Size(243, 39)
        Me.RbtnRepartUniform.TabIndex = 0
        Me.RbtnRepartUniform.Text = "Répartition uniforme sur toute la longueur Ly du panneau"
        Me.ToolTip1.SetToolTip(Me.RbtnRepartUniform, "Attention: cette disposition facilite le ferraillage de l'élément mais peut être " & _
        "grosse consommatrice d'acier")
        Me.RbtnRepartUniform.UseVisualStyleBackColor = True
        '
        'chk2HAappui
        '
        Me.chk2HAappui.AutoSize = True
        Me.chk2HAappui.Location = New System.Drawing.Point(405, 52)
        Me.chk2HAappui.Name = "chk2HAappui"
        Me.chk2HAappui.Size = New System.Drawing.Size(143, 17)
        Me.chk2HAappui.TabIndex = 47
        Me.chk2HAappui.Text = "Sur appuis intermédiaires"
        Me.ToolTip1.SetToolTip(Me.chk2HAappui, "A cocher si vous souhaitez l'étude avec 2 lits de barres HA")
        '
        'chk2HA
        '
        Me.chk2HA.AutoSize = True
        Me.chk2HA.Location = New System.Drawing.Point(318, 52)
        Me.chk2HA.Name = "chk2HA"
        Me.chk2HA.Size = New System.Drawing.Size(72, 17)
        Me.chk2HA.TabIndex = 46
        Me.chk2HA.Text = "En travée"
        Me.ToolTip1.SetToolTip(Me.chk2HA, "A cocher si vous souhaitez l'étude avec 2 lits de barres HA")
        '
        'Gb2Lits
        '
        Me.Gb2Lits.Controls.Add(Me.LblHA2litsTravée)
        Me.Gb2Lits.Controls.Add(Me.Chkblit2couvertureTrav)
        Me.Gb2Lits.Location = New System.Drawing.Point(13, 302)
        Me.Gb2Lits.Name = "Gb2Lits"
        Me.Gb2Lits.Size = New System.Drawing.Size(564, 78)
        Me.Gb2Lits.TabIndex = 45
        Me.Gb2Lits.TabStop = False
        Me.Gb2Lits.Text = "Caractéristiques du 2ième lit:"
        '
        'LblHA2litsTravée
        '
        Me.LblHA2litsTravée.AutoSize = True
        Me.LblHA2litsTravée.Location = New System.Drawing.Point(15, 49)
        Me.LblHA2litsTravée.Name = "LblHA2litsTravée"
        Me.LblHA2litsTravée.Size = New System.Drawing.Size(468, 13)
        Me.LblHA2litsTravée.TabIndex = 48
        Me.LblHA2litsTravée.Text = "Le 1ier lit en travée sera totalement ancré sur appui et représentera la moitié d" & _
    "e l'aire totale d'acier."
        '
        'Chkblit2couvertureTrav
        '
        Me.Chkblit2couvertureTrav.AutoSize = True
        Me.Chkblit2couvertureTrav.Location = New System.Drawing.Point(18, 19)
        Me.Chkblit2couvertureTrav.Name = "Chkblit2couvertureTrav"
        Me.Chkblit2couvertureTrav.Size = New System.Drawing.Size(478, 17)
        Me.Chkblit2couvertureTrav.TabIndex = 33
        Me.Chkblit2couvertureTrav.Text = "Le 2ième lit en travée couvre l'ensemble de la travée à concurrence de la longueu" & _
    "r commerciale"
        Me.ToolTip1.SetToolTip(Me.Chkblit2couvertureTrav, "A cocher si vous souhaitez que le lit n°2 couvre la portée de la prédalle ou de la" & _
        " dalle")
        '
        'GbCaractéristiqueQuadrillageHA
        '
        Me.GbCaractéristiqueQuadrillageHA.Controls.Add(Me.GbEsp)
        Me.GbCaractéristiqueQuadrillageHA.Controls.Add(Me.TxtEspmin)
        Me.GbCaractéristiqueQuadrillageHA.Controls.Add(Me.Label12)
        Me.GbCaractéristiqueQuadrillageHA.Location = New System.Drawing.Point(30, 83)
        Me.GbCaractéristiqueQuadrillageHA.Name = "GbCaractéristiqueQuadrillageHA"
        Me.GbCaractéristiqueQuadrillageHA.Size = New System.Drawing.Size(547, 178)
        Me.GbCaractéristiqueQuadrillageHA.TabIndex = 44
        Me.GbCaractéristiqueQuadrillageHA.TabStop = False
        Me.GbCaractéristiqueQuadrillageHA.Text = "Caractéristiques du ferraillage sous forme de barres HA:"
        '
        'GbEsp
        '
        Me.GbEsp.Controls.Add(Me.Lblcm)
        Me.GbEsp.Controls.Add(Me.TxtEspMax)
        Me.GbEsp.Controls.Add(Me.RbtnEspImpose)
        Me.GbEsp.Controls.Add(Me.RbtnEspRenforce)
        Me.GbEsp.Controls.Add(Me.rbtnEspNormal)
        Me.GbEsp.Location = New System.Drawing.Point(18, 29)
        Me.GbEsp.Name = "GbEsp"
        Me.GbEsp.Size = New System.Drawing.Size(410, 100)
        Me.GbEsp.TabIndex = 44
        Me.GbEsp.TabStop = False
        Me.GbEsp.Text = "Espacement maximum entre barres :"
        '
        'Lblcm
        '
        Me.Lblcm.AutoSize = True
        Me.Lblcm.Location = New System.Drawing.Point(259, 67)
        Me.Lblcm.Name = "Lblcm"
        Me.Lblcm.Size = New System.Drawing.Size(27, 13)
        Me.Lblcm.TabIndex = 49
        Me.Lblcm.Text = "(cm)"
        '
        'TxtEspMax
        '
        Me.TxtEspMax.Location = New System.Drawing.Point(206, 64)
        Me.TxtEspMax.Name = "TxtEspMax"
        Me.TxtEspMax.Size = New System.Drawing.Size(47, 20)
        Me.TxtEspMax.TabIndex = 48
        '
        'RbtnEspImpose
        '
        Me.RbtnEspImpose.AutoSize = True
        Me.RbtnEspImpose.Location = New System.Drawing.Point(16, 65)
        Me.RbtnEspImpose.Name = "RbtnEspImpose"
        Me.RbtnEspImpose.Size = New System.Drawing.Size(184, 17)
        Me.RbtnEspImpose.TabIndex = 47
        Me.RbtnEspImpose.TabStop = True
        Me.RbtnEspImpose.Text = "Suivant valeur imposée suivante :"
        Me.ToolTip1.SetToolTip(Me.RbtnEspImpose, "A cocher pour valider une valeur différente de l'espacement maximal")
        Me.RbtnEspImpose.UseVisualStyleBackColor = True
        '
        'RbtnEspRenforce
        '
        Me.RbtnEspRenforce.AutoSize = True
        Me.RbtnEspRenforce.Location = New System.Drawing.Point(16, 42)
        Me.RbtnEspRenforce.Name = "RbtnEspRenforce"
        Me.RbtnEspRenforce.Size = New System.Drawing.Size(242, 17)
        Me.RbtnEspRenforce.TabIndex = 46
        Me.RbtnEspRenforce.TabStop = True
        Me.RbtnEspRenforce.Text = "Suivant §9.3.1.1(3) - Zone charge concentrée"
        Me.RbtnEspRenforce.UseVisualStyleBackColor = True
        '
        'rbtnEspNormal
        '
        Me.rbtnEspNormal.AutoSize = True
        Me.rbtnEspNormal.Location = New System.Drawing.Point(16, 19)
        Me.rbtnEspNormal.Name = "rbtnEspNormal"
        Me.rbtnEspNormal.Size = New System.Drawing.Size(193, 17)
        Me.rbtnEspNormal.TabIndex = 45
        Me.rbtnEspNormal.TabStop = True
        Me.rbtnEspNormal.Text = "Suivant §9.3.1.1(3) - Zone standard"
        Me.rbtnEspNormal.UseVisualStyleBackColor = True
        '
        'TxtEspmin
        '
        Me.TxtEspmin.Location = New System.Drawing.Point(256, 144)
        Me.TxtEspmin.Name = "TxtEspmin"
        Me.TxtEspmin.Size = New System.Drawing.Size(46, 20)
        Me.TxtEspmin.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.TxtEspmin, "Renseignement facultatif - Le logiciel calcule l'espacement minimal.")
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(15, 147)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(235, 13)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "Espacement mininmun entre barres d'acier (cm) :"
        '
        'ChK2TSappui
        '
        Me.ChK2TSappui.AutoSize = True
        Me.ChK2TSappui.Location = New System.Drawing.Point(434, 19)
        Me.ChK2TSappui.Name = "ChK2TSappui"
        Me.ChK2TSappui.Size = New System.Drawing.Size(143, 17)
        Me.ChK2TSappui.TabIndex = 36
        Me.ChK2TSappui.Text = "Sur appuis intermédiaires"
        Me.ToolTip1.SetToolTip(Me.ChK2TSappui, "A cocher si vous souhaitez l'étude avec 2 TS")
        '
        'RbtnHA
        '
        Me.RbtnHA.AutoSize = True
        Me.RbtnHA.Location = New System.Drawing.Point(13, 51)
        Me.RbtnHA.Name = "RbtnHA"
        Me.RbtnHA.Size = New System.Drawing.Size(299, 17)
        Me.RbtnHA.TabIndex = 35
        Me.RbtnHA.Text = "Sous forme de quadrillage de Barres HA   -  Autorise 2 lits :"
        '
        'RbtnTS
        '
        Me.RbtnTS.AutoSize = True
        Me.RbtnTS.Checked = True
        Me.RbtnTS.Location = New System.Drawing.Point(13, 18)
        Me.RbtnTS.Name = "RbtnTS"
        Me.RbtnTS.Size = New System.Drawing.Size(328, 17)
        Me.RbtnTS.TabIndex = 34
        Me.RbtnTS.TabStop = True
        Me.RbtnTS.Text = "Sous forme de Treillis soudés standard ADETS  -  Autorise 2 lits :"
        '
        'chk2TS
        '
        Me.chk2TS.AutoSize = True
        Me.chk2TS.Location = New System.Drawing.Point(347, 19)
        Me.chk2TS.Name = "chk2TS"
        Me.chk2TS.Size = New System.Drawing.Size(72, 17)
        Me.chk2TS.TabIndex = 32
        Me.chk2TS.Text = "En travée"
        Me.ToolTip1.SetToolTip(Me.chk2TS, "A cocher si vous souhaitez l'étude avec 2 TS")
        '
        'TbPositionnement
        '
        Me.TbPositionnement.Controls.Add(Me.GroupBox2)
        Me.TbPositionnement.Controls.Add(Me.GroupBox3)
        Me.TbPositionnement.Controls.Add(Me.Label22)
        Me.TbPositionnement.Controls.Add(Me.TxtRecouvPortefeuille)
        Me.TbPositionnement.Controls.Add(Me.Label23)
        Me.TbPositionnement.Controls.Add(Me.RadioButton1)
        Me.TbPositionnement.Controls.Add(Me.GbBarre)
        Me.TbPositionnement.Location = New System.Drawing.Point(4, 22)
        Me.TbPositionnement.Name = "TbPositionnement"
        Me.TbPositionnement.Padding = New System.Windows.Forms.Padding(3)
        Me.TbPositionnement.Size = New System.Drawing.Size(896, 398)
        Me.TbPositionnement.TabIndex = 1
        Me.TbPositionnement.Text = "Positionnement des lits"
        Me.TbPositionnement.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label69)
        Me.GroupBox2.Controls.Add(Me.txtLapNP)
        Me.GroupBox2.Controls.Add(Me.Label70)
        Me.GroupBox2.Controls.Add(Me.Label68)
        Me.GroupBox2.Location = New System.Drawing.Point(566, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(314, 132)
        Me.GroupBox2.TabIndex = 60
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Ancrage sur appuis non porteurs:"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(215, 74)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(27, 13)
        Me.Label69.TabIndex = 64
        Me.Label69.Text = "(cm)"
        '
        'txtLapNP
        '
        Me.txtLapNP.Location = New System.Drawing.Point(163, 71)
        Me.txtLapNP.Name = "txtLapNP"
        Me.txtLapNP.Size = New System.Drawing.Size(46, 20)
        Me.txtLapNP.TabIndex = 63
        Me.txtLapNP.Text = "5"
        Me.ToolTip1.SetToolTip(Me.txtLapNP, "Non modifiable")
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(6, 74)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(151, 13)
        Me.Label70.TabIndex = 62
        Me.Label70.Text = "Longueur d'ancrage sur appui:"
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(6, 25)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(279, 34)
        Me.Label68.TabIndex = 0
        Me.Label68.Text = "Cette disposition constructive ne concerne que les dalles unidirectionnelles pour " & _
    "les aciers de répartition."
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtLongMaxTS)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.txtLongMaxHA)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.RbtnLongCommercialVariable)
        Me.GroupBox3.Controls.Add(Me.RbtnLongCommercial)
        Me.GroupBox3.Location = New System.Drawing.Point(19, 166)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(484, 151)
        Me.GroupBox3.TabIndex = 59
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Longueur manutentionnable des armatures:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(383, 129)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 13)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "(m)"
        Me.Label1.Visible = False
        '
        'txtLongMaxTS
        '
        Me.txtLongMaxTS.Enabled = False
        Me.txtLongMaxTS.Location = New System.Drawing.Point(331, 126)
        Me.txtLongMaxTS.Name = "txtLongMaxTS"
        Me.txtLongMaxTS.Size = New System.Drawing.Size(46, 20)
        Me.txtLongMaxTS.TabIndex = 63
        Me.txtLongMaxTS.Text = "6"
        Me.ToolTip1.SetToolTip(Me.txtLongMaxTS, "Non modifiable")
        Me.txtLongMaxTS.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(32, 129)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(293, 13)
        Me.Label6.TabIndex = 62
        Me.Label6.Text = "Suivant longueur maximale commercialisable de TS ADETS :"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(348, 99)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(21, 13)
        Me.Label20.TabIndex = 61
        Me.Label20.Text = "(m)"
        '
        'txtLongMaxHA
        '
        Me.txtLongMaxHA.Enabled = False
        Me.txtLongMaxHA.Location = New System.Drawing.Point(296, 96)
        Me.txtLongMaxHA.Name = "txtLongMaxHA"
        Me.txtLongMaxHA.Size = New System.Drawing.Size(46, 20)
        Me.txtLongMaxHA.TabIndex = 60
        Me.txtLongMaxHA.Text = "12"
        Me.ToolTip1.SetToolTip(Me.txtLongMaxHA, "Non modifiable")
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(38, 99)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(250, 13)
        Me.Label19.TabIndex = 59
        Me.Label19.Text = "Longueur maximale manutentionable de barres HA :"
        '
        'RbtnLongCommercialVariable
        '
        Me.RbtnLongCommercialVariable.AutoSize = True
        Me.RbtnLongCommercialVariable.Enabled = False
        Me.RbtnLongCommercialVariable.Location = New System.Drawing.Point(18, 65)
        Me.RbtnLongCommercialVariable.Name = "RbtnLongCommercialVariable"
        Me.RbtnLongCommercialVariable.Size = New System.Drawing.Size(264, 17)
        Me.RbtnLongCommercialVariable.TabIndex = 1
        Me.RbtnLongCommercialVariable.Text = "Particulières au projet - Suivant valeurs ci-dessous:"
        Me.RbtnLongCommercialVariable.UseVisualStyleBackColor = True
        '
        'RbtnLongCommercial
        '
        Me.RbtnLongCommercial.AutoSize = True
        Me.RbtnLongCommercial.Checked = True
        Me.RbtnLongCommercial.Location = New System.Drawing.Point(18, 32)
        Me.RbtnLongCommercial.Name = "RbtnLongCommercial"
        Me.RbtnLongCommercial.Size = New System.Drawing.Size(437, 17)
        Me.RbtnLongCommercial.TabIndex = 0
        Me.RbtnLongCommercial.TabStop = True
        Me.RbtnLongCommercial.Text = "Identique aux longueurs commerciales des aciers correspondants (barres HA et/ou TS" & _
    ")."
        Me.RbtnLongCommercial.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(225, 366)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(97, 13)
        Me.Label22.TabIndex = 55
        Me.Label22.Text = "m du bord de dalle."
        Me.Label22.Visible = False
        '
        'TxtRecouvPortefeuille
        '
        Me.TxtRecouvPortefeuille.Location = New System.Drawing.Point(173, 363)
        Me.TxtRecouvPortefeuille.Name = "TxtRecouvPortefeuille"
        Me.TxtRecouvPortefeuille.Size = New System.Drawing.Size(46, 20)
        Me.TxtRecouvPortefeuille.TabIndex = 54
        Me.TxtRecouvPortefeuille.Text = "1"
        Me.ToolTip1.SetToolTip(Me.TxtRecouvPortefeuille, "Renseignement facultatif - Le logiciel calcule l'espacement minimal.")
        Me.TxtRecouvPortefeuille.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(34, 366)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(133, 13)
        Me.Label23.TabIndex = 53
        Me.Label23.Text = "Recouvrement à partir de :"
        Me.Label23.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(19, 335)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(546, 17)
        Me.RadioButton1.TabIndex = 52
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Position en portefeuille pour les barres HA ou Treillis Soudés dépassant la longu" & _
    "eur maximale commercialisable."
        '
        'GbBarre
        '
        Me.GbBarre.Controls.Add(Me.Label3)
        Me.GbBarre.Controls.Add(Me.Label2)
        Me.GbBarre.Controls.Add(Me.RbtnPos2)
        Me.GbBarre.Controls.Add(Me.PbDisp2)
        Me.GbBarre.Controls.Add(Me.RbtnPos1)
        Me.GbBarre.Controls.Add(Me.PbDisp1)
        Me.GbBarre.Location = New System.Drawing.Point(19, 16)
        Me.GbBarre.Name = "GbBarre"
        Me.GbBarre.Size = New System.Drawing.Size(484, 132)
        Me.GbBarre.TabIndex = 34
        Me.GbBarre.TabStop = False
        Me.GbBarre.Text = "Positionnement des armatures longitudinales :"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(118, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 32)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "Positionnement des lits sans espace"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(365, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 32)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "Positionnement des lits avec un espace"
        '
        'RbtnPos2
        '
        Me.RbtnPos2.AutoSize = True
        Me.RbtnPos2.Enabled = False
        Me.RbtnPos2.Location = New System.Drawing.Point(368, 21)
        Me.RbtnPos2.Name = "RbtnPos2"
        Me.RbtnPos2.Size = New System.Drawing.Size(95, 17)
        Me.RbtnPos2.TabIndex = 37
        Me.RbtnPos2.Text = "Disposition n°2"
        Me.ToolTip1.SetToolTip(Me.RbtnPos2, "Regroupement des barres 2 par 2")
        Me.RbtnPos2.UseVisualStyleBackColor = True
        '
        'PbDisp2
        '
        Me.PbDisp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PbDisp2.Image = My.Resources.Resources.AsLongDisp2
        Me.PbDisp2.Location = New System.Drawing.Point(18, 21)
        Me.PbDisp2.Name = "PbDisp2"
        Me.PbDisp2.Size = New System.Drawing.Size(75, 92)
        Me.PbDisp2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbDisp2.TabIndex = 36
        Me.PbDisp2.TabStop = False
        '
        'RbtnPos1
        '
        Me.RbtnPos1.AutoSize = True
        Me.RbtnPos1.Checked = True
        Me.RbtnPos1.Location = New System.Drawing.Point(118, 21)
        Me.RbtnPos1.Name = "RbtnPos1"
        Me.RbtnPos1.Size = New System.Drawing.Size(95, 17)
        Me.RbtnPos1.TabIndex = 35
        Me.RbtnPos1.TabStop = True
        Me.RbtnPos1.Text = "Disposition n°1"
        Me.ToolTip1.SetToolTip(Me.RbtnPos1, "Espacement ev entre chaque barre")
        Me.RbtnPos1.UseVisualStyleBackColor = True
        '
        'PbDisp1
        '
        Me.PbDisp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PbDisp1.Image = My.Resources.Resources.AsLongDisp1
        Me.PbDisp1.Location = New System.Drawing.Point(263, 21)
        Me.PbDisp1.Name = "PbDisp1"
        Me.PbDisp1.Size = New System.Drawing.Size(71, 92)
        Me.PbDisp1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PbDisp1.TabIndex = 34
        Me.PbDisp1.TabStop = False
        '
        'TbAcierTranchant
        '
        Me.TbAcierTranchant.Controls.Add(Me.Label55)
        Me.TbAcierTranchant.Controls.Add(Me.Label53)
        Me.TbAcierTranchant.Controls.Add(Me.Label52)
        Me.TbAcierTranchant.Controls.Add(Me.Label24)
        Me.TbAcierTranchant.Controls.Add(Me.PbArmaET)
        Me.TbAcierTranchant.Controls.Add(Me.CbModeleArmaET)
        Me.TbAcierTranchant.Location = New System.Drawing.Point(4, 22)
        Me.TbAcierTranchant.Name = "TbAcierTranchant"
        Me.TbAcierTranchant.Size = New System.Drawing.Size(896, 398)
        Me.TbAcierTranchant.TabIndex = 6
        Me.TbAcierTranchant.Text = "Modèle armatures Effort Tranchant"
        Me.TbAcierTranchant.UseVisualStyleBackColor = True
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(211, 202)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(138, 13)
        Me.Label55.TabIndex = 79
        Me.Label55.Text = "Diamètre du mandrin: 32mm"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(211, 155)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(87, 13)
        Me.Label53.TabIndex = 78
        Me.Label53.Text = "Acier utilisé: HA6"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(211, 111)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(317, 13)
        Me.Label52.TabIndex = 77
        Me.Label52.Text = "Les côtes a,b et c sont données directement sur plan d'exécution."
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(43, 17)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(331, 15)
        Me.Label24.TabIndex = 76
        Me.Label24.Text = "Modèle de cadre pour armature d'effort tranchant :"
        '
        'PbArmaET
        '
        Me.PbArmaET.Image = My.Resources.Resources.ArmaET_modele1
        Me.PbArmaET.Location = New System.Drawing.Point(46, 111)
        Me.PbArmaET.Name = "PbArmaET"
        Me.PbArmaET.Size = New System.Drawing.Size(138, 122)
        Me.PbArmaET.TabIndex = 75
        Me.PbArmaET.TabStop = False
        '
        'CbModeleArmaET
        '
        Me.CbModeleArmaET.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbModeleArmaET.Enabled = False
        Me.CbModeleArmaET.Items.AddRange(New Object() {"Modèle n°1"})
        Me.CbModeleArmaET.Location = New System.Drawing.Point(46, 53)
        Me.CbModeleArmaET.Name = "CbModeleArmaET"
        Me.CbModeleArmaET.Size = New System.Drawing.Size(161, 21)
        Me.CbModeleArmaET.TabIndex = 74
        '
        'TbAncrage
        '
        Me.TbAncrage.Controls.Add(Me.RbtnMandrinDiamNormal)
        Me.TbAncrage.Controls.Add(Me.GroupBox1)
        Me.TbAncrage.Location = New System.Drawing.Point(4, 22)
        Me.TbAncrage.Name = "TbAncrage"
        Me.TbAncrage.Size = New System.Drawing.Size(896, 398)
        Me.TbAncrage.TabIndex = 2
        Me.TbAncrage.Text = "Ancrage"
        Me.TbAncrage.UseVisualStyleBackColor = True
        '
        'RbtnMandrinDiamNormal
        '
        Me.RbtnMandrinDiamNormal.AutoSize = True
        Me.RbtnMandrinDiamNormal.Checked = True
        Me.RbtnMandrinDiamNormal.Location = New System.Drawing.Point(35, 227)
        Me.RbtnMandrinDiamNormal.Name = "RbtnMandrinDiamNormal"
        Me.RbtnMandrinDiamNormal.Size = New System.Drawing.Size(288, 17)
        Me.RbtnMandrinDiamNormal.TabIndex = 1
        Me.RbtnMandrinDiamNormal.TabStop = True
        Me.RbtnMandrinDiamNormal.Text = "Diamètre mandrin suivant valeurs tabulées par le logiciel"
        Me.ToolTip1.SetToolTip(Me.RbtnMandrinDiamNormal, "Voir aide si nécessaire")
        Me.RbtnMandrinDiamNormal.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 22)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(541, 174)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pour les treillis soudés:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Detail_appui
        Me.PictureBox1.Location = New System.Drawing.Point(286, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(214, 150)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Location = New System.Drawing.Point(17, 80)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(253, 17)
        Me.CheckBox1.TabIndex = 2
        Me.CheckBox1.Text = "Les aciers de répartition sont coupés sur appuis."
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "Si coché, pas de possibilité de prise en compte de l'acier de répartition pour le" & _
        " calcul de l'ancrage")
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TbAcierImpose
        '
        Me.TbAcierImpose.Controls.Add(Me.BtnFerImpPlus)
        Me.TbAcierImpose.Controls.Add(Me.BtnFerImpMoins)
        Me.TbAcierImpose.Controls.Add(Me.lblTrav)
        Me.TbAcierImpose.Controls.Add(Me.Label15)
        Me.TbAcierImpose.Controls.Add(Me.TcAcierImpose)
        Me.TbAcierImpose.Location = New System.Drawing.Point(4, 22)
        Me.TbAcierImpose.Name = "TbAcierImpose"
        Me.TbAcierImpose.Size = New System.Drawing.Size(896, 398)
        Me.TbAcierImpose.TabIndex = 3
        Me.TbAcierImpose.Text = "Aciers imposés"
        Me.TbAcierImpose.UseVisualStyleBackColor = True
        '
        'BtnFerImpPlus
        '
        Me.BtnFerImpPlus.Image = My.Resources.Resources.ARW02RT
        Me.BtnFerImpPlus.Location = New System.Drawing.Point(399, 22)
        Me.BtnFerImpPlus.Name = "BtnFerImpPlus"
        Me.BtnFerImpPlus.Size = New System.Drawing.Size(45, 23)
        Me.BtnFerImpPlus.TabIndex = 103
        Me.BtnFerImpPlus.UseVisualStyleBackColor = True
        '
        'BtnFerImpMoins
        '
        Me.BtnFerImpMoins.Image = My.Resources.Resources.ARW02LT
        Me.BtnFerImpMoins.Location = New System.Drawing.Point(348, 22)
        Me.BtnFerImpMoins.Name = "BtnFerImpMoins"
        Me.BtnFerImpMoins.Size = New System.Drawing.Size(45, 23)
        Me.BtnFerImpMoins.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.BtnFerImpMoins, "A cliquer pour diminuer d'un pas")
        Me.BtnFerImpMoins.UseVisualStyleBackColor = True
        '
        'lblTrav
        '
        Me.lblTrav.BackColor = System.Drawing.Color.White
        Me.lblTrav.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTrav.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrav.Location = New System.Drawing.Point(295, 18)
        Me.lblTrav.Name = "lblTrav"
        Me.lblTrav.Size = New System.Drawing.Size(29, 30)
        Me.lblTrav.TabIndex = 101
        Me.lblTrav.Text = "9"
        Me.lblTrav.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(209, 20)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 29)
        Me.Label15.TabIndex = 100
        Me.Label15.Text = "Travée N°"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TcAcierImpose
        '
        Me.TcAcierImpose.Controls.Add(Me.TbX)
        Me.TcAcierImpose.Controls.Add(Me.TbY)
        Me.TcAcierImpose.Location = New System.Drawing.Point(3, 41)
        Me.TcAcierImpose.Name = "TcAcierImpose"
        Me.TcAcierImpose.SelectedIndex = 0
        Me.TcAcierImpose.Size = New System.Drawing.Size(589, 251)
        Me.TcAcierImpose.TabIndex = 0
        '
        'TbX
        '
        Me.TbX.Controls.Add(Me.CboxLitDroit2)
        Me.TbX.Controls.Add(Me.Label8)
        Me.TbX.Controls.Add(Me.CboxLitDroit1)
        Me.TbX.Controls.Add(Me.Label9)
        Me.TbX.Controls.Add(Me.CboxLitGauche2)
        Me.TbX.Controls.Add(Me.Label5)
        Me.TbX.Controls.Add(Me.CboxLitGauche1)
        Me.TbX.Controls.Add(Me.Label4)
        Me.TbX.Controls.Add(Me.CBoxLitCentral2)
        Me.TbX.Controls.Add(Me.Label7)
        Me.TbX.Controls.Add(Me.ChkBxDroit)
        Me.TbX.Controls.Add(Me.ChkBxGauche)
        Me.TbX.Controls.Add(Me.CBoxLitCentral1)
        Me.TbX.Controls.Add(Me.Label10)
        Me.TbX.Controls.Add(Me.ChkBxCentral)
        Me.TbX.Location = New System.Drawing.Point(4, 22)
        Me.TbX.Name = "TbX"
        Me.TbX.Padding = New System.Windows.Forms.Padding(3)
        Me.TbX.Size = New System.Drawing.Size(581, 225)
        Me.TbX.TabIndex = 0
        Me.TbX.Text = "Suivant X"
        Me.TbX.UseVisualStyleBackColor = True
        '
        'CboxLitDroit2
        '
        Me.CboxLitDroit2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxLitDroit2.Enabled = False
        Me.CboxLitDroit2.Items.AddRange(New Object() {"8", "10", "12", "14", "16", "20", "25", "32", "40"})
        Me.CboxLitDroit2.Location = New System.Drawing.Point(314, 190)
        Me.CboxLitDroit2.Name = "CboxLitDroit2"
        Me.CboxLitDroit2.Size = New System.Drawing.Size(56, 21)
        Me.CboxLitDroit2.TabIndex = 85
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(194, 190)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 21)
        Me.Label8.TabIndex = 84
        Me.Label8.Text = "Lit n° 2  -  Diamètre HA :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CboxLitDroit1
        '
        Me.CboxLitDroit1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxLitDroit1.Enabled = False
        Me.CboxLitDroit1.Items.AddRange(New Object() {"8", "10", "12", "14", "16", "20", "25", "32", "40"})
        Me.CboxLitDroit1.Location = New System.Drawing.Point(130, 190)
        Me.CboxLitDroit1.Name = "CboxLitDroit1"
        Me.CboxLitDroit1.Size = New System.Drawing.Size(56, 21)
        Me.CboxLitDroit1.TabIndex = 83
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 190)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 21)
        Me.Label9.TabIndex = 82
        Me.Label9.Text = "Lit n° 1  -  Diamètre HA :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CboxLitGauche2
        '
        Me.CboxLitGauche2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxLitGauche2.Enabled = False
        Me.CboxLitGauche2.Items.AddRange(New Object() {"8", "10", "12", "14", "16", "20", "25", "32", "40"})
        Me.CboxLitGauche2.Location = New System.Drawing.Point(326, 118)
        Me.CboxLitGauche2.Name = "CboxLitGauche2"
        Me.CboxLitGauche2.Size = New System.Drawing.Size(56, 21)
        Me.CboxLitGauche2.TabIndex = 81
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(206, 118)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 21)
        Me.Label5.TabIndex = 80
        Me.Label5.Text = "Lit n° 2  -  Diamètre HA :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CboxLitGauche1
        '
        Me.CboxLitGauche1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboxLitGauche1.Enabled = False
        Me.CboxLitGauche1.Items.AddRange(New Object() {"8", "10", "12", "14", "16", "20", "25", "32", "40"})
        Me.CboxLitGauche1.Location = New System.Drawing.Point(142, 118)
        Me.CboxLitGauche1.Name = "CboxLitGauche1"
        Me.CboxLitGauche1.Size = New System.Drawing.Size(56, 21)
        Me.CboxLitGauche1.TabIndex = 79
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(22, 118)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(128, 21)
        Me.Label4.TabIndex = 78
        Me.Label4.Text = "Lit n° 1  -  Diamètre HA :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CBoxLitCentral2
        '
        Me.CBoxLitCentral2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBoxLitCentral2.Enabled = False
        Me.CBoxLitCentral2.Items.AddRange(New Object() {"8", "10", "12", "14", "16", "20", "25", "32", "40"})
        Me.CBoxLitCentral2.Location = New System.Drawing.Point(326, 38)
        Me.CBoxLitCentral2.Name = "CBoxLitCentral2"
        Me.CBoxLitCentral2.Size = New System.Drawing.Size(56, 21)
        Me.CBoxLitCentral2.TabIndex = 77
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(206, 38)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(128, 21)
        Me.Label7.TabIndex = 76
        Me.Label7.Text = "Lit n° 2  -  Diamètre HA :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkBxDroit
        '
        Me.ChkBxDroit.AutoSize = True
        Me.ChkBxDroit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBxDroit.Location = New System.Drawing.Point(6, 150)
        Me.ChkBxDroit.Name = "ChkBxDroit"
        Me.ChkBxDroit.Size = New System.Drawing.Size(265, 19)
        Me.ChkBxDroit.TabIndex = 75
        Me.ChkBxDroit.Text = "Aciers Longitudinaux sur appui droit :"
        '
        'ChkBxGauche
        '
        Me.ChkBxGauche.AutoSize = True
        Me.ChkBxGauche.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBxGauche.Location = New System.Drawing.Point(6, 78)
        Me.ChkBxGauche.Name = "ChkBxGauche"
        Me.ChkBxGauche.Size = New System.Drawing.Size(283, 19)
        Me.ChkBxGauche.TabIndex = 74
        Me.ChkBxGauche.Text = "Aciers Longitudinaux sur appui gauche :"
        '
        'CBoxLitCentral1
        '
        Me.CBoxLitCentral1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBoxLitCentral1.Enabled = False
        Me.CBoxLitCentral1.Items.AddRange(New Object() {"8", "10", "12", "14", "16", "20", "25", "32", "40"})
        Me.CBoxLitCentral1.Location = New System.Drawing.Point(142, 38)
        Me.CBoxLitCentral1.Name = "CBoxLitCentral1"
        Me.CBoxLitCentral1.Size = New System.Drawing.Size(56, 21)
        Me.CBoxLitCentral1.TabIndex = 73
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(22, 38)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(128, 21)
        Me.Label10.TabIndex = 72
        Me.Label10.Text = "Lit n° 1  -  Diamètre HA :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkBxCentral
        '
        Me.ChkBxCentral.AutoSize = True
        Me.ChkBxCentral.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkBxCentral.Location = New System.Drawing.Point(6, 6)
        Me.ChkBxCentral.Name = "ChkBxCentral"
        Me.ChkBxCentral.Size = New System.Drawing.Size(299, 19)
        Me.ChkBxCentral.TabIndex = 71
        Me.ChkBxCentral.Text = "Aciers Longitudinaux en position centrale :"
        '
        'TbY
        '
        Me.TbY.Controls.Add(Me.ComboBox1)
        Me.TbY.Controls.Add(Me.Label11)
        Me.TbY.Controls.Add(Me.ComboBox2)
        Me.TbY.Controls.Add(Me.Label13)
        Me.TbY.Controls.Add(Me.ComboBox3)
        Me.TbY.Controls.Add(Me.Label14)
        Me.TbY.Controls.Add(Me.ComboBox4)
        Me.TbY.Controls.Add(Me.Label16)
        Me.TbY.Controls.Add(Me.ComboBox5)
        Me.TbY.Controls.Add(Me.Label17)
        Me.TbY.Controls.Add(Me.CheckBox2)
        Me.TbY.Controls.Add(Me.CheckBox3)
        Me.TbY.Controls.Add(Me.ComboBox6)
        Me.TbY.Controls.Add(Me.Label18)
        Me.TbY.Controls.Add(Me.CheckBox4)
        Me.TbY.Location = New System.Drawing.Point(4, 22)
        Me.TbY.Name = "TbY"
        Me.TbY.Padding = New System.Windows.Forms.Padding(3)
        Me.TbY.Size = New System.Drawing.Size(581, 225)
        Me.TbY.TabIndex = 1
        Me.TbY.Text = "Suivant Y"
        Me.TbY.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Enabled = False
        Me.ComboBox1.Items.AddRange(New Object() {"8", "10", "12", "14", "16", "20", "25", "32", "40"})
        Me.ComboBox1.Location = New System.Drawing.Point(314, 199)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(56, 21)
        Me.ComboBox1.TabIndex = 85
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(194, 199)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(128, 21)
        Me.Label11.TabIndex = 84
        Me.Label11.Text = "Lit n° 2  -  Diamètre HA :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Enabled = False
        Me.ComboBox2.Items.AddRange(New Object() {"8", "10", "12", "14", "16", "20", "25", "32", "40"})
        Me.ComboBox2.Location = New System.Drawing.Point(130, 199)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(56, 21)
        Me.ComboBox2.TabIndex = 83
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(10, 199)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(128, 21)
        Me.Label13.TabIndex = 82
        Me.Label13.Text = "Lit n° 1  -  Diamètre HA :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Enabled = False
        Me.ComboBox3.Items.AddRange(New Object() {"8", "10", "12", "14", "16", "20", "25", "32", "40"})
        Me.ComboBox3.Location = New System.Drawing.Point(326, 127)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(56, 21)
        Me.ComboBox3.TabIndex = 81
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(206, 127)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(128, 21)
        Me.Label14.TabIndex = 80
        Me.Label14.Text = "Lit n° 2  -  Diamètre HA :"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.Enabled = False
        Me.ComboBox4.Items.AddRange(New Object() {"8", "10", "12", "14", "16", "20", "25", "32", "40"})
        Me.ComboBox4.Location = New System.Drawing.Point(142, 127)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(56, 21)
        Me.ComboBox4.TabIndex = 79
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(22, 127)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(128, 21)
        Me.Label16.TabIndex = 78
        Me.Label16.Text = "Lit n° 1  -  Diamètre HA :"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.Enabled = False
        Me.ComboBox5.Items.AddRange(New Object() {"8", "10", "12", "14", "16", "20", "25", "32", "40"})
        Me.ComboBox5.Location = New System.Drawing.Point(326, 47)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(56, 21)
        Me.ComboBox5.TabIndex = 77
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(206, 47)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(128, 21)
        Me.Label17.TabIndex = 76
        Me.Label17.Text = "Lit n° 2  -  Diamètre HA :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox2.Location = New System.Drawing.Point(6, 159)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(265, 19)
        Me.CheckBox2.TabIndex = 75
        Me.CheckBox2.Text = "Aciers Longitudinaux sur appui droit :"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox3.Location = New System.Drawing.Point(6, 87)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(283, 19)
        Me.CheckBox3.TabIndex = 74
        Me.CheckBox3.Text = "Aciers Longitudinaux sur appui gauche :"
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.Enabled = False
        Me.ComboBox6.Items.AddRange(New Object() {"8", "10", "12", "14", "16", "20", "25", "32", "40"})
        Me.ComboBox6.Location = New System.Drawing.Point(142, 47)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(56, 21)
        Me.ComboBox6.TabIndex = 73
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(22, 47)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(128, 21)
        Me.Label18.TabIndex = 72
        Me.Label18.Text = "Lit n° 1  -  Diamètre HA :"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox4.Location = New System.Drawing.Point(6, 15)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(299, 19)
        Me.CheckBox4.TabIndex = 71
        Me.CheckBox4.Text = "Aciers Longitudinaux en position centrale :"
        '
        'BtnAnnuler
        '
        Me.BtnAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnAnnuler.Image = My.Resources.Resources.Close
        Me.BtnAnnuler.Location = New System.Drawing.Point(799, 438)
        Me.BtnAnnuler.Name = "BtnAnnuler"
        Me.BtnAnnuler.Size = New System.Drawing.Size(117, 24)
        Me.BtnAnnuler.TabIndex = 28
        Me.BtnAnnuler.Text = "  Annuler"
        Me.BtnAnnuler.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnAnnuler.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Image = My.Resources.Resources.valider
        Me.BtnOK.Location = New System.Drawing.Point(665, 438)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(117, 24)
        Me.BtnOK.TabIndex = 27
        Me.BtnOK.Text = "   OK"
        Me.BtnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'EP1
        '
        Me.EP1.ContainerControl = Me
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipTitle = "Information complémentaire:"
        '
        'frmFerraillage
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnAnnuler
        Me.ClientSize = New System.Drawing.Size(928, 476)
        Me.Controls.Add(Me.BtnAnnuler)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.TC1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmFerraillage"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ferraillage"
        Me.TC1.ResumeLayout(False)
        Me.TbStockHA.ResumeLayout(False)
        Me.Panel29.ResumeLayout(False)
        Me.Panel30.ResumeLayout(False)
        Me.Panel30.PerformLayout()
        Me.Panel31.ResumeLayout(False)
        Me.Panel31.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel15.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TbstockTS.ResumeLayout(False)
        Me.Panel34.ResumeLayout(False)
        Me.Panel34.PerformLayout()
        Me.Panel35.ResumeLayout(False)
        Me.Panel35.PerformLayout()
        Me.Panel26.ResumeLayout(False)
        Me.Panel26.PerformLayout()
        Me.Panel32.ResumeLayout(False)
        Me.Panel32.PerformLayout()
        Me.Panel33.ResumeLayout(False)
        Me.Panel33.PerformLayout()
        Me.Panel16.ResumeLayout(False)
        Me.Panel16.PerformLayout()
        Me.Panel21.ResumeLayout(False)
        Me.Panel22.ResumeLayout(False)
        Me.Panel22.PerformLayout()
        Me.Panel17.ResumeLayout(False)
        Me.Panel17.PerformLayout()
        Me.Panel24.ResumeLayout(False)
        Me.Panel24.PerformLayout()
        Me.Panel25.ResumeLayout(False)
        Me.Panel25.PerformLayout()
        Me.Panel27.ResumeLayout(False)
        Me.Panel27.PerformLayout()
        Me.Panel28.ResumeLayout(False)
        Me.Panel28.PerformLayout()
        Me.Panel18.ResumeLayout(False)
        Me.Panel18.PerformLayout()
        Me.Panel19.ResumeLayout(False)
        Me.Panel20.ResumeLayout(False)
        Me.Panel20.PerformLayout()
        Me.Panel23.ResumeLayout(False)
        Me.Panel23.PerformLayout()
        Me.TbAcierFlexion.ResumeLayout(False)
        Me.TbAcierFlexion.PerformLayout()
        Me.GbRepartition.ResumeLayout(False)
        Me.GbRepartition.PerformLayout()
        Me.Gb2Lits.ResumeLayout(False)
        Me.Gb2Lits.PerformLayout()
        Me.GbCaractéristiqueQuadrillageHA.ResumeLayout(False)
        Me.GbCaractéristiqueQuadrillageHA.PerformLayout()
        Me.GbEsp.ResumeLayout(False)
        Me.GbEsp.PerformLayout()
        Me.TbPositionnement.ResumeLayout(False)
        Me.TbPositionnement.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GbBarre.ResumeLayout(False)
        Me.GbBarre.PerformLayout()
        CType(Me.PbDisp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PbDisp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TbAcierTranchant.ResumeLayout(False)
        Me.TbAcierTranchant.PerformLayout()
        CType(Me.PbArmaET, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TbAncrage.ResumeLayout(False)
        Me.TbAncrage.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TbAcierImpose.ResumeLayout(False)
        Me.TcAcierImpose.ResumeLayout(False)
        Me.TbX.ResumeLayout(False)
        Me.TbX.PerformLayout()
        Me.TbY.ResumeLayout(False)
        Me.TbY.PerformLayout()
        CType(Me.EP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
