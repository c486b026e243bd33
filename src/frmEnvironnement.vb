' Holds the form's component container and its labels, numeric inputs, check boxes and help
' buttons as WithEvents fields, so event handlers can bind to them with Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmEnvironnement
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal, so code that reads it may need to convert it.
    ''' </summary>
    Friend WithEvents NudMaille As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents NudRang As System.Windows.Forms.NumericUpDown
    Friend WithEvents ChkbHarmoEnrobage As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Assigning a new button to a WithEvents field moves any Handles-bound handler from the old
    ''' button to the new one.
    ''' </summary>
    Friend WithEvents BtnHlpDegression As System.Windows.Forms.Button
    Friend WithEvents BtnHlpEcretage As System.Windows.Forms.Button
    Friend WithEvents ChkbEcretage As System.Windows.Forms.CheckBox
    Friend WithEvents BtnHlpChkbCalculContraintePredalle As System.Windows.Forms.Button
    Friend WithEvents ChkbCalculContraintePredalle As System.Windows.Forms.CheckBox
    Friend WithEvents BtnHlpFleche_Predal As System.Windows.Forms.Button

End Class
