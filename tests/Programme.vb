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

    ''' <summary>The example project shipped in examples/.</summary>
    Friend ReadOnly Exemple As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../examples/exemple_2_travees.txt"))

    ''' <summary>Opens a project as Fichier > Ouvrir does once its dialog has returned the file.</summary>
    Friend Sub Ouvrir(f As frmPlancher, fichier As String)
        General.Aff.FileName = fichier
        Dim args As Object() = {fichier, "", True}
        GetType(frmPlancher).GetMethod("Lecture_chaine", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, args)
        General.DeSerializeData(CStr(args(1)), True)
    End Sub

    ''' <summary>The example opened and made into one 4 m × 5 m plate, the loads as patches over the whole plate.</summary>
    Friend Function Plaque() As frmPlancher
        Dim f = Demarrer()
        Ouvrir(f, Exemple)
        General.PlanCont.RemoveAt(1)
        General.Combinaisons.RemoveAll(Function(c) c.Trav = 2)
        With General.PlanCont(0)
            .modele_calcul = 2 : .Ly = 5 : .ν_eff = 0.2 : .ν_fl = 0
            For Each c In .Chge : c.Ly = 5 : Next
        End With
        Return f
    End Function

    ''' <summary>Disposes the main form's default instance without its closing question.</summary>
    Friend Sub Arreter()
        Global.Plancher_BA_EC2.My.MyProject.Forms.frmPlancher = Nothing
    End Sub

    ''' <summary>
    ''' Runs action and answers every message box it shows with its default button; returns the
    ''' texts of those boxes (title and message), so a test can check what the program said.
    ''' </summary>
    Friend Function Messages(action As Action) As List(Of String)
        Dim vus As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.GetType().Name.Contains("MessageBox") Then
                                           vus.Add(f.Text & " | " & String.Join(" ", f.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(c) c.FieldType Is GetType(String)).Select(Function(c) CStr(c.GetValue(f)))))
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return vus
    End Function

End Module
