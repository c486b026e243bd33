''' <summary>
''' Checks that starting the program creates the Data and Note_de_calcul folders and the .ini file
''' in the working directory, titles the main window with no file loaded, and opens exactly one data
''' window.
''' </summary>
Public Class DemarrageTests

    <Fact>
    Public Sub Le_demarrage_cree_dossiers_configuration_et_fenetre_de_donnees()
        Dim f = Programme.Demarrer()
        Dim dossier = Directory.GetCurrentDirectory()
        Assert.True(Directory.Exists(Path.Combine(dossier, "Data")))
        Assert.True(Directory.Exists(Path.Combine(dossier, "Note_de_calcul")))
        Assert.True(File.Exists(Path.Combine(dossier, "cfg_PlancherBA_EC2.ini")))
        Assert.Equal("Plancher en béton armé : [aucun fichier chargé ]", f.Text)
        Assert.Single(f.MdiChildren.OfType(Of frmDonnees)())
        Programme.Arreter()
    End Sub

End Class
