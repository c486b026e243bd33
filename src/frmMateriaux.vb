''' <summary>
''' Lets the user choose concrete grade, maximum aggregate size, class, cement type and steel grade
''' from combo boxes, and enter four numeric values. It maps those choices to and from fields of the
''' shared bet and aci objects. On load, Affichage fills the lists and selects the entries that
''' match the current bet and aci values. On OK, Lecture writes the selections back and checks each
''' numeric box through gestionderreur, which also marks errors on EP1. Only when every box passes
''' are open frmDonnees windows refreshed and this form closed, yet valid inputs are already stored
''' in bet and aci even when an error is reported.
''' </summary>
Public Class frmMateriaux
    ''' <summary>
    ''' Closes without reading any control, so bet and aci keep the values they had when the form
    ''' opened.
    ''' </summary>
    Private Sub BtnAnnuler_Click(sender As Object, e As EventArgs) Handles BtnAnnuler.Click
        Me.Dispose()
        Me.Close()
    End Sub
	Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        ' Starts true and is only ever cleared by Lecture, which reports any rejected text box
        ' through this ByRef flag.
        Dim Verif As Boolean = True
        Lecture(Verif)
        If Verif = False Then
            MessageBox.Show("Erreur d'entrée de données")
        Else
            ' Iterates a ToList snapshot of the open forms, so refreshing each frmDonnees instance
            ' does not disturb the enumeration.
            For Each f As frmDonnees In Application.OpenForms.OfType(Of frmDonnees)().ToList()
                f.Affichage_Données()
            Next
            Me.Dispose()
            Me.Close()
        End If
	End Sub
	''' <summary>
	''' Each combo index maps to a fixed value, so these Case orders must match the item lists built
	''' in Affichage. With no selection (index -1) no Case matches and the previous value stays.
	''' </summary>
	Private Sub Lecture(ByRef Verif As Boolean)
		'
		' lecture des caractéristiques du béton
		'
		With bet
			Select Case CbBeton.SelectedIndex
				' Index 2, "C20/25" in Affichage's list, gives fck = 20.
				Case 0 : .fck = 12
				Case 1 : .fck = 16
				Case 2 : .fck = 20
				Case 3 : .fck = 25
				Case 4 : .fck = 30
				Case 5 : .fck = 35
				Case 6 : .fck = 40
				Case 7 : .fck = 45
				Case 8 : .fck = 50
			End Select
			Select Case CbBetonDiam.SelectedIndex
				' The listed size divided by 1000 is stored, e.g. index 3 ("28") gives 0.028.
				Case 0 : .dg = 0.01
				Case 1 : .dg = 0.014
				Case 2 : .dg = 0.02
				Case 3 : .dg = 0.028
				Case 4 : .dg = 0.032
				Case 5 : .dg = 0.04
				Case 6 : .dg = 0.056
			End Select
			' The raw list index is stored, and Affichage reuses it directly to reselect the item.
			.Classe = CbClasse.SelectedIndex
            Select Case CbNatureCiment.SelectedIndex
                Case 0
                    ' The cement type is stored as the index plus one, so only 1 or 2.
                    .Ciment = 1
                Case 1
                    .Ciment = 2
            End Select
            ' A failing box only clears Verif and the remaining fields are still read, so every
            ' invalid box gets its error marker in one pass.
            If gestionderreur(TxtGbd) = True Then
                bet.γcd = CDbl(TxtGbd.Text)
            Else
                Verif = False
            End If
            If gestionderreur(TxtGba) = True Then
                bet.γca = CDbl(TxtGba.Text)
            Else
                Verif = False
            End If
        End With
		'
		' lecture des caractéristiques de l'acier
		'
		With aci
			' Each steel entry sets both fyk and classe, e.g. "B500B" (index 1) gives 500 and 2.
			Select Case CbAcier.SelectedIndex
				Case 0 : .fyk = 500
					.classe = 1
				Case 1 : .fyk = 500
					.classe = 2
				Case 2 : .fyk = 540
					.classe = 2
				Case 3 : .fyk = 540
					.classe = 3
            End Select
            If gestionderreur(TxtGsd) = True Then
                aci.γsd = CDbl(TxtGsd.Text)
            Else
                Verif = False
            End If
            If gestionderreur(TxtGsa) = True Then
                aci.γsa = CDbl(TxtGsa.Text)
            Else
                Verif = False
            End If
		End With

	End Sub
	''' <summary>
	''' Returns true only for non-empty text that IsNumeric accepts, and then clears the box's EP1
	''' error so a corrected entry loses its old marker.
	''' </summary>
	Private Function gestionderreur(e As TextBox) As Boolean
		If e.Text = "" Then
			EP1.SetError(e, "le champ n'a pas été renseigné!!")
			Return False
        ElseIf Not IsNumeric(e.Text) Then
			EP1.SetError(e, "le champ n'est pas une valeur numérique !!")
			Return False
		Else
			EP1.SetError(e, "")
		End If
		Return True
	End Function

	Private Sub frmMateriaux_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		' Runs before the form is shown, so the controls display the current bet and aci values.
		Call Affichage()
	End Sub
    Private Sub Affichage()
        '
        '    Chargement des combobox
        '
        Dim listebeton() As String = {"C12/15", "C16/20", "C20/25", "C25/30", "C30/37", "C35/45", "C40/50", "C45/55", "C50/60"}
        Dim listediam() As String = {"10", "14", "20", "28", "32", "40", "56"}
        Dim i As Integer
        '
        'remplissage de la liste
        '
        CbBeton.Items.Clear()
        For i = 0 To UBound(listebeton)
            CbBeton.Items.Add(listebeton(i))
        Next
        With bet
            ' Reverses Lecture's mapping, and an fck outside these nine values leaves the combo
            ' text unset.
            Select Case .fck
                Case 12 : CbBeton.Text = CbBeton.Items(0).ToString
                Case 16 : CbBeton.Text = CbBeton.Items(1).ToString
                Case 20 : CbBeton.Text = CbBeton.Items(2).ToString
                Case 25 : CbBeton.Text = CbBeton.Items(3).ToString
                Case 30 : CbBeton.Text = CbBeton.Items(4).ToString
                Case 35 : CbBeton.Text = CbBeton.Items(5).ToString
                Case 40 : CbBeton.Text = CbBeton.Items(6).ToString
                Case 45 : CbBeton.Text = CbBeton.Items(7).ToString
                Case 50 : CbBeton.Text = CbBeton.Items(8).ToString
            End Select

            CbBetonDiam.Items.Clear()
            For i = 0 To UBound(listediam)
                CbBetonDiam.Items.Add(listediam(i))
            Next
            ' Compares against the same literals Lecture stores, turning 0.028 back into "28".
            Select Case .dg
                Case 0.01 : CbBetonDiam.Text = "10"
                Case 0.014 : CbBetonDiam.Text = "14"
                Case 0.02 : CbBetonDiam.Text = "20"
                Case 0.028 : CbBetonDiam.Text = "28"
                Case 0.032 : CbBetonDiam.Text = "32"
                Case 0.04 : CbBetonDiam.Text = "40"
                Case 0.056 : CbBetonDiam.Text = "56"
            End Select
            ' Uses .Classe directly as an item index, relying on CbClasse already holding items,
            ' since this method does not fill it.
            CbClasse.Text = CbClasse.Items(.Classe).ToString
            ' Shown with two decimals, e.g. 1.5 appears as "1.50".
            TxtGbd.Text = bet.γcd.ToString("#0.00")
            TxtGba.Text = bet.γca.ToString("#0.00")
            Select Case .Ciment
                Case 1 : CbNatureCiment.Text = CbNatureCiment.Items(0).ToString
                Case 2 : CbNatureCiment.Text = CbNatureCiment.Items(1).ToString
            End Select
        End With
        CbAcier.Items.Clear()
        Dim listeacier() As String = {"B500A", "B500B", "B540B", "B540C"}
        For i = 0 To UBound(listeacier)
            CbAcier.Items.Add(listeacier(i))
        Next
        With aci
            ' Finds the steel entry from the fyk and classe pair, and any pair other than the four
            ' Lecture sets selects nothing.
            Select Case .fyk
                Case 500
                    Select Case .classe
                        Case 1 : CbAcier.Text = CbAcier.Items(0).ToString
                        Case 2 : CbAcier.Text = CbAcier.Items(1).ToString
                    End Select
                Case 540
                    Select Case .classe
                        Case 2 : CbAcier.Text = CbAcier.Items(2).ToString
                        Case 3 : CbAcier.Text = CbAcier.Items(3).ToString
                    End Select
            End Select
        End With
        TxtGsd.Text = aci.γsd.ToString("#0.00")
        TxtGsa.Text = aci.γsa.ToString("#0.00")
    End Sub

    Private Sub BtnHlpFck_Click(sender As Object, e As EventArgs) Handles BtnHlpFck.Click
        Dim frmInfo As New frmAide()
        Aff.FichierAide = 5
        frmInfo.Show()
    End Sub

    Private Sub TxtEy_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtEy.KeyPress
        ' TxtEy and TxtG pass True for both flags, whereas the four numeric boxes below pass False
        ' as the last argument.
        Gestion_Keypress(e, TxtEy, True, True)
    End Sub

    Private Sub TxtG_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtG.KeyPress
        Gestion_Keypress(e, TxtG, True, True)
    End Sub

	Private Sub TxtGba_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtGba.KeyPress
		Gestion_Keypress(e, TxtGba, True, False)
	End Sub

	Private Sub TxtGbd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtGbd.KeyPress
		Gestion_Keypress(e, TxtGbd, True, False)
	End Sub

	Private Sub TxtGsa_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtGsa.KeyPress
		Gestion_Keypress(e, TxtGsa, True, False)
	End Sub

	Private Sub TxtGsd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtGsd.KeyPress
		Gestion_Keypress(e, TxtGsd, True, False)
	End Sub
End Class
