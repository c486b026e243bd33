Partial Class FrmCourbe
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    Friend WithEvents PbImage As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RbtnELS As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnELUAccid As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnELUFond As System.Windows.Forms.RadioButton
    Friend WithEvents ChkBTranchant As System.Windows.Forms.CheckBox
    Friend WithEvents ChkBTangente As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CBoxAffichage As System.Windows.Forms.ComboBox
    Friend WithEvents BtnSuivant As Button
    Friend WithEvents Btnprecedent As Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCourbe))
        Me.PbImage = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RbtnELS = New System.Windows.Forms.RadioButton()
        Me.RbtnELUAccid = New System.Windows.Forms.RadioButton()
        Me.RbtnELUFond = New System.Windows.Forms.RadioButton()
        Me.ChkBTranchant = New System.Windows.Forms.CheckBox()
        Me.ChkBTangente = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CBoxAffichage = New System.Windows.Forms.ComboBox()
        Me.BtnSuivant = New System.Windows.Forms.Button()
        Me.Btnprecedent = New System.Windows.Forms.Button()
        CType(Me.PbImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PbImage
        '
        Me.PbImage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PbImage.BackColor = System.Drawing.Color.White
        Me.PbImage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PbImage.Location = New System.Drawing.Point(0, 0)
        Me.PbImage.Name = "PbImage"
        Me.PbImage.Size = New System.Drawing.Size(984, 576)
        Me.PbImage.TabIndex = 0
        Me.PbImage.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox1.Controls.Add(Me.RbtnELS)
        Me.GroupBox1.Controls.Add(Me.RbtnELUAccid)
        Me.GroupBox1.Controls.Add(Me.RbtnELUFond)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 584)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 48)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Combinaison Etat Limite Ultime - Etat Limite de Service"
        '
        'RbtnELS
        '
        Me.RbtnELS.Location = New System.Drawing.Point(312, 24)
        Me.RbtnELS.Name = "RbtnELS"
        Me.RbtnELS.Size = New System.Drawing.Size(56, 16)
        Me.RbtnELS.TabIndex = 2
        Me.RbtnELS.Text = "ELS"
        '
        'RbtnELUAccid
        '
        Me.RbtnELUAccid.Location = New System.Drawing.Point(176, 24)
        Me.RbtnELUAccid.Name = "RbtnELUAccid"
        Me.RbtnELUAccid.Size = New System.Drawing.Size(104, 16)
        Me.RbtnELUAccid.TabIndex = 1
        Me.RbtnELUAccid.Text = "ELU Accidentel"
        '
        'RbtnELUFond
        '
        Me.RbtnELUFond.Checked = True
        Me.RbtnELUFond.Location = New System.Drawing.Point(24, 24)
        Me.RbtnELUFond.Name = "RbtnELUFond"
        Me.RbtnELUFond.Size = New System.Drawing.Size(120, 16)
        Me.RbtnELUFond.TabIndex = 0
        Me.RbtnELUFond.TabStop = True
        Me.RbtnELUFond.Text = "ELU Fondamental"
        '
        'ChkBTranchant
        '
        Me.ChkBTranchant.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ChkBTranchant.Location = New System.Drawing.Point(416, 584)
        Me.ChkBTranchant.Name = "ChkBTranchant"
        Me.ChkBTranchant.Size = New System.Drawing.Size(232, 16)
        Me.ChkBTranchant.TabIndex = 8
        Me.ChkBTranchant.Text = "Courbes des efforts Tranchants"
        '
        'ChkBTangente
        '
        Me.ChkBTangente.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ChkBTangente.Location = New System.Drawing.Point(416, 608)
        Me.ChkBTangente.Name = "ChkBTangente"
        Me.ChkBTangente.Size = New System.Drawing.Size(272, 32)
        Me.ChkBTangente.TabIndex = 9
        Me.ChkBTangente.Text = "Courbes des contraintes Tangentes sollicitante et résistante"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label1.Location = New System.Drawing.Point(704, 584)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Type de combinaison affichée"
        '
        'CBoxAffichage
        '
        Me.CBoxAffichage.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CBoxAffichage.Location = New System.Drawing.Point(704, 600)
        Me.CBoxAffichage.Name = "CBoxAffichage"
        Me.CBoxAffichage.Size = New System.Drawing.Size(272, 21)
        Me.CBoxAffichage.TabIndex = 21
        '
        'BtnSuivant
        '
        Me.BtnSuivant.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BtnSuivant.Location = New System.Drawing.Point(165, 639)
        Me.BtnSuivant.Name = "BtnSuivant"
        Me.BtnSuivant.Size = New System.Drawing.Size(123, 22)
        Me.BtnSuivant.TabIndex = 23
        Me.BtnSuivant.Text = "Suivant"
        Me.BtnSuivant.UseVisualStyleBackColor = True
        '
        'Btnprecedent
        '
        Me.Btnprecedent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Btnprecedent.Location = New System.Drawing.Point(12, 639)
        Me.Btnprecedent.Name = "Btnprecedent"
        Me.Btnprecedent.Size = New System.Drawing.Size(123, 22)
        Me.Btnprecedent.TabIndex = 22
        Me.Btnprecedent.Text = "Précédent"
        Me.Btnprecedent.UseVisualStyleBackColor = True
        '
        'FrmCourbe
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(984, 673)
        Me.Controls.Add(Me.BtnSuivant)
        Me.Controls.Add(Me.Btnprecedent)
        Me.Controls.Add(Me.CBoxAffichage)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ChkBTangente)
        Me.Controls.Add(Me.ChkBTranchant)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PbImage)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmCourbe"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Affichage des courbes"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PbImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


End Class
