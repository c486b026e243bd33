''' <summary>
''' Edits two flags on the shared det_Ndc object through checkboxes: loading copies them into the
''' boxes, OK writes them back and closes, and Cancel closes without changing det_Ndc.
''' </summary>
Public Class frmDetailNdc

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        Dim Verif As Boolean = True
        Lecture(Verif)
        ' Lecture never sets Verif, so it stays True and OK always closes the form.
        If Verif = False Then
            Return
        Else
            MyBase.Dispose()
            Me.Close()
        End If
    End Sub

    Private Sub Lecture(ByRef Verif As Boolean)
        With det_Ndc
            ' A checked box stores 1 and an unchecked box stores 0, the encoding Affichage reads.
            If ChkbFlexion.Checked = True Then
                det_Ndc.FlexionAs = 1
            Else
                det_Ndc.FlexionAs = 0
            End If

            If ChkbMoment.Checked = True Then
                det_Ndc.Moment_Flexion = 1
            Else
                det_Ndc.Moment_Flexion = 0
            End If
        End With
    End Sub

    Private Sub BtnAnnuler_Click(sender As Object, e As EventArgs) Handles BtnAnnuler.Click
        MyBase.Dispose()
        Me.Close()
    End Sub

    Private Sub frmDetailNdc_Load(sender As Object, e As EventArgs) Handles Me.Load
        Call Affichage()
    End Sub

    Private Sub Affichage()
        With det_Ndc
            ' Only exactly 1 checks a box; 0 or any other number unchecks it.
            If det_Ndc.FlexionAs = 1 Then
                ChkbFlexion.Checked = True
            Else
                ChkbFlexion.Checked = False
            End If

            If det_Ndc.Moment_Flexion = 1 Then
                ChkbMoment.Checked = True
            Else
                ChkbMoment.Checked = False
            End If
        End With
    End Sub
End Class
