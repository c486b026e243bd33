<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMateriaux
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMateriaux))
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CbAcier = New System.Windows.Forms.ComboBox()
        Me.CbBeton = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BtnHlpFck = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BtnAnnuler = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CbBetonDiam = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtGsa = New System.Windows.Forms.TextBox()
        Me.TxtGsd = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxtG = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtEy = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TxtGba = New System.Windows.Forms.TextBox()
        Me.TxtGbd = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.EP1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.CbClasse = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CbNatureCiment = New System.Windows.Forms.ComboBox()
        CType(Me.EP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(51, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(114, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Diamètre du granulat  :"
        '
        'CbAcier
        '
        Me.CbAcier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbAcier.FormattingEnabled = True
        Me.CbAcier.Items.AddRange(New Object() {"C12/15", "C16/20", "C20/25", "C25/30", "C30/37"})
        Me.CbAcier.Location = New System.Drawing.Point(171, 279)
        Me.CbAcier.Name = "CbAcier"
        Me.CbAcier.Size = New System.Drawing.Size(70, 21)
        Me.CbAcier.TabIndex = 276
        Me.CbAcier.TabStop = False
        '
        'CbBeton
        '
        Me.CbBeton.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbBeton.FormattingEnabled = True
        Me.CbBeton.Items.AddRange(New Object() {"C12/15", "C16/20", "C20/25", "C25/30", "C30/37"})
        Me.CbBeton.Location = New System.Drawing.Point(174, 40)
        Me.CbBeton.Name = "CbBeton"
        Me.CbBeton.Size = New System.Drawing.Size(127, 21)
        Me.CbBeton.TabIndex = 275
        Me.CbBeton.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(55, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 13)
        Me.Label3.TabIndex = 280
        Me.Label3.Text = "Classe de résistance :"
        '
        'BtnHlpFck
        '
        Me.BtnHlpFck.AutoSize = True
        Me.BtnHlpFck.Cursor = System.Windows.Forms.Cursors.Help
        Me.BtnHlpFck.FlatAppearance.BorderSize = 0
        Me.BtnHlpFck.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnHlpFck.Image = CType(resources.GetObject("BtnHlpFck.Image"), System.Drawing.Image)
        Me.BtnHlpFck.Location = New System.Drawing.Point(461, 12)
        Me.BtnHlpFck.Name = "BtnHlpFck"
        Me.BtnHlpFck.Size = New System.Drawing.Size(23, 23)
        Me.BtnHlpFck.TabIndex = 279
        Me.ToolTip1.SetToolTip(Me.BtnHlpFck, "Cliquez pour afficher l'aide")
        Me.BtnHlpFck.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 193)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 13)
        Me.Label2.TabIndex = 278
        Me.Label2.Text = "Acier :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 277
        Me.Label1.Text = "Béton :"
        '
        'BtnAnnuler
        '
        Me.BtnAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnAnnuler.Image = My.Resources.Resources.delete
        Me.BtnAnnuler.Location = New System.Drawing.Point(399, 377)
        Me.BtnAnnuler.Name = "BtnAnnuler"
        Me.BtnAnnuler.Size = New System.Drawing.Size(85, 24)
        Me.BtnAnnuler.TabIndex = 283
        Me.BtnAnnuler.Text = "  Annuler"
        Me.BtnAnnuler.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnAnnuler.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnOK.Image = My.Resources.Resources.valider
        Me.BtnOK.Location = New System.Drawing.Point(280, 377)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(85, 24)
        Me.BtnOK.TabIndex = 0
        Me.BtnOK.Text = "   OK"
        Me.BtnOK.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'CbBetonDiam
        '
        Me.CbBetonDiam.AutoCompleteCustomSource.AddRange(New String() {"10", "14", "20"})
        Me.CbBetonDiam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbBetonDiam.FormattingEnabled = True
        Me.CbBetonDiam.Items.AddRange(New Object() {"C12/15", "C16/20", "C20/25", "C25/30", "C30/37"})
        Me.CbBetonDiam.Location = New System.Drawing.Point(174, 69)
        Me.CbBetonDiam.Name = "CbBetonDiam"
        Me.CbBetonDiam.Size = New System.Drawing.Size(127, 21)
        Me.CbBetonDiam.TabIndex = 284
        Me.CbBetonDiam.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(310, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 13)
        Me.Label5.TabIndex = 285
        Me.Label5.Text = "(mm)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(76, 282)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 13)
        Me.Label6.TabIndex = 286
        Me.Label6.Text = "Type d'armature :"
        '
        'TxtGsa
        '
        Me.TxtGsa.Location = New System.Drawing.Point(360, 318)
        Me.TxtGsa.Name = "TxtGsa"
        Me.TxtGsa.Size = New System.Drawing.Size(55, 20)
        Me.TxtGsa.TabIndex = 288
        Me.TxtGsa.Text = "1"
        '
        'TxtGsd
        '
        Me.TxtGsd.Location = New System.Drawing.Point(171, 318)
        Me.TxtGsd.Name = "TxtGsd"
        Me.TxtGsd.Size = New System.Drawing.Size(55, 20)
        Me.TxtGsd.TabIndex = 287
        Me.TxtGsd.Text = "1.15"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(49, 321)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(116, 13)
        Me.Label7.TabIndex = 290
        Me.Label7.Text = "ɣs Durable Transitoire :"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(277, 321)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 13)
        Me.Label8.TabIndex = 289
        Me.Label8.Text = "ɣs Accidentel :"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(249, 256)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 13)
        Me.Label9.TabIndex = 296
        Me.Label9.Text = "(Kg/m3)"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(249, 230)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 13)
        Me.Label10.TabIndex = 295
        Me.Label10.Text = "(MPa)"
        '
        'TxtG
        '
        Me.TxtG.Enabled = False
        Me.TxtG.Location = New System.Drawing.Point(171, 253)
        Me.TxtG.Name = "TxtG"
        Me.TxtG.Size = New System.Drawing.Size(55, 20)
        Me.TxtG.TabIndex = 294
        Me.TxtG.Text = "7850"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(24, 256)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(141, 13)
        Me.Label11.TabIndex = 293
        Me.Label11.Text = "Masse volumique moyenne :"
        '
        'TxtEy
        '
        Me.TxtEy.Enabled = False
        Me.TxtEy.Location = New System.Drawing.Point(171, 227)
        Me.TxtEy.Name = "TxtEy"
        Me.TxtEy.Size = New System.Drawing.Size(55, 20)
        Me.TxtEy.TabIndex = 292
        Me.TxtEy.Text = "200000"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(53, 230)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(112, 13)
        Me.Label12.TabIndex = 291
        Me.Label12.Text = "Module d'élasticité Es:"
        '
        'TxtGba
        '
        Me.TxtGba.Location = New System.Drawing.Point(360, 160)
        Me.TxtGba.Name = "TxtGba"
        Me.TxtGba.Size = New System.Drawing.Size(55, 20)
        Me.TxtGba.TabIndex = 298
        Me.TxtGba.Text = "1.2"
        '
        'TxtGbd
        '
        Me.TxtGbd.Location = New System.Drawing.Point(173, 161)
        Me.TxtGbd.Name = "TxtGbd"
        Me.TxtGbd.Size = New System.Drawing.Size(55, 20)
        Me.TxtGbd.TabIndex = 297
        Me.TxtGbd.Text = "1.5"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(50, 164)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(117, 13)
        Me.Label13.TabIndex = 300
        Me.Label13.Text = "ɣc Durable Transitoire :"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(276, 164)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(78, 13)
        Me.Label14.TabIndex = 299
        Me.Label14.Text = "ɣc Accidentel :"
        '
        'EP1
        '
        Me.EP1.ContainerControl = Me
        '
        'CbClasse
        '
        Me.CbClasse.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbClasse.FormattingEnabled = True
        Me.CbClasse.Items.AddRange(New Object() {"Classe S", "Classe N", "Classe R"})
        Me.CbClasse.Location = New System.Drawing.Point(174, 98)
        Me.CbClasse.Name = "CbClasse"
        Me.CbClasse.Size = New System.Drawing.Size(127, 21)
        Me.CbClasse.TabIndex = 301
        Me.CbClasse.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(72, 101)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(93, 13)
        Me.Label15.TabIndex = 302
        Me.Label15.Text = "Classe du ciment :"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(71, 130)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(94, 13)
        Me.Label16.TabIndex = 304
        Me.Label16.Text = "Nature du ciment :"
        '
        'CbNatureCiment
        '
        Me.CbNatureCiment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbNatureCiment.FormattingEnabled = True
        Me.CbNatureCiment.Items.AddRange(New Object() {"CEM I sans cendre volante", "Autres ...."})
        Me.CbNatureCiment.Location = New System.Drawing.Point(174, 127)
        Me.CbNatureCiment.Name = "CbNatureCiment"
        Me.CbNatureCiment.Size = New System.Drawing.Size(127, 21)
        Me.CbNatureCiment.TabIndex = 303
        Me.CbNatureCiment.TabStop = False
        '
        'frmMateriaux
        '
        Me.AcceptButton = Me.BtnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnAnnuler
        Me.ClientSize = New System.Drawing.Size(504, 413)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.CbNatureCiment)
        Me.Controls.Add(Me.CbClasse)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.TxtGba)
        Me.Controls.Add(Me.TxtGbd)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TxtG)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.TxtEy)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.TxtGsa)
        Me.Controls.Add(Me.TxtGsd)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CbBetonDiam)
        Me.Controls.Add(Me.BtnAnnuler)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.CbAcier)
        Me.Controls.Add(Me.CbBeton)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.BtnHlpFck)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMateriaux"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Materiaux"
        CType(Me.EP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CbAcier As ComboBox
    Friend WithEvents CbBeton As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents BtnHlpFck As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents BtnAnnuler As Button
    Friend WithEvents BtnOK As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents CbBetonDiam As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents TxtGsa As TextBox
    Friend WithEvents TxtGsd As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents TxtG As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents TxtEy As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents TxtGba As TextBox
    Friend WithEvents TxtGbd As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents EP1 As ErrorProvider
    Friend WithEvents CbClasse As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents CbNatureCiment As ComboBox
End Class
