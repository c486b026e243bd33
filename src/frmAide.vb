' Shows a help page in an embedded web browser. On load, the help number in
' General.Aff.FichierAide selects a .mht file name. That name is resolved under an Aide folder of
' the working directory, and the file is displayed or, if absent, reported and the form closed.
' Callers must set the number before Show, because it is read only during Load.
Imports System.IO

Public Class frmAide
    Private Sub frmAide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        setupBrowser2()
    End Sub

    'Aff.FichierAide=20 Lx/Ly
    '19'Appui
    '23'Sens porte
    '25 trav iso
    '15 Ep p
    '16 Larg p
    '17 Esp p
    '18 Tremie
    Private Sub setupBrowser2()
        ' Refusing drops keeps a file dragged onto the control from replacing the help page.
        WebBrowser1.AllowWebBrowserDrop = False
        ' Help numbers outside 1 to 31 keep this fallback name.
        Dim fic As String = "NoAide.mht"
        Select Case General.Aff.FichierAide
            Case 1
                fic = "Diametre_mandrin.mht"
            Case 2
                fic = "Diametre_max_ET.mht"
            Case 3
                fic = "St_mini.mht"
            Case 4
                fic = "Decalage_Effort_Tranchant.mht"
            Case 5
                fic = "Materiaux.mht"
            Case 6
                fic = "Repos_sur_appui_porteur.mht"
            Case 7
                fic = "Enrobage.mht"
            Case 8
                fic = "Redistribution.mht"
            Case 9
                fic = "Ecretage.mht"
            Case 10
                fic = "15M0.mht"
            Case 11
                fic = "Etaiement.mht"
            Case 12
                fic = "Rugosite.mht"
            Case 13
                fic = "Coefn.mht"
            Case 14
                fic = "Flèche.mht"
            Case 15
                fic = "Ep_Predal.mht"
            Case 16
                fic = "Largeur_Pref_Predal.mht"
            Case 17
                fic = "Esp_Predal .mht"
            Case 18
                fic = "Tremie.mht"
            Case 19
                fic = "Appui.mht"
            Case 20
                fic = "Lx_Ly.mht"
            Case 21
                fic = "Incendie_Carrelage.mht"
            Case 22
                fic = "Incendie.mht"
            Case 23
                fic = "SensPortee.mht"
            Case 24
                fic = "4appuis.mht"
            Case 25
                fic = "Trav_Iso.mht"
            Case 26
                fic = "Repartition_armature.mht"
            Case 27
                fic = "Degression_charge.mht"
            Case 28
                fic = "Reco_Fr.mht"
            Case 29
                fic = "Code_CPT.mht"
            Case 30
                fic = "Predal_ContrainteELS.mht"
            Case 31
                fic = "Fleche_Predal.mht"

        End Select
        ' The folder is taken from the process working directory, not the executable's folder, so
        ' the lookup depends on the current directory when the form loads.
        Dim fichier As New FileInfo(Directory.GetCurrentDirectory & "\Aide\" & fic)
        DisplayHTMLDoc(fichier.FullName)
    End Sub
    Private Sub DisplayHTMLDoc(ByVal path As String)
        If path = String.Empty Then
            Exit Sub
        End If

        Try
            If File.Exists(path) Then
                ' An absolute file path is accepted by Uri and becomes a file URI for the browser.
                WebBrowser1.Url = New Uri(path)
            Else
                MessageBox.Show("Fichier d'aide: désolé, fichier introuvable à l'adresse suivante: " & Environment.NewLine & path & ".", "Fichier d'aide", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The form closes instead of staying open on an empty browser.
                Me.Close()
            End If

        Catch excp As ApplicationException
            ' Only ApplicationException is handled here; other exception types raised by Uri or
            ' the browser leave this method.
            MessageBox.Show("Fichier d'aide: l'erreur suivante s'est produite:" & excp.Message & excp.StackTrace, "Fichier d'aide", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try

    End Sub

End Class
