<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGeodalle
    Inherits System.Windows.Forms.Form

    'Collection de tous les composants qui seront desssinées par Visual Studio
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these controls WithEvents lets methods attach to their events through Handles
    ''' clauses, and assigning a different control to a field moves those handlers to the new
    ''' instance.
    ''' </summary>
    Friend WithEvents rbtnG_Beton As System.Windows.Forms.RadioButton
    Friend WithEvents BtnHlpTravIso As System.Windows.Forms.Button
    Friend WithEvents ChkbMonolithAppui As System.Windows.Forms.CheckBox
    Friend WithEvents LblNbTemie As System.Windows.Forms.Label
    Friend WithEvents btnTremieSuppression As System.Windows.Forms.Button
    ''' <summary>
    ''' Friend access lets other code in the same assembly reach these controls directly, not only
    ''' this form.
    ''' </summary>
    Friend WithEvents BtnTremieAjout As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label

End Class
