''' <summary>
''' Une travée d'extrémité sans appui (largeur 0 cm) est une console ; les charges ponctuelles
''' (schéma 5). ELU de l'exemple : 1,35 × 600 + 1,5 × 250 daN/m² = 0,01185 MN/m².
''' </summary>
Public Class ConsoleTests

    Private Const q As Double = 0.01185

    Private Shared Function Moments(f As frmPlancher) As Double(,,)
        Return CType(GetType(frmPlancher).GetField("M", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Double(,,))
    End Function

    ''' <summary>L'exemple, la travée 2 raccourcie à 1,5 m (ou lx) et son appui droit à 0 cm (à gauche : la travée 1 et son appui gauche).</summary>
    Private Shared Function Console(Optional gauche As Boolean = False, Optional lx As Double = 1.5) As frmPlancher
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        With General.PlanCont(If(gauche, 0, 1))
            .Lx = lx : If gauche Then .LappG = 0 Else .LappD = 0
            For Each c In .Chge : c.Lx = lx : Next
        End With
        Return f
    End Function

    <Fact>
    Public Sub Console_a_droite_calcul_termine_et_reactions()
        Dim f = Console()
        Assert.Contains(CalculTests.Calculer(f), Function(t) t.Contains("Calcul terminé"))
        ' Moment négatif le long de la console, -q·1,5·(a1 + 0,75) à l'encastrement, nul au bout libre.
        Dim M = Moments(f)
        With General.PlanCont(1)
            Assert.Equal(-q * 1.5 * (.a1 + 0.75), M(1, 2, 0), 6)
            Assert.Equal(0, M(1, 2, CInt(Math.Truncate(.Lcx * 100))), 6)
        End With
        ' Les deux réactions portent toute la charge, q·(4 + 1,5) = 65,18 kN.
        Dim note = File.ReadAllText(Directory.GetFiles("Note_de_calcul", "*.rtf").Single())
        Dim R = Text.RegularExpressions.Regex.Matches(note, "action d'appui = ([0-9,]+) KN").Cast(Of Text.RegularExpressions.Match)()
        Assert.Equal(2, R.Count)
        Assert.Equal(q * 5.5 * 1000, R.Sum(Function(x) Double.Parse(x.Groups(1).Value, Globalization.CultureInfo.GetCultureInfo("fr-FR"))), 1)
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub La_limite_de_fleche_d_une_console_vient_des_aciers_de_son_encastrement()
        ' c = As1/Ainf à l'encastrement (fyk = 500) : 2,17/2,08 cm²/ml, non +Infini, à droite comme à gauche.
        For Each gauche In {False, True}
            CalculTests.Calculer(Console(gauche))
            Assert.Equal("1,04", Text.RegularExpressions.Regex.Match(ArmaturesTests.Note(), "\(console\).*?As maj\s+(\S+)", Text.RegularExpressions.RegexOptions.Singleline).Groups(1).Value)
        Next
    End Sub

    <Fact>
    Public Sub Console_a_gauche_avec_charge_ponctuelle()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        ' Avec, au bout libre, une charge ponctuelle de 1000 daN/m.
        General.PlanCont(0).LappG = 0
        General.PlanCont(0).Chge.Add(New Charge With {.Num = 3, .Nature = 2, .suspendue = 1, .schem = 5, .P1 = 0.01})
        General.Combinaisons.Add(New Combinaison With {.Num = 1, .Type = 1, .Trav = 1, .Charge = 3, .Pond = 1})
        Assert.Contains(CalculTests.Calculer(f), Function(t) t.Contains("Calcul terminé"))
        Dim M = Moments(f)
        With General.PlanCont(0)
            Assert.Equal(0, M(1, 1, 0), 6)
            Assert.Equal(-q * 4 * (2 + .a2) - 0.01 * .Lcx, M(1, 1, CInt(Math.Truncate(.Lcx * 100))), 6)
        End With
        Programme.Arreter()
    End Sub

    <Fact>
    Public Sub Une_charge_ponctuelle_saisie_entre_dans_le_calcul()
        ' Travée 1 seule (4 m) : 1000 daN/m à 1 m du nu gauche, saisie dans la fenêtre des charges.
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        General.PlanCont.RemoveAt(1)
        General.Combinaisons.RemoveAll(Function(c) c.Trav = 2)
        CalculTests.Calculer(f)
        Dim M0 = Moments(f)
        f.mnuCharge.PerformClick()
        Dim fc = Global.Plancher_BA_EC2.My.MyProject.Forms.frmCharge
        fc.BtnAjouterCharge.PerformClick()
        With fc.DgvCharges.CurrentRow
            .Cells(fc.ColP1.Index).Value = "1000"
            .Cells(fc.ColSchema.Index).Value = fc.ColSchema.Items.Cast(Of String).Single(Function(s) s.StartsWith("5 "))
            .Cells(fc.Cola.Index).Value = "1"
        End With
        fc.BtnAjouterComb.PerformClick()
        With fc.DgvComb.CurrentRow
            .Cells(fc.ColCNum.Index).Value = "1"
            .Cells(fc.ColCType.Index).Value = fc.ColCType.Items(0)
            .Cells(fc.ColCCharge.Index).Value = "3"
            .Cells(fc.ColCPond.Index).Value = "1"
        End With
        Assert.Empty(Programme.Messages(Sub() fc.BtnOK.PerformClick()))
        Assert.Contains(CalculTests.Calculer(f), Function(t) t.Contains("Calcul terminé"))
        ' Sous la charge, le moment croît de P·a·b/L.
        With General.PlanCont(0)
            Dim a = .a1 + 1, k = CInt(a * 100)
            Assert.Equal(0.01 * a * (.Lcx - a) / .Lcx, Moments(f)(1, 1, k) - M0(1, 1, k), 5)
        End With
        ' Au bout de la console, elle ajoute -P·(a1 + 1,5) à l'encastrement.
        f = Console()
        CalculTests.Calculer(f)
        M0 = Moments(f)
        General.PlanCont(1).Chge.Add(New Charge With {.Num = 3, .Nature = 2, .suspendue = 1, .schem = 5, .P1 = 0.01, .a = 1.5})
        General.Combinaisons.Add(New Combinaison With {.Num = 1, .Type = 1, .Trav = 2, .Charge = 3, .Pond = 1})
        Assert.Contains(CalculTests.Calculer(f), Function(t) t.Contains("Calcul terminé"))
        Assert.Equal(-0.01 * (General.PlanCont(1).a1 + 1.5), Moments(f)(1, 2, 0) - M0(1, 2, 0), 5)
        Programme.Arreter()
    End Sub

    ''' <summary>Le schéma 10 charge P1 sur les a premiers mètres de la travée et P2 sur le reste : avec P2 = P1, les moments sont ceux de la charge uniforme.</summary>
    <Fact>
    Public Sub Le_schema_10_charge_toute_la_travee()
        Dim f = Programme.Demarrer()
        Programme.Ouvrir(f, Programme.Exemple)
        CalculTests.Calculer(f)
        Dim M0 = CType(Moments(f).Clone(), Double(,,))
        With General.PlanCont(0).Chge(0)
            .schem = 10 : .a = 1 : .P2 = .P1
        End With
        Assert.Contains(CalculTests.Calculer(f), Function(t) t.Contains("Calcul terminé"))
        For k = 0 To CInt(Math.Truncate(General.PlanCont(0).Lcx * 100))
            Assert.Equal(M0(1, 1, k), Moments(f)(1, 1, k), 9)
        Next
        Programme.Arreter()
    End Sub

    ''' <summary>
    ''' Console de 3 m dont la charge permanente croît de 0 à l'encastrement à P1 à 2 m de lui, puis
    ''' s'arrête : d'un seul tenant ou en deux moitiés (schéma 7), la flèche au bout est la même.
    ''' </summary>
    <Fact>
    Public Sub La_fleche_d_une_console_sous_charge_triangulaire_ne_depend_pas_de_son_decoupage()
        For Each gauche In {False, True}
            Dim fleches = New List(Of String)
            For Each morceaux In {({2.0}), ({1.0, 1.0})}
                Dim f = Console(gauche, 3)
                Dim t = If(gauche, 1, 2), g = General.PlanCont(t - 1).Chge(0), P = g.P1, a = If(gauche, 1.0, 0.0)
                For Each b In morceaux
                    Dim c = g
                    If a <> If(gauche, 1.0, 0.0) Then
                        c = New Charge With {.Num = 3, .Nature = g.Nature, .suspendue = g.suspendue, .Lx = 3}
                        General.PlanCont(t - 1).Chge.Add(c)
                        For Each cb In General.Combinaisons.Where(Function(x) x.Trav = t AndAlso x.Charge = 1).ToList()
                            General.Combinaisons.Add(New Combinaison With {.Num = cb.Num, .Type = cb.Type, .Trav = t, .Charge = 3, .Pond = cb.Pond})
                        Next
                    End If
                    c.schem = 7 : c.a = a : c.b = b
                    c.P1 = P * If(gauche, 3 - a, a) / 2 : c.P2 = P * If(gauche, 3 - a - b, a + b) / 2
                    a += b
                Next
                CalculTests.Calculer(f)
                fleches.Add(Text.RegularExpressions.Regex.Matches(ArmaturesTests.Note(), "Fl totale\s+mm\s+(\S+)")(If(gauche, 0, 1)).Groups(1).Value)
            Next
            Assert.Equal(fleches(0), fleches(1))
        Next
    End Sub

End Class
