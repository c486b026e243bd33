Public Class NoteTests

    <Fact>
    Public Sub La_note_est_un_document_RTF_que_RichTextBox_lit()
        Programme.Ouvrir(Programme.Demarrer(), Programme.Exemple)
        Dim sw As New StringWriter
        Dim rtf As New To_Rtf.RtfAnsiTextWriter(sw, New Font(FontFamily.GenericSerif, 12, FontStyle.Regular))
        General.Ecriture_Hypothese_Note_de_calcul(rtf)
        rtf.Generate()
        Dim s = sw.ToString()
        Assert.StartsWith("{\rtf1", s)
        Dim sansEchappes = s.Replace("\\", "").Replace("\{", "").Replace("\}", "")
        Assert.Equal(sansEchappes.Count(Function(c) c = "{"c), sansEchappes.Count(Function(c) c = "}"c))
        Assert.True(s.All(Function(c) AscW(c) < 128))
        Using r As New RichTextBox
            r.Rtf = s
            Assert.Contains("Travée n°2: 5,00 m suivant X et 6,00 m suivant Y", r.Text)
        End Using
        Programme.Arreter()
    End Sub

End Class
