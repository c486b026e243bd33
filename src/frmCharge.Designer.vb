<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCharge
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
        Me.LblTravee = New System.Windows.Forms.Label()
        Me.CbTravee = New System.Windows.Forms.ComboBox()
        Me.GbCharges = New System.Windows.Forms.GroupBox()
        Me.LblCharges = New System.Windows.Forms.Label()
        Me.DgvCharges = New System.Windows.Forms.DataGridView()
        Me.ColCas = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColNature = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColApplication = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColP1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSchema = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColP2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cola = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Colb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColOx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColOy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColLx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColLy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColTaux = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GbComb = New System.Windows.Forms.GroupBox()
        Me.LblComb = New System.Windows.Forms.Label()
        Me.DgvComb = New System.Windows.Forms.DataGridView()
        Me.ColCNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColCTrav = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCCharge = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCPond = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BtnAjouterCharge = New System.Windows.Forms.Button()
        Me.BtnSupprimerCharge = New System.Windows.Forms.Button()
        Me.BtnAjouterComb = New System.Windows.Forms.Button()
        Me.BtnSupprimerComb = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnAnnuler = New System.Windows.Forms.Button()
        Me.GbCharges.SuspendLayout()
        CType(Me.DgvCharges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbComb.SuspendLayout()
        CType(Me.DgvComb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblTravee
        '
        Me.LblTravee.AutoSize = True
        Me.LblTravee.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTravee.Location = New System.Drawing.Point(12, 15)
        Me.LblTravee.Name = "LblTravee"
        Me.LblTravee.Size = New System.Drawing.Size(60, 16)
        Me.LblTravee.TabIndex = 0
        Me.LblTravee.Text = "Travée :"
        '
        'CbTravee
        '
        Me.CbTravee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbTravee.FormattingEnabled = True
        Me.CbTravee.Location = New System.Drawing.Point(80, 13)
        Me.CbTravee.Name = "CbTravee"
        Me.CbTravee.Size = New System.Drawing.Size(330, 21)
        Me.CbTravee.TabIndex = 1
        '
        'GbCharges
        '
        Me.GbCharges.Controls.Add(Me.BtnSupprimerCharge)
        Me.GbCharges.Controls.Add(Me.BtnAjouterCharge)
        Me.GbCharges.Controls.Add(Me.LblCharges)
        Me.GbCharges.Controls.Add(Me.DgvCharges)
        Me.GbCharges.Location = New System.Drawing.Point(12, 45)
        Me.GbCharges.Name = "GbCharges"
        Me.GbCharges.Size = New System.Drawing.Size(936, 210)
        Me.GbCharges.TabIndex = 2
        Me.GbCharges.TabStop = False
        Me.GbCharges.Text = "Charges de la travée (une ligne par cas de charge)"
        '
        'LblCharges
        '
        Me.LblCharges.Location = New System.Drawing.Point(6, 173)
        Me.LblCharges.Name = "LblCharges"
        Me.LblCharges.Size = New System.Drawing.Size(924, 30)
        Me.LblCharges.TabIndex = 1
        Me.LblCharges.Text = "Charges P1, P2 en daN/m² (P1 en daN/m pour la ponctuelle), distances en m. P2 : schémas 6 et 7 ; a (depuis le nu de l'appui gauche) : schémas 4, 5 et 7 ; b (longueur chargée) : 4 et 7." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Le poids propre de la dalle n'est pas ajouté par le calcul : le saisir comme charge permanente."
        '
        'DgvCharges
        '
        Me.DgvCharges.AllowUserToAddRows = False
        Me.DgvCharges.AllowUserToDeleteRows = False
        Me.DgvCharges.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvCharges.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCas, Me.ColNature, Me.ColApplication, Me.ColP1, Me.ColSchema, Me.ColP2, Me.Cola, Me.Colb, Me.ColOx, Me.ColOy, Me.ColLx, Me.ColLy, Me.ColTaux})
        Me.DgvCharges.Location = New System.Drawing.Point(6, 19)
        Me.DgvCharges.Name = "DgvCharges"
        Me.DgvCharges.RowHeadersWidth = 25
        Me.DgvCharges.Size = New System.Drawing.Size(800, 150)
        Me.DgvCharges.TabIndex = 0
        '
        'ColCas
        '
        Me.ColCas.HeaderText = "Cas"
        Me.ColCas.Name = "ColCas"
        Me.ColCas.ReadOnly = True
        Me.ColCas.Width = 40
        '
        'ColNature
        '
        Me.ColNature.HeaderText = "Nature"
        Me.ColNature.Items.AddRange(New Object() {"1 - Permanente", "2 - Exploit. Cat. A/B", "3 - Exploit. Cat. C/D", "4 - Exploit. Cat. E", "5 - Exploit. Cat. F", "6 - Exploit. Cat. G", "7 - Exploit. Cat. H", "8 - Neige", "9 - Vent"})
        Me.ColNature.Name = "ColNature"
        Me.ColNature.Width = 140
        '
        'ColApplication
        '
        Me.ColApplication.HeaderText = "Application"
        Me.ColApplication.Items.AddRange(New Object() {"Supérieure", "Inférieure"})
        Me.ColApplication.Name = "ColApplication"
        Me.ColApplication.Width = 90
        '
        'ColP1
        '
        Me.ColP1.HeaderText = "P1 (daN/m²)"
        Me.ColP1.Name = "ColP1"
        Me.ColP1.Width = 80
        '
        'ColSchema
        '
        Me.ColSchema.HeaderText = "Schéma"
        Me.ColSchema.Items.AddRange(New Object() {"1 - Uniforme sur la portée", "2 - Triangle 0 → P1", "3 - Triangle P1 → 0", "4 - Uniforme partielle (a, b)", "5 - Ponctuelle (a)", "6 - Trapèze P1 → P2", "7 - Trapèze partiel (a, b)"})
        Me.ColSchema.Name = "ColSchema"
        Me.ColSchema.Width = 170
        '
        'ColP2
        '
        Me.ColP2.HeaderText = "P2 (daN/m²)"
        Me.ColP2.Name = "ColP2"
        Me.ColP2.Width = 75
        '
        'Cola
        '
        Me.Cola.HeaderText = "a (m)"
        Me.Cola.Name = "Cola"
        Me.Cola.Width = 55
        '
        'Colb
        '
        Me.Colb.HeaderText = "b (m)"
        Me.Colb.Name = "Colb"
        Me.Colb.Width = 55
        '
        'ColOx
        '
        Me.ColOx.HeaderText = "Ox (m)"
        Me.ColOx.Name = "ColOx"
        Me.ColOx.Width = 65
        '
        'ColOy
        '
        Me.ColOy.HeaderText = "Oy (m)"
        Me.ColOy.Name = "ColOy"
        Me.ColOy.Width = 65
        '
        'ColLx
        '
        Me.ColLx.HeaderText = "Lx (m)"
        Me.ColLx.Name = "ColLx"
        Me.ColLx.Width = 65
        '
        'ColLy
        '
        Me.ColLy.HeaderText = "Ly (m)"
        Me.ColLy.Name = "ColLy"
        Me.ColLy.Width = 65
        '
        'ColTaux
        '
        Me.ColTaux.HeaderText = "Taux (0 à 1)"
        Me.ColTaux.Name = "ColTaux"
        Me.ColTaux.Width = 70
        '
        'BtnAjouterCharge
        '
        Me.BtnAjouterCharge.Location = New System.Drawing.Point(815, 19)
        Me.BtnAjouterCharge.Name = "BtnAjouterCharge"
        Me.BtnAjouterCharge.Size = New System.Drawing.Size(115, 26)
        Me.BtnAjouterCharge.TabIndex = 2
        Me.BtnAjouterCharge.Text = "Ajouter"
        Me.BtnAjouterCharge.UseVisualStyleBackColor = True
        '
        'BtnSupprimerCharge
        '
        Me.BtnSupprimerCharge.Location = New System.Drawing.Point(815, 51)
        Me.BtnSupprimerCharge.Name = "BtnSupprimerCharge"
        Me.BtnSupprimerCharge.Size = New System.Drawing.Size(115, 26)
        Me.BtnSupprimerCharge.TabIndex = 3
        Me.BtnSupprimerCharge.Text = "Supprimer"
        Me.BtnSupprimerCharge.UseVisualStyleBackColor = True
        '
        'GbComb
        '
        Me.GbComb.Controls.Add(Me.BtnSupprimerComb)
        Me.GbComb.Controls.Add(Me.BtnAjouterComb)
        Me.GbComb.Controls.Add(Me.LblComb)
        Me.GbComb.Controls.Add(Me.DgvComb)
        Me.GbComb.Location = New System.Drawing.Point(12, 265)
        Me.GbComb.Name = "GbComb"
        Me.GbComb.Size = New System.Drawing.Size(936, 335)
        Me.GbComb.TabIndex = 3
        Me.GbComb.TabStop = False
        Me.GbComb.Text = "Combinaisons (toutes travées, une ligne par terme)"
        '
        'LblComb
        '
        Me.LblComb.Location = New System.Drawing.Point(655, 19)
        Me.LblComb.Name = "LblComb"
        Me.LblComb.Size = New System.Drawing.Size(275, 305)
        Me.LblComb.TabIndex = 1
        Me.LblComb.Text = "Chaque ligne ajoute à la combinaison n° N le cas de charge indiqué de la travée, multiplié par le coefficient." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Exemple, 1,35 G + 1,5 Q à l'ELU sur la travée 1 (G cas 1, Q cas 2) :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   1   ELU fondamental   1   1   1,35" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "   1   ELU fondamental   1   2   1,5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "À la validation, les combinaisons sont renumérotées à partir de 1 dans l'ordre des types. Au moins une combinaison ELU fondamental est nécessaire au calcul."
        '
        'DgvComb
        '
        Me.DgvComb.AllowUserToAddRows = False
        Me.DgvComb.AllowUserToDeleteRows = False
        Me.DgvComb.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvComb.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCNum, Me.ColCType, Me.ColCTrav, Me.ColCCharge, Me.ColCPond})
        Me.DgvComb.Location = New System.Drawing.Point(6, 19)
        Me.DgvComb.Name = "DgvComb"
        Me.DgvComb.RowHeadersWidth = 25
        Me.DgvComb.Size = New System.Drawing.Size(520, 305)
        Me.DgvComb.TabIndex = 0
        '
        'ColCNum
        '
        Me.ColCNum.HeaderText = "N°"
        Me.ColCNum.Name = "ColCNum"
        Me.ColCNum.Width = 45
        '
        'ColCType
        '
        Me.ColCType.HeaderText = "Type"
        Me.ColCType.Items.AddRange(New Object() {"ELU fondamental", "ELU équilibre", "ELS caractéristique", "ELS quasi-permanent"})
        Me.ColCType.Name = "ColCType"
        Me.ColCType.Width = 165
        '
        'ColCTrav
        '
        Me.ColCTrav.HeaderText = "Travée"
        Me.ColCTrav.Name = "ColCTrav"
        Me.ColCTrav.Width = 80
        '
        'ColCCharge
        '
        Me.ColCCharge.HeaderText = "Cas de charge"
        Me.ColCCharge.Name = "ColCCharge"
        Me.ColCCharge.Width = 90
        '
        'ColCPond
        '
        Me.ColCPond.HeaderText = "Coefficient"
        Me.ColCPond.Name = "ColCPond"
        Me.ColCPond.Width = 90
        '
        'BtnAjouterComb
        '
        Me.BtnAjouterComb.Location = New System.Drawing.Point(532, 19)
        Me.BtnAjouterComb.Name = "BtnAjouterComb"
        Me.BtnAjouterComb.Size = New System.Drawing.Size(115, 26)
        Me.BtnAjouterComb.TabIndex = 2
        Me.BtnAjouterComb.Text = "Ajouter"
        Me.BtnAjouterComb.UseVisualStyleBackColor = True
        '
        'BtnSupprimerComb
        '
        Me.BtnSupprimerComb.Location = New System.Drawing.Point(532, 51)
        Me.BtnSupprimerComb.Name = "BtnSupprimerComb"
        Me.BtnSupprimerComb.Size = New System.Drawing.Size(115, 26)
        Me.BtnSupprimerComb.TabIndex = 3
        Me.BtnSupprimerComb.Text = "Supprimer"
        Me.BtnSupprimerComb.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(740, 610)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(100, 26)
        Me.BtnOK.TabIndex = 4
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnAnnuler
        '
        Me.BtnAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnAnnuler.Location = New System.Drawing.Point(848, 610)
        Me.BtnAnnuler.Name = "BtnAnnuler"
        Me.BtnAnnuler.Size = New System.Drawing.Size(100, 26)
        Me.BtnAnnuler.TabIndex = 5
        Me.BtnAnnuler.Text = "Annuler"
        Me.BtnAnnuler.UseVisualStyleBackColor = True
        '
        'frmCharge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnAnnuler
        Me.ClientSize = New System.Drawing.Size(960, 648)
        Me.Controls.Add(Me.BtnAnnuler)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.GbComb)
        Me.Controls.Add(Me.GbCharges)
        Me.Controls.Add(Me.CbTravee)
        Me.Controls.Add(Me.LblTravee)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCharge"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Charges et combinaisons"
        Me.GbCharges.ResumeLayout(False)
        CType(Me.DgvCharges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbComb.ResumeLayout(False)
        CType(Me.DgvComb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblTravee As System.Windows.Forms.Label
    Friend WithEvents CbTravee As System.Windows.Forms.ComboBox
    Friend WithEvents GbCharges As System.Windows.Forms.GroupBox
    Friend WithEvents LblCharges As System.Windows.Forms.Label
    Friend WithEvents DgvCharges As System.Windows.Forms.DataGridView
    Friend WithEvents ColCas As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColNature As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColApplication As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColP1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSchema As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColP2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cola As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Colb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColOx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColOy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColLx As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColLy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColTaux As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GbComb As System.Windows.Forms.GroupBox
    Friend WithEvents LblComb As System.Windows.Forms.Label
    Friend WithEvents DgvComb As System.Windows.Forms.DataGridView
    Friend WithEvents ColCNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColCTrav As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCCharge As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCPond As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BtnAjouterCharge As System.Windows.Forms.Button
    Friend WithEvents BtnSupprimerCharge As System.Windows.Forms.Button
    Friend WithEvents BtnAjouterComb As System.Windows.Forms.Button
    Friend WithEvents BtnSupprimerComb As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnAnnuler As System.Windows.Forms.Button
End Class
