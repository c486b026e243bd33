<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDonnees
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
        Me.SpC1 = New System.Windows.Forms.SplitContainer()
        Me.TC1 = New System.Windows.Forms.TabControl()
        Me.TbDonnees = New System.Windows.Forms.TabPage()
        Me.TvDonnees = New System.Windows.Forms.TreeView()
        Me.TbCharges = New System.Windows.Forms.TabPage()
        Me.TvCharges = New System.Windows.Forms.TreeView()
        Me.Pb1 = New System.Windows.Forms.PictureBox()
        CType(Me.SpC1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SpC1.Panel1.SuspendLayout()
        Me.SpC1.Panel2.SuspendLayout()
        Me.SpC1.SuspendLayout()
        Me.TC1.SuspendLayout()
        Me.TbDonnees.SuspendLayout()
        Me.TbCharges.SuspendLayout()
        CType(Me.Pb1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SpC1
        '
        Me.SpC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpC1.Location = New System.Drawing.Point(0, 0)
        Me.SpC1.Name = "SpC1"
        '
        'SpC1.Panel1
        '
        Me.SpC1.Panel1.Controls.Add(Me.TC1)
        '
        'SpC1.Panel2
        '
        Me.SpC1.Panel2.Controls.Add(Me.Pb1)
        Me.SpC1.Size = New System.Drawing.Size(984, 561)
        Me.SpC1.SplitterDistance = 240
        Me.SpC1.TabIndex = 0
        '
        'TC1
        '
        Me.TC1.Controls.Add(Me.TbDonnees)
        Me.TC1.Controls.Add(Me.TbCharges)
        Me.TC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TC1.Location = New System.Drawing.Point(0, 0)
        Me.TC1.Name = "TC1"
        Me.TC1.SelectedIndex = 0
        Me.TC1.Size = New System.Drawing.Size(240, 561)
        Me.TC1.TabIndex = 0
        '
        'TbDonnees
        '
        Me.TbDonnees.Controls.Add(Me.TvDonnees)
        Me.TbDonnees.Location = New System.Drawing.Point(4, 22)
        Me.TbDonnees.Name = "TbDonnees"
        Me.TbDonnees.Size = New System.Drawing.Size(232, 535)
        Me.TbDonnees.TabIndex = 0
        Me.TbDonnees.Text = "Données"
        Me.TbDonnees.UseVisualStyleBackColor = True
        '
        'TvDonnees
        '
        Me.TvDonnees.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TvDonnees.Location = New System.Drawing.Point(0, 0)
        Me.TvDonnees.Name = "TvDonnees"
        Me.TvDonnees.Size = New System.Drawing.Size(232, 535)
        Me.TvDonnees.TabIndex = 0
        '
        'TbCharges
        '
        Me.TbCharges.Controls.Add(Me.TvCharges)
        Me.TbCharges.Location = New System.Drawing.Point(4, 22)
        Me.TbCharges.Name = "TbCharges"
        Me.TbCharges.Size = New System.Drawing.Size(232, 535)
        Me.TbCharges.TabIndex = 1
        Me.TbCharges.Text = "Charges"
        Me.TbCharges.UseVisualStyleBackColor = True
        '
        'TvCharges
        '
        Me.TvCharges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TvCharges.Location = New System.Drawing.Point(0, 0)
        Me.TvCharges.Name = "TvCharges"
        Me.TvCharges.Size = New System.Drawing.Size(232, 535)
        Me.TvCharges.TabIndex = 0
        '
        'Pb1
        '
        Me.Pb1.BackColor = System.Drawing.Color.White
        Me.Pb1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Pb1.Location = New System.Drawing.Point(0, 0)
        Me.Pb1.Name = "Pb1"
        Me.Pb1.Size = New System.Drawing.Size(740, 561)
        Me.Pb1.TabIndex = 0
        Me.Pb1.TabStop = False
        '
        'frmDonnees
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.SpC1)
        Me.Name = "frmDonnees"
        Me.SpC1.Panel1.ResumeLayout(False)
        Me.SpC1.Panel2.ResumeLayout(False)
        CType(Me.SpC1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SpC1.ResumeLayout(False)
        Me.TC1.ResumeLayout(False)
        Me.TbDonnees.ResumeLayout(False)
        Me.TbCharges.ResumeLayout(False)
        CType(Me.Pb1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SpC1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TC1 As System.Windows.Forms.TabControl
    Friend WithEvents TbDonnees As System.Windows.Forms.TabPage
    Friend WithEvents TvDonnees As System.Windows.Forms.TreeView
    Friend WithEvents TbCharges As System.Windows.Forms.TabPage
    Friend WithEvents TvCharges As System.Windows.Forms.TreeView
    Friend WithEvents Pb1 As System.Windows.Forms.PictureBox
End Class
