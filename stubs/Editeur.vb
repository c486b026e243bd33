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
            Dim rtf As String = IO.File.ReadAllText(fichier)
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                ' Mono's RichTextBox reads at most one picture, runs table cells together and throws
                ' laying out \uN? escapes below 256: there the note is shown with a mark in place of
                ' each picture, a tab after each cell and those characters as cp1252 escapes \'hh.
                rtf = System.Text.RegularExpressions.Regex.Replace(rtf, "\{\\pict[^}]*\}", "[figure]").Replace("\cell ", "\cell\tab ")
                rtf = System.Text.RegularExpressions.Regex.Replace(rtf, "\\u(\d+)\?", Function(m) If(CInt(m.Groups(1).Value) < 256, "\'" & CInt(m.Groups(1).Value).ToString("x2"), m.Value))
            End If
            Rtb.LoadFile(New IO.MemoryStream(System.Text.Encoding.ASCII.GetBytes(rtf)), RichTextBoxStreamType.RichText)
            Text = "Note de calcul - " & IO.Path.GetFileName(fichier)
            Show()
        End Sub
    End Class

End Namespace
