' Replacement for the maker's library Editeur (built-in note viewer), which can't be had.
' Only what the program calls: frmEdit and Affichage_frmEdit.
Namespace Editeur

    ''' <summary>Window that shows a calculation note (.rtf) read-only.</summary>
    Public Class frmEdit
        Inherits Form

        Private ReadOnly Rtb As New RichTextBox()

        Public Sub New()
            Rtb.Dock = DockStyle.Fill
            Rtb.ReadOnly = True
            Rtb.BackColor = Color.White
            Controls.Add(Rtb)
            Text = "Note de calcul"
            Size = New Size(900, 700)
            StartPosition = FormStartPosition.CenterScreen
        End Sub

        ''' <summary>Loads the RTF file and shows the window.</summary>
        Public Sub Affichage_frmEdit(fichier As String)
            Rtb.LoadFile(fichier, RichTextBoxStreamType.RichText)
            Text = "Note de calcul - " & IO.Path.GetFileName(fichier)
            Show()
        End Sub
    End Class

End Namespace
