<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPredalDecoup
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Pb = New System.Windows.Forms.PictureBox()
        Me.BtnAnnuler = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.DgvPredal = New System.Windows.Forms.DataGridView()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnRafraichirAffichage = New System.Windows.Forms.Button()
        Me.C1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.C4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BtnPlus = New System.Windows.Forms.Button()
        Me.BtnMoins = New System.Windows.Forms.Button()
        Me.LblnbTrav = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.Pb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgvPredal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Pb
        '
        Me.Pb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pb.BackColor = System.Drawing.Color.White
        Me.Pb.Location = New System.Drawing.Point(293, 12)
        Me.Pb.Name = "Pb"
        Me.Pb.Size = New System.Drawing.Size(734, 538)
        Me.Pb.TabIndex = 20
        Me.Pb.TabStop = False
        '
        'BtnAnnuler
        '
        Me.BtnAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnAnnuler.Image = My.Resources.Resources.Close
        Me.BtnAnnuler.Location = New System.Drawing.Point(143, 528)
        Me.BtnAnnuler.Name = "BtnAnnuler"
        Me.BtnAnnuler.Size = New System.Drawing.Size(117, 24)
        Me.BtnAnnuler.TabIndex = 28
        Me.BtnAnnuler.Text = "  Annuler"
        Me.BtnAnnuler.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnAnnuler, "Annuler le calcul")
        Me.BtnAnnuler.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Image = My.Resources.Resources.valider
        Me.BtnOK.Location = New System.Drawing.Point(12, 528)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(117, 24)
        Me.BtnOK.TabIndex = 27
        Me.BtnOK.Text = "   OK"
        Me.BtnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.BtnOK, "Enregistrer les éventuelles modifications et lancer le calcul")
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'DgvPredal
        '
        Me.DgvPredal.AllowUserToAddRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgvPredal.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DgvPredal.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvPredal.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.C1, Me.C3, Me.C4})
        Me.DgvPredal.Location = New System.Drawing.Point(9, 106)
        Me.DgvPredal.Name = "DgvPredal"
        Me.DgvPredal.RowHeadersVisible = False
        Me.DgvPredal.Size = New System.Drawing.Size(248, 244)
        Me.DgvPredal.TabIndex = 29
        '
        'btnRafraichirAffichage
        '
        Me.btnRafraichirAffichage.Location = New System.Drawing.Point(9, 408)
        Me.btnRafraichirAffichage.Name = "btnRafraichirAffichage"
        Me.btnRafraichirAffichage.Size = New System.Drawing.Size(120, 24)
        Me.btnRafraichirAffichage.TabIndex = 30
        Me.btnRafraichirAffichage.Text = "Rafraichir affichage"
        Me.btnRafraichirAffichage.UseVisualStyleBackColor = True
        '
        'C1
        '
        Me.C1.HeaderText = "N°"
        Me.C1.Name = "C1"
        Me.C1.Width = 45
        '
        'C3
        '
        Me.C3.HeaderText = "Largeur (m)"
        Me.C3.Name = "C3"
        '
        'C4
        '
        Me.C4.HeaderText = "Longueur (m)"
        Me.C4.Name = "C4"
        '
        'BtnPlus
        '
        Me.BtnPlus.Image = My.Resources.Resources.ARW02RT
        Me.BtnPlus.Location = New System.Drawing.Point(194, 12)
        Me.BtnPlus.Name = "BtnPlus"
        Me.BtnPlus.Size = New System.Drawing.Size(45, 23)
        Me.BtnPlus.TabIndex = 105
        Me.ToolTip1.SetToolTip(Me.BtnPlus, "Afficher la travée suivante")
        Me.BtnPlus.UseVisualStyleBackColor = True
        '
        'BtnMoins
        '
        Me.BtnMoins.Image = My.Resources.Resources.ARW02LT
        Me.BtnMoins.Location = New System.Drawing.Point(143, 12)
        Me.BtnMoins.Name = "BtnMoins"
        Me.BtnMoins.Size = New System.Drawing.Size(45, 23)
        Me.BtnMoins.TabIndex = 104
        Me.ToolTip1.SetToolTip(Me.BtnMoins, "Afficher la travée précédente")
        Me.BtnMoins.UseVisualStyleBackColor = True
        '
        'LblnbTrav
        '
        Me.LblnbTrav.AutoSize = True
        Me.LblnbTrav.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblnbTrav.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblnbTrav.Location = New System.Drawing.Point(99, 12)
        Me.LblnbTrav.Name = "LblnbTrav"
        Me.LblnbTrav.Size = New System.Drawing.Size(19, 20)
        Me.LblnbTrav.TabIndex = 103
        Me.LblnbTrav.Text = "1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 18)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Travée n°"
        '
        'frmPredalDecoup
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnAnnuler
        Me.ClientSize = New System.Drawing.Size(1039, 563)
        Me.Controls.Add(Me.BtnPlus)
        Me.Controls.Add(Me.BtnMoins)
        Me.Controls.Add(Me.LblnbTrav)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnRafraichirAffichage)
        Me.Controls.Add(Me.DgvPredal)
        Me.Controls.Add(Me.BtnAnnuler)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.Pb)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPredalDecoup"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Présentation et validation du découpage des prédalles"
        CType(Me.Pb, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgvPredal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Pb As System.Windows.Forms.PictureBox
    Friend WithEvents BtnAnnuler As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents DgvPredal As System.Windows.Forms.DataGridView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnRafraichirAffichage As System.Windows.Forms.Button
    Friend WithEvents C1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents C4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BtnPlus As Button
    Friend WithEvents BtnMoins As Button
    Friend WithEvents LblnbTrav As Label
    Friend WithEvents Label1 As Label
End Class
