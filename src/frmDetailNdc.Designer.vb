<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailNdc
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
        Me.BtnAnnuler = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ChkbFlexion = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ChkbMoment = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'BtnAnnuler
        '
        Me.BtnAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnAnnuler.Image = Global.Plancher_BA_EC2.My.Resources.Resources.Close
        Me.BtnAnnuler.Location = New System.Drawing.Point(382, 226)
        Me.BtnAnnuler.Name = "BtnAnnuler"
        Me.BtnAnnuler.Size = New System.Drawing.Size(117, 24)
        Me.BtnAnnuler.TabIndex = 30
        Me.BtnAnnuler.Text = "  Annuler"
        Me.BtnAnnuler.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnAnnuler.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Image = Global.Plancher_BA_EC2.My.Resources.Resources.valider
        Me.BtnOK.Location = New System.Drawing.Point(248, 226)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(117, 24)
        Me.BtnOK.TabIndex = 29
        Me.BtnOK.Text = "   OK"
        Me.BtnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(484, 13)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Cochez le ou les cases ci-dessous pour faire afficher dans la note de calcul les d" & _
    "étails correspondant:"
        '
        'ChkbFlexion
        '
        Me.ChkbFlexion.AutoSize = True
        Me.ChkbFlexion.Location = New System.Drawing.Point(42, 161)
        Me.ChkbFlexion.Name = "ChkbFlexion"
        Me.ChkbFlexion.Size = New System.Drawing.Size(216, 17)
        Me.ChkbFlexion.TabIndex = 32
        Me.ChkbFlexion.Text = "Détail du calcul des armatures de flexion"
        Me.ToolTip1.SetToolTip(Me.ChkbFlexion, "Non coché - N'apparaitra que le moment de dismensionnement et la quantité d'armatu" & _
        "re")
        Me.ChkbFlexion.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(194, 13)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Partie Résistance des Matériaux:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 127)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(113, 13)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "Partie Béton Armé:"
        '
        'ChkbMoment
        '
        Me.ChkbMoment.AutoSize = True
        Me.ChkbMoment.Location = New System.Drawing.Point(42, 71)
        Me.ChkbMoment.Name = "ChkbMoment"
        Me.ChkbMoment.Size = New System.Drawing.Size(212, 17)
        Me.ChkbMoment.TabIndex = 35
        Me.ChkbMoment.Text = "Détail du calcul des moments de flexion"
        Me.ToolTip1.SetToolTip(Me.ChkbMoment, "Non coché - N'apparaitra que les moments Maximal et minimal")
        Me.ChkbMoment.UseVisualStyleBackColor = True
        '
        'frmDetailNdc
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnAnnuler
        Me.ClientSize = New System.Drawing.Size(511, 262)
        Me.Controls.Add(Me.ChkbMoment)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ChkbFlexion)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnAnnuler)
        Me.Controls.Add(Me.BtnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmDetailNdc"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Affichage des détails de la note de calcul"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnAnnuler As System.Windows.Forms.Button
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ChkbFlexion As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ChkbMoment As System.Windows.Forms.CheckBox
End Class
