Partial Public Class frmFerraillage

#Region "Initialisation"
    ''' <summary>
    ''' Loading only fills the controls from PlanCont(0) and aci; nothing goes back into the data
    ''' until Lecture runs.
    ''' </summary>
    Private Sub frmFerraillage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Affichage()
    End Sub

    ''' <summary>
    ''' Shows the choices already held in PlanCont(0) and aci. A steel type never chosen (0) and
    ''' stock lists never read leave the designer's defaults.
    ''' </summary>
    Private Sub Affichage()
        Dim i As Integer

        ' Span 1 stands for every span here, because Lecture writes the same choices into every
        ' entry of PlanCont.
        With PlanCont(0)
            ' The type is set first: its handler unchecks the layers of the other type.
            If .Type_Acier_Travée = 2 Then
                RbtnHA.Checked = True
                ' Any stored count other than 2 leaves the box unticked, which means one layer;
                ' Lecture writes back only 2 or 1.
                chk2HA.Checked = (.MaxnbLitTravee = 2)
                chk2HAappui.Checked = (.MaxnbLitAppui = 2)
            ElseIf .Type_Acier_Travée = 1 Then
                RbtnTS.Checked = True
                chk2TS.Checked = (.MaxnbLitTravee = 2)
                ChK2TSappui.Checked = (.MaxnbLitAppui = 2)
            End If
            ' This is set directly because chk2HA_TS_CheckedChanged runs only when a box changes
            ' state, so a box that stays unticked would leave the group as the designer set it.
            Gb2Lits.Enabled = chk2HA.Checked Or chk2TS.Checked
            ' The value is ANDed with the group state, so the cover option is never ticked while
            ' only one span layer is allowed, the same rule chk2HA_TS_CheckedChanged keeps.
            Chkblit2couvertureTrav.Checked = .Lit2CouvertureTravee And Gb2Lits.Enabled

            ' A value outside 1 to 3, such as 0, checks no spacing button and leaves the
            ' designer's choice.
            Select Case .Choix_Esp
                Case 1 : rbtnEspNormal.Checked = True
                Case 2 : RbtnEspRenforce.Checked = True
                Case 3 : RbtnEspImpose.Checked = True
                    ' Spacings are held in m and shown in cm.
                    TxtEspMax.Text = (.EspMax * 100).ToString("#0.#")
            End Select
            ' RbtnEspImpose_CheckedChanged disables these only when the button changes, so a
            ' button that was never checked needs this explicit step.
            If Not RbtnEspImpose.Checked Then
                TxtEspMax.Enabled = False
                Lblcm.Enabled = False
            End If
            ' A stored value of 0 or less leaves the box as designed; Espmin = 0.08 m shows as 8.
            If .Espmin > 0 Then TxtEspmin.Text = (.Espmin * 100).ToString("#0.#")

            ' Any value but 2 counts as uniform spacing, the same way Lecture writes 1 or 2.
            If .Repartition = 2 Then
                RbtnRepartVariable.Checked = True
                ' The interval is shown without the ×100 used for spacings, because Lecture also
                ' stores it as typed.
                TxtInterval.Text = .Interval.ToString
            Else
                RbtnRepartUniform.Checked = True
            End If
        End With

        ' List entry i maps to box i by position; a list of any other length, including an empty
        ' one, is skipped as a whole.
        Dim Stock() As CheckBox = Barres_Long()
        If aci.Ha_Lg.Count = Stock.Length Then
            For i = 0 To Stock.Length - 1
                Stock(i).Checked = aci.Ha_Lg(i)
            Next
        End If
        Stock = Barres_Trans()
        If aci.Ha_Tr.Count = Stock.Length Then
            For i = 0 To Stock.Length - 1
                Stock(i).Checked = aci.Ha_Tr(i)
            Next
        End If
        Stock = Treillis()
        If aci.TS.Count = Stock.Length Then
            For i = 0 To Stock.Length - 1
                Stock(i).Checked = aci.TS(i)
            Next
        End If
        ' The length goes out as stored, with no unit change, just as Lecture reads it back.
        txtLongMaxHA.Text = aci.HA_Lg_Max.ToString
        ' Only 2 is acted on; any other value leaves the designer's position button.
        If aci.Position_Arma = 2 Then RbtnPos2.Checked = True

    End Sub

    ''' <summary>
    ''' Stock boxes in the order of aci.Ø_Norm (bars) and aci.nomTS (meshes).
    ''' </summary>
    Private Function Barres_Long() As CheckBox()
        ' Box order is the contract with aci: reordering shifts every stored choice, and changing
        ' the count makes Affichage skip the stored list.
        Return {ChkL6, ChkL8, ChkL10, ChkL12, ChkL14, ChkL16, ChkL20, ChkL25, ChkL32, ChkL40}
    End Function
    Private Function Barres_Trans() As CheckBox()
        Return {ChkT6, ChkT8, ChkT10, ChkT12, ChkT14, ChkT16, ChkT20, ChkT25, ChkT32, ChkT40}
    End Function
    Private Function Treillis() As CheckBox()
        ' This returns thirteen boxes, so aci.TS must hold thirteen entries for Affichage to show
        ' it.
        Return {ChkST10, ChkST20, ChkST25, ChkST30, ChkST35, ChkST50, ChkST60, ChkST15C, ChkST25C, ChkST25CS, ChkST40C, ChkST50C, ChkST65C}
    End Function

    ''' <summary>
    ''' Parses a text box into Result and shows or clears the matching ErrorProvider message.
    ''' </summary>
    Private Function gestionderreur(ByVal e As TextBox, Optional ByRef Result As Double = 0) As Boolean
        ' TryParse uses the current culture's decimal separator and sets Result to 0 on failure,
        ' so a variable the caller reads after a failed parse holds 0.
        If Not Double.TryParse(e.Text, Result) Then
            If String.IsNullOrEmpty(e.Text) Then
                Me.EP1.SetError(e, "le champ est vide, il n'a pas été renseigné!!")
            Else
                Me.EP1.SetError(e, "le champ n'est pas une valeur numérique !!")
            End If
            Return False
        End If
        ' Any earlier message on this box is cleared once it parses.
        Me.EP1.SetError(e, "")
        Return True
    End Function
#End Region

#Region "Lecture et vérification"
    ''' <summary>
    ''' Reads the window into every span and into aci. The spacing boxes (cm) are read for HA bars
    ''' only; the interval, which TS meshes do not use, only when it is filled in.
    ''' </summary>
    Private Sub Lecture(ByRef Verif As Boolean)
        ' Every failure appends a line here, and all of them are shown together in one box at the
        ' end.
        Dim str_message As String = String.Empty
        Dim Type_Acier, Choix_Esp, Repartition As Integer
        Dim EspMax, Espmin, Interval, LgMax As Double
        Dim Lire_Interval As Boolean

        Try
            ' When RbtnHA is not checked, the steel type is taken as TS (1).
            If RbtnHA.Checked Then Type_Acier = 2 Else Type_Acier = 1
            ' With no spacing button checked, Choix_Esp stays 0.
            If rbtnEspNormal.Checked Then Choix_Esp = 1
            If RbtnEspRenforce.Checked Then Choix_Esp = 2
            If RbtnEspImpose.Checked Then Choix_Esp = 3
            ' TS meshes skip both spacing boxes, so their values are neither checked nor written
            ' below.
            If Type_Acier = 2 Then
                ' AndAlso keeps the imposed box, which is otherwise disabled and blank, from being
                ' parsed or flagged unless option 3 is chosen.
                If Choix_Esp = 3 AndAlso Not gestionderreur(TxtEspMax, EspMax) Then
                    str_message = str_message & "Espacement maximum imposé non renseigné." & Environment.NewLine
                    Verif = False
                End If
                If Not gestionderreur(TxtEspmin, Espmin) Then
                    str_message = str_message & "Espacement minimum non renseigné." & Environment.NewLine
                    Verif = False
                End If
            End If
            If RbtnRepartVariable.Checked Then Repartition = 2 Else Repartition = 1
            ' A blank interval is not an error here; Verification reports it. A box reading 2
            ' gives Interval = 2, while a blank box reads nothing and each span keeps its old
            ' interval.
            Lire_Interval = (Repartition = 2 And TxtInterval.Text <> "")
            If Lire_Interval AndAlso Not gestionderreur(TxtInterval, Interval) Then
                str_message = str_message & "Dimension de l'intervalle non numérique." & Environment.NewLine
                Verif = False
            End If
            ' The maximum bar length is required for both steel types.
            If Not gestionderreur(txtLongMaxHA, LgMax) Then
                str_message = str_message & "Longueur maximale des barres HA non renseignée." & Environment.NewLine
                Verif = False
            End If

            ' Nothing is written unless every box parsed, so one bad entry leaves PlanCont and aci
            ' as they were.
            If Verif Then
                For Each p In PlanCont
                    ' First, so that an interval the setter refuses (under 1 m) leaves the data
                    ' unchanged.
                    If Lire_Interval Then p.Interval = Interval
                    ' Both supports of every span take the span's steel type.
                    p.Type_Acier_Travée = Type_Acier
                    p.Type_Acier_Appui_Gauche = Type_Acier
                    p.Type_Acier_Appui_Droit = Type_Acier
                    If Type_Acier = 2 Then
                        p.MaxnbLitTravee = If(chk2HA.Checked, 2, 1)
                        p.MaxnbLitAppui = If(chk2HAappui.Checked, 2, 1)
                        p.Choix_Esp = Choix_Esp
                        ' Spacings are typed in cm and stored in m: 15 cm becomes 0.15.
                        If Choix_Esp = 3 Then p.EspMax = EspMax / 100
                        p.Espmin = Espmin / 100
                    Else
                        ' For TS, each span keeps its previous spacing fields untouched.
                        p.MaxnbLitTravee = If(chk2TS.Checked, 2, 1)
                        p.MaxnbLitAppui = If(ChK2TSappui.Checked, 2, 1)
                    End If
                    ' This is written for both types; the box can be ticked only when the span has
                    ' two layers.
                    p.Lit2CouvertureTravee = Chkblit2couvertureTrav.Checked
                    p.Repartition = Repartition
                Next

                ' Each list is rebuilt in box order, the order Affichage relies on when it reads
                ' it back.
                aci.Ha_Lg.Clear()
                For Each c In Barres_Long()
                    aci.Ha_Lg.Add(c.Checked)
                Next
                aci.Ha_Tr.Clear()
                For Each c In Barres_Trans()
                    aci.Ha_Tr.Add(c.Checked)
                Next
                aci.TS.Clear()
                For Each c In Treillis()
                    aci.TS.Add(c.Checked)
                Next
                aci.HA_Lg_Max = LgMax
                ' Any position other than button 2 is stored as 1.
                If RbtnPos2.Checked Then aci.Position_Arma = 2 Else aci.Position_Arma = 1
            End If

        Catch ex As ArgumentException
            ' The message goes on TxtInterval, the entry the comment above says a span can refuse;
            ' exceptions of other types are not caught here.
            EP1.SetError(TxtInterval, ex.Message)
            str_message = str_message & ex.Message & Environment.NewLine
            Verif = False
        End Try

        ' Verif is ByRef and only ever set to False here, so a caller that passes True learns
        ' whether to go on.
        If Verif = False Then
            MessageBox.Show(str_message, "Ferraillage", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' For HA bars: a diameter in stock, the minimum spacing within the maximum one (as
    ''' Init_Ferraillage sets it from Choix_Esp) and an interval when the spacing is variable.
    ''' </summary>
    Private Sub Verification(ByRef Verif As Boolean)
        Dim str_message As String = String.Empty
        Dim i As Integer

        ' Only the longitudinal bar stock must hold a diameter; the transverse and mesh stocks are
        ' not checked.
        If Not aci.Ha_Lg.Contains(True) Then
            str_message = str_message & "Aucun diamètre de barre HA n'est disponible en stock (sens longitudinal)." & Environment.NewLine
            Verif = False
        End If
        For i = 0 To PlanCont.Count - 1
            ' This is called first because it sets the EspMaxPrincipal compared next. Espmin 0.20
            ' m against EspMaxPrincipal 0.15 m fails and reports 15 cm.
            PlanCont(i).Init_Ferraillage()
            If PlanCont(i).Espmin > PlanCont(i).EspMaxPrincipal Then
                str_message = str_message & "Travée n°" & (i + 1).ToString & ": espacement minimum supérieur à l'espacement maximum (" _
                    & (PlanCont(i).EspMaxPrincipal * 100).ToString("#0.#") & " cm)." & Environment.NewLine
                Verif = False
                ' The loop stops at the first failing span, so the message has at most one such
                ' line and later spans are not initialised in this call.
                Exit For
            End If
        Next
        ' The box is tested rather than the stored Interval, because Lecture skips a blank box and
        ' spans keep their old value.
        If RbtnRepartVariable.Checked And TxtInterval.Text = "" Then
            EP1.SetError(TxtInterval, "le champ est vide, il n'a pas été renseigné!!")
            str_message = str_message & "La dimension de l'intervalle n'a pas été renseignée." & Environment.NewLine
            Verif = False
        End If

        If Verif = False Then
            MessageBox.Show(str_message, "Eurocode 2: Ferraillage", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub
#End Region

#Region "Options"
    Private Sub BtnHlpRepartitionArmature_Click(sender As Object, e As EventArgs) Handles BtnHlpRepartitionArmature.Click
        ' A new modeless help window opens on each click.
        Dim extAide As New frmAide
        General.Aff.FichierAide = 26
        extAide.Show()
    End Sub

    ''' <summary>
    ''' HA bars allow two layers and the spacing group; TS meshes their own two-layer boxes.
    ''' </summary>
    Private Sub RbtnHA_TS_CheckedChanged(sender As Object, e As EventArgs) Handles RbtnHA.CheckedChanged, RbtnTS.CheckedChanged
        ' The handler reads only RbtnHA, so it gives the same result whichever of the two buttons
        ' raised it.
        Dim HA As Boolean = RbtnHA.Checked
        If HA Then
            ' Unticking these raises chk2HA_TS_CheckedChanged, which disables Gb2Lits and clears
            ' the cover option if no span layer box stays ticked.
            chk2TS.Checked = False
            ChK2TSappui.Checked = False
        Else
            chk2HA.Checked = False
            chk2HAappui.Checked = False
        End If
        chk2HA.Enabled = HA
        chk2HAappui.Enabled = HA
        ' The spacing group is for HA only, matching Lecture, which reads the spacing boxes only
        ' for HA.
        GbCaractéristiqueQuadrillageHA.Enabled = HA
        chk2TS.Enabled = Not HA
        ChK2TSappui.Enabled = Not HA
    End Sub

    ''' <summary>
    ''' The second-layer options apply only to two layers in the span.
    ''' </summary>
    Private Sub chk2HA_TS_CheckedChanged(sender As Object, e As EventArgs) Handles chk2HA.CheckedChanged, chk2TS.CheckedChanged
        ' Either type's box counts, since only the box of the current type can be ticked.
        Gb2Lits.Enabled = chk2HA.Checked Or chk2TS.Checked
        If Not Gb2Lits.Enabled Then Chkblit2couvertureTrav.Checked = False
    End Sub

    Private Sub RbtnEspImpose_CheckedChanged(sender As Object, e As EventArgs) Handles RbtnEspImpose.CheckedChanged
        If RbtnEspImpose.Checked = True Then
            TxtEspMax.Enabled = True
            Lblcm.Enabled = True
            TxtEspMax.Focus()
        Else
            ' Clearing the box means a return to option 3 starts empty, and Lecture flags it until
            ' it is filled in.
            TxtEspMax.Text = ""
            TxtEspMax.Enabled = False
            Lblcm.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The interval and its notes apply only to the spacing by interval.
    ''' </summary>
    Private Sub RbtnRepart_CheckedChanged(sender As Object, e As EventArgs) Handles RbtnRepartUniform.CheckedChanged, RbtnRepartVariable.CheckedChanged
        Dim Variable As Boolean = RbtnRepartVariable.Checked
        lblInterval.Enabled = Variable
        TxtInterval.Enabled = Variable
        lblInterval_m.Enabled = Variable
        lblInterval_Att.Enabled = Variable
        lblInterval_Att1.Enabled = Variable
        ' Leaving variable spacing blanks the box; after coming back, Verification reports it
        ' empty until it is refilled.
        If Variable Then TxtInterval.Focus() Else TxtInterval.Text = ""
    End Sub
#End Region

End Class
