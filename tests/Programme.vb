<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as its start does: a fresh working folder (the program keeps its Data,
''' notes and .ini there) and the main form's default instance, shown so that its Load runs.
''' </summary>
Friend Module Programme

    Friend Function Demarrer() As frmPlancher
        Arreter()
        Dim dossier = Path.Combine(Path.GetTempPath(), "plancher_" & Guid.NewGuid().ToString("N"))
        ' The help folder is made here so that Load has nothing to unzip.
        Directory.CreateDirectory(Path.Combine(dossier, "Aide"))
        Directory.SetCurrentDirectory(dossier)
        General.PlanCont.Clear()
        General.Combinaisons.Clear()
        Dim f = Global.Plancher_BA_EC2.My.MyProject.Forms.frmPlancher
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Disposes the main form's default instance without its closing question.</summary>
    Friend Sub Arreter()
        Global.Plancher_BA_EC2.My.MyProject.Forms.frmPlancher = Nothing
    End Sub

End Module
