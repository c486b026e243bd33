Public Class ImpressionTests

    ''' <summary>
    ''' The example calculated (the bottom plan shown), then the toolbar's Imprimer, Aperçu and
    ''' Imprimer again, the print dialog answered OK and the preview closed once drawn: each page the
    ''' program's PrintPage draws goes to the printer for Imprimer and to the preview for Aperçu, and
    ''' every one is landscape. Under Mono this needs a CUPS printer: without one, PrintDocument
    ''' throws InvalidPrinterException before any page, for the preview as well.
    ''' </summary>
    <Fact>
    Public Sub Imprimer_avant_et_apres_un_apercu_imprime_la_page_paysage()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        Programme.Messages(Sub() f.mnuCalcul.PerformClick())
        Dim pages As New List(Of String)
        Dim releve As Printing.PrintPageEventHandler =
            Sub(s, e) pages.Add(If(CType(s, Printing.PrintDocument).PrintController.IsPreview, "aperçu", "imprimante") & If(e.PageSettings.Landscape, " paysage", " portrait"))
        Dim document = Global.Plancher_BA_EC2.My.MyProject.Forms.frmDessin.Pdoc
        AddHandler document.PrintPage, releve
        Dim messages As List(Of String)
        Using t As New Timer With {.Interval = 200}
            ' OK in the print dialog; the preview is closed once its page is drawn (at once if
            ' Imprimer drew none, as without a printer, when the preview draws none either).
            AddHandler t.Tick, Sub()
                                   For Each d As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If d.GetType().Name = "DialogForm" Then d.AcceptButton.PerformClick()
                                       If TypeOf d Is PrintPreviewDialog AndAlso pages.Count <> 1 Then d.Close()
                                   Next
                               End Sub
            t.Start()
            messages = Programme.Messages(Sub()
                                              f.btnImprimer.PerformClick()
                                              f.btnVisualiser.PerformClick()
                                              f.btnImprimer.PerformClick()
                                          End Sub)
        End Using
        RemoveHandler document.PrintPage, releve
        Assert.Empty(messages)
        Assert.Equal({"imprimante paysage", "aperçu paysage", "imprimante paysage"}, pages)
        Programme.Arreter()
    End Sub

End Class
